''' <summary>
''' Logs the operator on through the FPS service at FPSURL. The dialog stays open after a refused
''' logon, showing the reason, until the logon succeeds or Cancel is pressed.
''' </summary>
Public Class frmLogon
    Private m_LogonTitle As String = ""
    Private m_FPSURL As String = ""
    ''' <summary>
    ''' Stays False unless btnOK_Click sees a successful logon; callers read it after Display
    ''' returns.
    ''' </summary>
    Private m_LogonSuccess As Boolean = False
    ''' <summary>
    ''' Set only on a successful logon, so it stays empty after Cancel or a refusal.
    ''' </summary>
    Private m_UserName As String = ""

    Public Property LogonTitle() As String
        Get
            Return m_LogonTitle
        End Get
        Set(ByVal Value As String)
            m_LogonTitle = Value
        End Set
    End Property

    Public Property FPSURL() As String
        Get
            Return m_FPSURL
        End Get
        Set(ByVal Value As String)
            m_FPSURL = Value
        End Set
    End Property

    Public ReadOnly Property LogonSuccess() As Boolean
        Get
            Return m_LogonSuccess
        End Get
    End Property

    Public ReadOnly Property UserName() As String
        Get
            Return m_UserName
        End Get
    End Property

    Public Sub Display()
        ' An empty LogonTitle keeps the form's own caption.
        If m_LogonTitle.Length > 0 Then Me.Text = m_LogonTitle
        Me.ShowDialog()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' LogonSuccess is still False here, since a successful logon closes the dialog itself.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim bWarning As Boolean
        Dim sWarningMsg As String = ""
        Dim sErr As String = ""

        Try
            Dim oFPS As FPS.FPS = New FPS.FPS
            oFPS.Url = m_FPSURL
            oFPS.UserLogon(txtUserName.Text, txtPassword.Text, bWarning, sWarningMsg, m_LogonSuccess, sErr)
        Catch ex As Exception
            ' Any exception from creating or calling the service counts as a refused logon, and
            ' its message is shown like a refusal reason.
            m_LogonSuccess = False
            sErr = ex.Message
        End Try

        If Not m_LogonSuccess Then
            lblMessage.Text = sErr
            ' Returning without Close keeps the dialog open for another attempt.
            Exit Sub
        End If
        If bWarning Then MsgBox(sWarningMsg, MsgBoxStyle.OkOnly, Me.Text)
        m_UserName = txtUserName.Text
        Me.Close()
    End Sub
End Class
