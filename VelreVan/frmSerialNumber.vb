''' <summary>
''' Asks the operator to confirm the Blue Check serial number. SerialNumber changes only when OK is
''' pressed.
''' </summary>
Public Class frmSerialNumber
    Private m_SerialNumber As String = ""

    Public Property SerialNumber() As String
        Get
            Return m_SerialNumber
        End Get
        Set(ByVal Value As String)
            m_SerialNumber = Value
        End Set
    End Property

    Public Sub Display()
        txtSerialNumber.Text = m_SerialNumber
        Me.ShowDialog()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_SerialNumber = Trim(txtSerialNumber.Text)
        Me.Close()
    End Sub
End Class
