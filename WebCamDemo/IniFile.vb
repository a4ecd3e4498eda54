''' <summary>
''' Reads a Windows-style .ini file: "[Section]" lines, then "Key=Value" lines, ";" starting a
''' comment line. Sections and keys match whatever their case. A missing file, section or key
''' gives the default.
''' </summary>
Public Class IniFile
    Private m_path As String

    Public Sub New(ByVal path As String)
        m_path = path
    End Sub

    Public Function GetString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        If Not System.IO.File.Exists(m_path) Then
            Return defaultValue
        End If
        Dim current As String = ""
        For Each line As String In System.IO.File.ReadAllLines(m_path)
            line = line.Trim()
            If line.StartsWith("[") And line.EndsWith("]") Then
                current = line.Substring(1, line.Length - 2).Trim()
            ElseIf Not line.StartsWith(";") And line.Contains("=") And String.Equals(current, section, StringComparison.OrdinalIgnoreCase) Then
                Dim eq As Integer = line.IndexOf("=")
                If String.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return line.Substring(eq + 1).Trim()
                End If
            End If
        Next
        Return defaultValue
    End Function

    ''' <summary>
    ''' A value that is not a whole number gives the default.
    ''' </summary>
    Public Function GetInteger(ByVal section As String, ByVal key As String, ByVal defaultValue As Integer) As Integer
        Dim value As Integer
        If Integer.TryParse(GetString(section, key, ""), value) Then
            Return value
        End If
        Return defaultValue
    End Function
End Class
