''' <summary>
''' Asks for the COM port number of the Blue Check. Port changes only when OK is pressed.
''' </summary>
Public Class frmPort
    Private m_Port As String = ""

    Public Property Port() As String
        Get
            Return m_Port
        End Get
        Set(ByVal Value As String)
            m_Port = Value
        End Set
    End Property

    Public Sub Display()
        txtPort.Text = m_Port
        Me.ShowDialog()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_Port = Trim(txtPort.Text)
        Me.Close()
    End Sub
End Class
