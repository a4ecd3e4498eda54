''' <summary>
''' Holds eye positions keyed by frame ID so a result computed for one frame can be fetched later by
''' that ID. Enqueue appends to the end; Dequeue scans from the front, returns and removes the first
''' entry with a matching ID, and reports False when none matches.
''' </summary>
Public Class clsEyeLocationQueue


    Private m_EyeLocList As List(Of clsEyeLocation)

    Public Sub New()
        m_EyeLocList = New List(Of clsEyeLocation)
        m_EyeLocList.Clear()
    End Sub

    Public Sub Enqueue(ByRef eyeLoc As clsEyeLocation)

        m_EyeLocList.Add(eyeLoc)

    End Sub

    ''' <summary>
    ''' With two entries for the same frame, the older one is returned and removed while the newer
    ''' stays queued; eyeloc is unchanged when False.
    ''' </summary>
    Public Function Dequeue(ByVal frameID As Long, ByRef eyeloc As clsEyeLocation) As Boolean


        Dim retVal As Boolean = False

        For i As Integer = 0 To m_EyeLocList.Count - 1
            If m_EyeLocList.Item(i).FrameID = frameID Then
                eyeloc = m_EyeLocList.Item(i)
                m_EyeLocList.RemoveAt(i)
                retVal = True
                GoTo RETURN_POINT
            End If
        Next

RETURN_POINT:

        Return retVal

    End Function

End Class

''' <summary>
''' Eye coordinates for one frame, set only by the constructor.
''' </summary>
Public Class clsEyeLocation
    Private m_frameID As Long
    Private m_rightEyeX As Integer
    Private m_rightEyeY As Integer
    Private m_leftEyeX As Integer
    Private m_leftEyeY As Integer


    ''' <summary>
    ''' Values come back as Object, so callers receive boxed Long and Integer values.
    ''' </summary>
    Public ReadOnly Property FrameID() As Object
        Get
            Return m_frameID
        End Get
    End Property

    Public ReadOnly Property RightEyeX() As Object
        Get
            Return m_rightEyeX
        End Get
    End Property

    Public ReadOnly Property RightEyeY() As Object
        Get
            Return m_rightEyeY
        End Get
    End Property

    Public ReadOnly Property LeftEyeX() As Object
        Get
            Return m_leftEyeX
        End Get
    End Property

    Public ReadOnly Property LeftEyeY() As Object
        Get
            Return m_leftEyeY
        End Get
    End Property

    Public Sub New(ByVal frameID As Long, ByVal rightX As Integer, ByVal rightY As Integer, ByVal leftX As Integer, ByVal leftY As Integer)
        m_frameID = frameID
        m_rightEyeX = rightX
        m_rightEyeY = rightY
        m_leftEyeX = leftX
        m_leftEyeY = leftY
    End Sub
End Class
