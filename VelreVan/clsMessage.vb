''' <summary>
''' Holds a message identifier, which clsMessageList uses as its collection key.
''' </summary>
Public Class clsMessage
    Private m_MessageId As String

    Public Property MessageId() As String
        Get
            Return m_MessageId
        End Get
        Set(ByVal value As String)
            m_MessageId = value
        End Set
    End Property
End Class
