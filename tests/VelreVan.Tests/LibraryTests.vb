''' <summary>
''' CFG.clsCFG, ScreenLog.clsScreenLog and MUGLSUICommon.clsMUGLSUICommon.
''' </summary>
Public Class LibraryTests
    ''' <summary>
    ''' Writes Text to a new temporary file and returns its path for OpenCfgFile.
    ''' </summary>
    Private Function TempFile(ByVal Text As String) As String
        Dim sFile As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(sFile, Text)
        Return sFile
    End Function

    <Fact>
    Public Sub CfgLoadsValuesCommentsAndColons()
        Dim oCFG As New CFG.clsCFG
        ' The value is everything after the first colon, so the URL keeps its own colons, while
        ' the # comment and the spaces before it are dropped.
        oCFG.OpenCfgFile(TempFile("#header" & vbLf & "FIO URL: http://host:81/fio #the server" & vbLf & "no colon here" & vbLf & ": empty name" & vbLf & "Port: 5" & vbLf & "port: 6" & vbLf))
        Assert.Equal("http://host:81/fio", oCFG.GetVal("fio url"))
        ' Names match regardless of case. Of the two entries Port and port, the first one, 5,
        ' wins.
        Assert.Equal("5", oCFG.GetVal("PORT"))
        ' An unknown name gives an empty string, not an error.
        Assert.Equal("", oCFG.GetVal("Missing"))
    End Sub

    <Fact>
    Public Sub CfgSetValAndSaveRoundTrip()
        Dim sFile As String = TempFile("#header" & vbLf & "Port: 5 #com port" & vbLf)
        Dim oCFG As New CFG.clsCFG
        oCFG.OpenCfgFile(sFile)
        ' An existing name keeps its line and trailing comment and only the value changes. The new
        ' name is added as a line at the end.
        oCFG.SetVal("port", "7")
        oCFG.SetVal("Serial Number", "BCII123")
        oCFG.SaveCfgFile(sFile)
        ' Line endings are turned into LF before comparing, so the check holds whatever newline
        ' SaveCfgFile writes.
        Assert.Equal("#header" & vbLf & "Port: 7 #com port" & vbLf & "Serial Number: BCII123" & vbLf, IO.File.ReadAllText(sFile).Replace(vbCrLf, vbLf))
        Dim oReloaded As New CFG.clsCFG
        oReloaded.OpenCfgFile(sFile)
        Assert.Equal("BCII123", oReloaded.GetVal("Serial Number"))
    End Sub

    <Fact>
    Public Sub CfgMissingFileThrows()
        Dim oCFG As New CFG.clsCFG
        ' Assert.Throws passes only for exactly CfgException.
        Dim ex As Exception = Assert.Throws(Of CFG.clsCFG.CfgException)(Sub() oCFG.OpenCfgFile("/nonexistent/VelreVan.ini"))
        Assert.Contains("does not exist", ex.Message)
    End Sub

    <Fact>
    Public Sub ScreenLogKeepsTheLast25RowsNewestLast()
        Dim oLog As New ScreenLog.clsScreenLog
        Dim lbl As New Label
        ' Thirty posts into a 25-row log drop rows 1 to 5, so row 6 comes first and row 30 last,
        ' each after a prefix ending in ": ".
        For i As Integer = 1 To 30
            oLog.PostMessageToForm("row " & i, lbl)
        Next
        Dim aRows() As String = lbl.Text.Split(CChar(vbLf))
        Assert.Equal(25, aRows.Length)
        Assert.EndsWith(": row 6", aRows(0))
        Assert.EndsWith(": row 30", aRows(24))
    End Sub

    <Fact>
    Public Sub FingerNamesNumbersAndFiles()
        Dim o As New MUGLSUICommon.clsMUGLSUICommon
        Assert.Equal(MUGLiveScan.Fingers.RFThumb, o.GetPrintNumber("Right Thumb"))
        Assert.Equal(MUGLiveScan.Fingers.LFPinky, o.GetPrintNumber("left little"))
        ' The trailing space makes the name unknown, which gives finger value 0. Lower case, as in
        ' "left little", still matches.
        Assert.Equal(CType(0, MUGLiveScan.Fingers), o.GetPrintNumber("Right Index "))
        Assert.Equal(".BMP", IO.Path.GetExtension(o.GetPrintFileName(MUGLiveScan.Fingers.LFIndex)))
        ' Left and right fingers of the same kind map to different files.
        Assert.NotEqual(o.GetPrintFileName(MUGLiveScan.Fingers.LFIndex), o.GetPrintFileName(MUGLiveScan.Fingers.RFIndex))
    End Sub

    <Fact>
    Public Sub PrintFilesAreReadAndPurged()
        Dim o As New MUGLSUICommon.clsMUGLSUICommon
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim sSaved As String = Environment.CurrentDirectory
        IO.Directory.CreateDirectory(sDir)
        ' Print files live in the current folder, so it is switched to a fresh temp folder and put
        ' back in Finally.
        Environment.CurrentDirectory = sDir
        Try
            Dim sBmp As String = o.GetPrintFileName(MUGLiveScan.Fingers.RFMiddle)
            IO.File.WriteAllBytes(sBmp, New Byte() {1, 2, 3})
            ' The WSQ sits beside the BMP, with the same name and the .WSQ extension.
            IO.File.WriteAllBytes(IO.Path.ChangeExtension(sBmp, ".WSQ"), New Byte() {4})
            Dim aData() As Byte = Nothing
            Dim lLength As Long
            Assert.True(o.IsFingerSaved(MUGLiveScan.Fingers.RFMiddle))
            Assert.True(o.ReadFile(sBmp, aData, lLength))
            Assert.Equal(3, lLength)
            ' PurgeOldPrints removes both the BMP and the WSQ. After that, ReadFile returns False
            ' and sets LastError.
            o.PurgeOldPrints()
            Assert.Empty(IO.Directory.GetFiles(sDir))
            Assert.False(o.ReadFile(sBmp, aData, lLength))
            Assert.NotEqual("", o.LastError)
        Finally
            Environment.CurrentDirectory = sSaved
        End Try
    End Sub
End Class
