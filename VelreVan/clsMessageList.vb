''' <summary>
''' Stores clsMessage objects in a VB Collection keyed by MessageId, so adding a duplicate id raises
''' an error, and RemoveRec deletes by id. GetRecByIndex walks the collection in insertion order and
''' returns the zero-based Index-th message, or Nothing when Index is out of range.
''' </summary>
Public Class clsMessageList
    Private m_List As New Collection

    Public ReadOnly Property Count() As Integer
        Get
            Return m_List.Count()
        End Get
    End Property

    Public Sub AddRec(ByRef Msg As clsMessage)
        m_List.Add(Msg, Msg.MessageId)
    End Sub

    Public Sub RemoveRec(ByRef MessageId As String)
        m_List.Remove(MessageId)
    End Sub

    Public Function GetRecByIndex(ByRef Index As Integer) As clsMessage
        Dim Msg As clsMessage = Nothing

        Dim i As Integer = 0
        For Each Ret As clsMessage In m_List
            If i = Index Then
                Msg = Ret
                Exit For
            Else
                i = i + 1
            End If
        Next

        Return Msg
    End Function
End Class
