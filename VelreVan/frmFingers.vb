''' <summary>
''' Shows one checkbox per finger name and returns the checked names as a comma-separated string in
''' FingersSelected. The constructor fills three comma lists with defaults. A caller may replace the
''' allowed and selected lists before Display, because Load reads them when it builds the boxes.
''' FillDisplay enables only allowed fingers and pre-checks selected ones, and btnOK walks the same
''' possible list to rebuild the selection in that order.
''' </summary>
Public Class frmFingers
    Private m_FingersAllowed As String
    Private m_FingersSelected As String
    Private m_FingersPossible As String
    ''' <summary>
    ''' Holds one slot for each possible finger index from 0 to 10; FillDisplay creates the boxes
    ''' and btnOK reads them back by the same index.
    ''' </summary>
    Private m_CheckBox(0 To 10) As System.Windows.Forms.CheckBox
    Private m_Fingers(0 To 10) As Int32

    Public Property FingersSelected() As String
        Get
            Return m_FingersSelected
        End Get
        Set(ByVal Value As String)
            m_FingersSelected = Value
        End Set
    End Property

    Public Property FingersAllowed() As String
        Get
            Return m_FingersAllowed
        End Get
        Set(ByVal Value As String)
            m_FingersAllowed = Value
        End Set
    End Property

    Public Sub Display()

        Me.ShowDialog()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' The Click event automatically sets the DialogResult
        ' property of the form that is assigned to the 
        ' DialogResult property of the button to Cancel.

        Me.Close()

    End Sub
    ''' <summary>
    ''' Names are matched whole and case is ignored, but spaces around commas are not trimmed, so "
    ''' Right Index" would not match "Right Index".
    ''' </summary>
    Private Sub FillDisplay()
        Dim ix As Int32 = 0
        Dim iLeft As Integer
        Dim iTop As Integer
        Dim iWidth As Integer
        Dim iHeight As Integer
        Dim strFingersAllowed() As String
        Dim strPossibleFingers() As String
        Dim strFingersSelected() As String


        iLeft = 0
        iHeight = 20
        iWidth = 100
        iTop = 0

        strPossibleFingers = Split(m_FingersPossible, ",")
        strFingersAllowed = Split(m_FingersAllowed, ",")
        strFingersSelected = Split(m_FingersSelected, ",")

        ' Only the first eleven names get a box, since the array has no more slots; a box that
        ' already exists is reused rather than added twice.
        For ix = LBound(strPossibleFingers) To UBound(strPossibleFingers)
            If ix >= 0 And ix <= 10 Then
                If m_CheckBox(ix) Is Nothing Then
                    m_CheckBox(ix) = New System.Windows.Forms.CheckBox
                    AddHandler m_CheckBox(ix).Click, AddressOf Me.CheckBoxClick
                    Me.Controls.Add(m_CheckBox(ix))
                End If
                With m_CheckBox(ix)
                    .Width = iWidth
                    .Height = iHeight
                    ' Boxes fill columns of five, with rows 30 pixels apart and columns 110 apart;
                    ' the seventh name (index 6) lands in row 1, column 1, at top 40 and left 120.
                    .Top = 10 + iTop * (iHeight + 10)
                    .Left = 10 + iLeft * (iWidth + 10)
                    .Text = strPossibleFingers(ix)
                    .Visible = True
                    .Enabled = IsFingerAllowed(strPossibleFingers(ix), strFingersAllowed)
                    ' A selected finger that is not allowed shows checked but disabled, so the
                    ' user cannot clear it and btnOK still returns it.
                    If IsFingerSelected(strPossibleFingers(ix), strFingersSelected) Then
                        .Checked = True
                    End If

                End With
                iTop += 1
                If iTop >= 5 Then
                    iTop = 0
                    iLeft += 1
                End If
            End If

        Next ix

    End Sub

    Private Sub CheckBoxClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ix As Int32 = Array.IndexOf(m_CheckBox, sender)


    End Sub

    Private Sub frmFingers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDisplay()
    End Sub

    ''' <summary>
    ''' Returns True as soon as Finger equals any entry, comparing upper-cased copies so that case
    ''' does not matter.
    ''' </summary>
    Private Function IsFingerAllowed(ByRef Finger As String, ByRef FingersAllowed() As String) As Boolean
        Dim ix As Int32 = 0
        Dim IsAllowed As Boolean = False

        For ix = LBound(FingersAllowed) To UBound(FingersAllowed)
            If Finger.ToUpper() = FingersAllowed(ix).ToUpper() Then
                IsAllowed = True
                Exit For
            End If
        Next ix

        Return IsAllowed
    End Function

    ''' <summary>
    ''' Uses the same whole-name, case-insensitive test as IsFingerAllowed, against the selected
    ''' list.
    ''' </summary>
    Private Function IsFingerSelected(ByRef Finger As String, ByRef FingersSelected() As String) As Boolean
        Dim ix As Int32 = 0
        Dim IsSelected As Boolean = False

        For ix = LBound(FingersSelected) To UBound(FingersSelected)
            If Finger.ToUpper() = FingersSelected(ix).ToUpper() Then
                IsSelected = True
                Exit For
            End If
        Next ix

        Return IsSelected
    End Function

    ''' <summary>
    ''' Sets the defaults: ten possible fingers, four allowed and two preselected.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_FingersAllowed = "Right Index,Right Middle,Left Index,Left Middle"
        m_FingersSelected = "Right Index,Right Middle"
        m_FingersPossible = "Right Thumb,Right Index,Right Middle,Right Ring,Right Little,Left Thumb,Left Index,Left Middle,Left Ring,Left Little"


    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strPossibleFingers() As String
        Dim ix As Integer
        Dim Count As Integer
        Dim bFirst As Boolean = True
        Dim strFingers As String
        Count = 0
        ' Walking the possible list again keeps each index matched to the box FillDisplay made for
        ' it, so the result follows that list's order, not click order.
        strPossibleFingers = Split(m_FingersPossible, ",")
        strFingers = ""
        For ix = LBound(strPossibleFingers) To UBound(strPossibleFingers)
            If ix >= 0 And ix <= 10 Then
                If m_CheckBox(ix).Checked = True Then
                    If bFirst Then
                        strFingers = m_CheckBox(ix).Text
                        bFirst = False
                    Else
                        strFingers = strFingers & "," & m_CheckBox(ix).Text
                    End If
                    Count += 1
                End If
            End If
        Next ix

        ' With nothing checked the form stays open and FingersSelected keeps its old value.
        If Count <= 0 Then
            MsgBox("Please select fingers.", MsgBoxStyle.OkOnly, Me.Text)
            Return

        End If
        m_FingersSelected = strFingers

        Me.Close()
    End Sub
End Class
