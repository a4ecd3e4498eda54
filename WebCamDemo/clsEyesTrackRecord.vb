''' <summary>
''' Holds one tracked eye pair: its subject number, both eye coordinates and the elapsed seconds
''' when first seen. It starts touched, so it survives the first following scan.
''' </summary>
Class clsEyesTrackRecord
    Public m_subjectID As Integer
    Public m_x1 As Integer
    Public m_y1 As Integer
    Public m_x2 As Integer
    Public m_y2 As Integer
    Public m_ticks As Long
    Public m_touched As Boolean

    Public Sub New(ByVal subjectID As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal ticks As Long)
        m_subjectID = subjectID
        m_x1 = x1
        m_y1 = y1
        m_x2 = x2
        m_y2 = y2
        m_ticks = ticks
        m_touched = True
    End Sub
End Class
