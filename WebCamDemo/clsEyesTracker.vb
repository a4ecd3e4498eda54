''' <summary>
''' Keeps a subject number on each pair of eyes that stays in view across frames. Callers call
''' NewScan once per frame to drop stale or unmatched records and set the movement tolerance, then
''' ProcessFace for each detected pair, then read NewOrBetterFaceSeen, Count and GetEyeInfo.
''' ProcessFace joins a pair to a record when all four coordinates moved within the tolerance;
''' otherwise it adds a record under the next subject number. The record list, the tolerance and the
''' flag carry state from one call to the next.
''' </summary>
Public Class clsEyesTracker
    Private m_newOrBetterFaceSeen As Boolean
    Private m_maxPixelMovement As Integer
    ''' <summary>
    ''' Next subject number to hand out; it is reset to 1 only by SubjectReset, not by Clear.
    ''' </summary>
    Private m_subjectCounter As Integer
    Private m_eyesRecord As New List(Of clsEyesTrackRecord)
    ''' <summary>
    ''' Lifetime in seconds of a record, counted from its creation and compared with the elapsed
    ''' seconds passed to NewScan.
    ''' </summary>
    Private m_staleTimeoutSec As Integer = 5


    Public Sub New()
        m_newOrBetterFaceSeen = False
        m_eyesRecord.Clear()

        m_subjectCounter = 1
    End Sub


    Public Property StaleFaceTimeout
        Get
            Return m_staleTimeoutSec
        End Get
        Set(ByVal value)
            m_staleTimeoutSec = value
        End Set
    End Property


    Public Sub Clear()
        m_newOrBetterFaceSeen = False
        m_eyesRecord.Clear()
    End Sub


    Public Sub SubjectReset()
        Clear()
        m_subjectCounter = 1
    End Sub


    Public Sub NewScan(ByVal maxPixelMovement As Integer, ByVal elapsedTimeSec As Long)
        Dim i As Integer
        Dim elapsedTime As Long

        m_newOrBetterFaceSeen = False
        ' ProcessFace uses this tolerance until the next scan; it is zero before the first
        ' NewScan, so only exact matches count then.
        m_maxPixelMovement = maxPixelMovement

        ' Walks backwards so RemoveAt cannot shift records not yet visited. A record stays only if
        ' it is younger than the timeout and was touched since the last scan, and its flag is then
        ' cleared. With timeout 5 and m_ticks 10, a scan at 14 keeps it and a scan at 15 removes
        ' it, because m_ticks is set only when the record is created.
        For i = m_eyesRecord.Count - 1 To 0 Step -1
            elapsedTime = elapsedTimeSec - m_eyesRecord.Item(i).m_ticks
            If elapsedTime < m_staleTimeoutSec Then
                If (m_eyesRecord.Item(i).m_touched) Then
                    m_eyesRecord.Item(i).m_touched = False
                Else
                    m_eyesRecord.RemoveAt(i)
                End If
            Else
                m_eyesRecord.RemoveAt(i)
            End If
        Next
    End Sub


    Public ReadOnly Property Count
        Get
            Return m_eyesRecord.Count
        End Get
    End Property


    Public Sub GetEyeInfo(ByVal idx As Integer, ByRef subjectID As Integer, ByRef x1 As Integer, ByRef y1 As Integer, ByRef x2 As Integer, ByRef y2 As Integer, ByRef touched As Integer)
        ' An out-of-range index gives zero coordinates, subject -1 and touched 0.
        If (idx < 0) Or (idx > (m_eyesRecord.Count - 1)) Then
            x1 = 0
            y1 = 0
            x2 = 0
            y2 = 0
            subjectID = -1
            touched = 0
            Exit Sub
        End If

        x1 = m_eyesRecord.Item(idx).m_x1
        y1 = m_eyesRecord.Item(idx).m_y1
        x2 = m_eyesRecord.Item(idx).m_x2
        y2 = m_eyesRecord.Item(idx).m_y2
        subjectID = m_eyesRecord.Item(idx).m_subjectID
        ' CInt of a Boolean gives -1 for True and 0 for False.
        touched = CInt(m_eyesRecord.Item(idx).m_touched)
    End Sub


    Public Sub ProcessFace(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal elapsedTimeSec As Long)
        Dim foundObj As Boolean = False
        Const angleDegrees As Double = 5
        Const angleRadians As Double = angleDegrees * Math.PI / 180
        Dim maxTan As Double = Math.Tan(angleRadians)
        Dim comp As Integer
        Dim newDist As Integer
        Dim oldDist As Integer
        Dim tangent As Double

        ' Slope of the line through the eyes; tan 5° is about 0.0875, so eyes at (100,50) and
        ' (200,60) give 0.1 and are ignored. Equal x with different y gives infinity, which is
        ' also rejected.
        tangent = Math.Abs(y1 - y2) / Math.Abs(x2 - x1)

        If tangent > maxTan Then
            Exit Sub
        End If

        If m_eyesRecord.Count > 0 Then
            For comp = 0 To m_eyesRecord.Count - 1
                ' Each of the four coordinates must lie within the tolerance of the stored one.
                If ((Math.Abs(m_eyesRecord.Item(comp).m_x1 - x1) <= m_maxPixelMovement) And (Math.Abs(m_eyesRecord.Item(comp).m_y1 - y1) <= m_maxPixelMovement) And
                    (Math.Abs(m_eyesRecord.Item(comp).m_x2 - x2) <= m_maxPixelMovement) And (Math.Abs(m_eyesRecord.Item(comp).m_y2 - y2) <= m_maxPixelMovement)) Then
                    m_eyesRecord.Item(comp).m_touched = True
                    foundObj = True

                    newDist = EyeDistance(x1, y1, x2, y2)
                    oldDist = EyeDistance(m_eyesRecord.Item(comp).m_x1, m_eyesRecord.Item(comp).m_y1, m_eyesRecord.Item(comp).m_x2, m_eyesRecord.Item(comp).m_y2)

                    ' The stored position is replaced only when the eyes are farther apart than
                    ' before; the subject number and creation time stay. Without that, the loop
                    ' goes on, so one pair can touch several records.
                    If (newDist > oldDist) Then
                        m_newOrBetterFaceSeen = True

                        m_eyesRecord.Item(comp).m_x1 = x1
                        m_eyesRecord.Item(comp).m_y1 = y1
                        m_eyesRecord.Item(comp).m_x2 = x2
                        m_eyesRecord.Item(comp).m_y2 = y2

                        Exit For
                    End If
                End If
            Next
        End If

        ' A pair matching no record becomes a new subject and raises the flag.
        If (Not foundObj) Then
            AddNewFaceToList(x1, y1, x2, y2, elapsedTimeSec)
            m_newOrBetterFaceSeen = True
        End If
    End Sub


    Private Sub AddNewFaceToList(ByVal rightX As Integer, ByVal rightY As Integer, ByVal leftX As Integer, ByVal leftY As Integer, ByVal elapsedTimeSec As Long)
        Dim newRecord As New clsEyesTrackRecord(m_subjectCounter, rightX, rightY, leftX, leftY, elapsedTimeSec)
        m_eyesRecord.Add(newRecord)

        m_subjectCounter = m_subjectCounter + 1
    End Sub


    Private Function EyeDistance(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Integer
        EyeDistance = 0

        Try
            Dim dx As Long
            Dim dy As Long
            Dim newDist As Long
            Dim finalDist As Integer

            ' The squares are taken as Integer before being stored in Long; any exception, such as
            ' overflow, leaves the result 0. Differences of 3 and 4 give 25 and a distance of 5.
            dx = Math.Abs(x2 - x1) * Math.Abs(x2 - x1)
            dy = Math.Abs(y2 - y1) * Math.Abs(y2 - y1)
            newDist = dx + dy

            ' CInt rounds halves to the even integer.
            finalDist = CInt(Math.Sqrt(newDist))
            EyeDistance = finalDist
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Cleared by every NewScan; true once a ProcessFace call since then has added a record or
    ''' moved one to a wider pair.
    ''' </summary>
    Public Function NewOrBetterFaceSeen() As Boolean
        Return m_newOrBetterFaceSeen
    End Function

End Class
