''' <summary>
''' The settings Main.ReadConfiguration reads from WebCamDemo.ini.
''' </summary>
Public Module my_configuration
    Public m_camera As String
    Public m_interval As Integer
    Public m_eyeConfidence As Integer
    Public m_eyeMovement As Integer
End Module
