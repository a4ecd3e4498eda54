Namespace MUGLSUICommon
    ''' <summary>
    ''' Names and files of the captured prints. Each finger's print is a bitmap in the current
    ''' folder named after the finger, e.g. "RFIndex.BMP", with its WSQ beside it as "RFIndex.WSQ".
    ''' </summary>
    Public Class clsMUGLSUICommon
        Private m_LastError As String = ""
        Private Shared ReadOnly m_FingerNames() As String = {"Right Thumb", "Right Index", "Right Middle", "Right Ring", "Right Little", "Left Thumb", "Left Index", "Left Middle", "Left Ring", "Left Little"}

        Public ReadOnly Property LastError() As String
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>
        ''' The finger for a name of frmFingers' list, ignoring case; 0 for a name it does not know.
        ''' </summary>
        Public Function GetPrintNumber(ByVal FingerName As String) As MUGLiveScan.Fingers
            For i As Integer = 0 To UBound(m_FingerNames)
                If String.Compare(m_FingerNames(i), FingerName, True) = 0 Then Return CType(i + 1, MUGLiveScan.Fingers)
            Next
            Return 0
        End Function

        Public Function GetPrintFileName(ByVal Finger As MUGLiveScan.Fingers) As String
            Return Finger.ToString() & ".BMP"
        End Function

        Public Function IsFingerSaved(ByVal Finger As MUGLiveScan.Fingers) As Boolean
            Return IO.File.Exists(GetPrintFileName(Finger))
        End Function

        ''' <summary>
        ''' Reads the whole file into FileData; Length is the number of bytes read. Returns False
        ''' with the reason in LastError when the file cannot be read.
        ''' </summary>
        Public Function ReadFile(ByVal FileName As String, ByRef FileData() As Byte, ByRef Length As Long) As Boolean
            Try
                FileData = IO.File.ReadAllBytes(FileName)
                Length = FileData.Length
                Return True
            Catch ex As Exception
                Length = 0
                m_LastError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Removes every finger's captured print and its WSQ from the current folder.
        ''' </summary>
        Public Sub PurgeOldPrints()
            For Finger As MUGLiveScan.Fingers = MUGLiveScan.Fingers.RFThumb To MUGLiveScan.Fingers.LFPinky
                Dim sFileName As String = GetPrintFileName(Finger)
                IO.File.Delete(sFileName)
                IO.File.Delete(IO.Path.ChangeExtension(sFileName, ".WSQ"))
            Next
        End Sub
    End Class
End Namespace
