''' <summary>
''' VelreVan's jobs with the scanner, run by the program's own timers from its start.
''' </summary>
Public Class ScannerJobTests
    <Fact>
    Public Sub StartsConnectsAndConfiguresTheSelectedFingers()
        ' "Right Index,Left Little" selects flags 2 and 10, so the mask is 0 followed by
        ' 0100000001.
        Dim oForm = StartVelreVan(Ini & "Fingers Selected: Right Index,Left Little" & vbLf)
        Assert.True(Connected(oForm))
        Assert.True(Member(oForm, "m_Inited"))
        Assert.True(WaitFor(Function() IO.File.Exists(ScannerFile("config.txt"))))
        Assert.Equal("0 00100000001 1", IO.File.ReadAllText(ScannerFile("config.txt")).Trim())
        ' The Fingers menu is enabled once the scanner is configured.
        Assert.True(Member(oForm, "FingersToolStripMenuItem").Enabled)
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub UnreadableIniIsPostedAndRetried()
        Dim oForm = StartVelreVan(Nothing)
        ' Split giving more than two pieces means the message was posted at least twice, so the
        ' program retried rather than stopping.
        Assert.True(WaitFor(Function() Split(Member(oForm, "lblStatus").Text, "VelreVan.ini does not exist").Length > 2))
        ' With the ini written, the next retry can start and connect.
        IO.File.WriteAllText("VelreVan.ini", Ini)
        Assert.True(Connected(oForm))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub IniLostAfterStartIsPostedAndRetried()
        ' The ini has no serial number, so frmSerialNumber is shown. The ini is deleted before
        ' Cancel, so the program's next read of it fails.
        Dim oForm = StartVelreVan(Replace(Ini, "Serial Number: BCII0042", ""), "")
        WhenShown(Of VelreVan.frmSerialNumber)(Sub(f)
                                                    IO.File.Delete("VelreVan.ini")
                                                    Click(f, "btnCancel")
                                                End Sub)
        Assert.True(WaitFor(Function() Member(oForm, "lblStatus").Text.Contains("VelreVan.ini does not exist")))
        ' TimerProcess is enabled again after the failure, so the jobs carry on.
        Assert.True(WaitFor(Function() Member(oForm, "TimerProcess").Enabled))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub SerialNumberIsAskedSavedAndWrittenIntoTheHtaFiles()
        Dim oForm = StartVelreVan(Replace(Ini, "Serial Number: BCII0042", ""))
        IO.File.WriteAllText("FPCaptureWBC.hta", "<a href=""FingerLookupWBCStart.aspx?Device=OLD"">")
        WhenShown(Of VelreVan.frmSerialNumber)(Sub(f) Click(f, "btnOK"))
        ' With the scanner serial BCII0042 and OK pressed, the serial is saved to the ini and
        ' written as the Device value in FPCaptureWBC.hta.
        Assert.True(WaitFor(Function() IO.File.ReadAllText("VelreVan.ini").Contains("Serial Number: BCII0042")))
        Assert.Equal("<a href=""FingerLookupWBCStart.aspx?Device=BCII0042"">", IO.File.ReadAllText("FPCaptureWBC.hta"))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub CapturedPrintsBecomeQueuedWork()
        Dim oForm = StartVelreVan(Ini)
        Assert.True(Connected(oForm))
        ' Two captures fill right index and right middle, giving three queue files: a .REQ and the
        ' two prints, all sharing one prefix.
        Capture("a", 10)
        Capture("b", 20)
        Assert.True(WaitFor(Function() QueueFiles().Length = 3))
        Dim aFiles() As String = QueueFiles()
        ' In the sorted list the .REQ comes first because E sorts before F, so removing its
        ' extension leaves the shared prefix.
        Dim sPrefix As String = IO.Path.GetFileNameWithoutExtension(aFiles(0))
        Assert.Equal({sPrefix & ".REQ", sPrefix & ".RFIndex.BMP", sPrefix & ".RFMiddle.BMP"}, aFiles.OrderBy(Function(s) s.Length).ToArray())
        Assert.StartsWith("MAC", sPrefix)
        ' FP1.BMP and FP2.BMP stay in the working folder, while RFIndex.BMP is gone.
        Assert.True(IO.File.Exists("FP1.BMP") And IO.File.Exists("FP2.BMP"))
        Assert.False(IO.File.Exists("RFIndex.BMP"))
        ' A second capture loads both previews again over the first ones.
        Array.ForEach(IO.Directory.GetFiles("queue"), AddressOf IO.File.Delete)
        Capture("c", 30)
        Capture("d", 40)
        Assert.True(WaitFor(Function() QueueFiles().Length = 3))
        ' After the second round, both picture boxes hold the 8 by 8 image from PrintImage.
        Assert.Equal(New Drawing.Size(8, 8), Member(oForm, "pbFP1").Image.Size)
        Assert.Equal(New Drawing.Size(8, 8), Member(oForm, "pbFP2").Image.Size)
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub CaptureGuardsSendErrorToTheScanner()
        Dim oForm = StartVelreVan(Ini & "Prompt For User Name: Y" & vbLf)
        Assert.True(Connected(oForm))
        Member(oForm, "TimerProcess").Enabled = False
        ' Each guard returns 1. A missing finger is checked first, and an empty serial is reported
        ' ahead of the missing logon that "Prompt For User Name: Y" requires.
        Assert.Equal(1, CallPrivate(oForm, "PrintsCompleteLl", 1L, 1L))
        Assert.Contains("Missing button", Member(oForm, "m_LastError"))
        Assert.Equal(1, CallPrivate(oForm, "PrintsCompleteLl", 2L, 0L))
        Assert.Equal("Please logon on.", Member(oForm, "m_LastError"))
        SetMember(oForm, "m_SerialNumber", "")
        Assert.Equal(1, CallPrivate(oForm, "PrintsCompleteLl", 2L, 0L))
        Assert.Equal("Serial Number is not defined.", Member(oForm, "m_LastError"))
        ' The failed guards send ERROR to the scanner's display.
        Assert.Contains("text=""ERROR""", Shown())
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub MissingFingerNotAllowedShowsError()
        Dim oForm = StartVelreVan(Ini)
        Assert.True(Connected(oForm))
        ' With this ini a .missing file fails the capture, so nothing is queued.
        IO.File.WriteAllText(ScannerFile(IO.Path.Combine("capture", "a.missing")), "")
        Capture("b")
        Assert.True(WaitFor(Function() Shown().Contains("text=""ERROR"" duration=30000 beeps=15")))
        Assert.Empty(QueueFiles())
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub TestModeAlternatesHitAndNoHit()
        Dim oForm = StartVelreVan(Ini)
        Assert.True(Connected(oForm))
        ' Test mode answers without the queue: the first capture pair gives HIT, the second NO
        ' HIT, and display.txt ends up holding both lines with their colours.
        Click(oForm, "TestModeToolStripMenuItem")
        Capture("a")
        Capture("b")
        Assert.True(WaitFor(Function() Shown().Contains("text=""HIT""")))
        Capture("c")
        Capture("d")
        Assert.True(WaitFor(Function() Shown().Contains("text=""NO HIT""")))
        Assert.Contains("color=red", Shown())
        Assert.Contains("color=green", Shown())
        Assert.Empty(QueueFiles())
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub ConfigureFingersAndPortReconfigureTheScanner()
        Dim oForm = StartVelreVan(Ini)
        Assert.True(Connected(oForm))
        WhenShown(Of VelreVan.frmFingers)(Sub(f)
                                               ' Ticking Left Index adds flag 7 to right index and
                                               ' right middle, so the mask is 0 followed by
                                               ' 0110001000.
                                               f.Controls.OfType(Of CheckBox).First(Function(c) c.Text = "Left Index").Checked = True
                                               Click(f, "btnOK")
                                           End Sub)
        Click(oForm, "FingersToolStripMenuItem")
        Assert.True(WaitFor(Function() IO.File.ReadAllText(ScannerFile("config.txt")).Contains("00110001000")))

        ' COM2 is created before COM1 is deleted, so the scanner exists on port 2 once the ini
        ' names it.
        IO.Directory.CreateDirectory(ScannerFile("capture", "COM2"))
        IO.Directory.Delete(ScannerFile(""), True)
        ' Deleting the COM1 folder makes the status bar show the scanner as disconnected.
        Assert.True(WaitFor(Function() Member(oForm, "tssBlueCheckStatus").Text = "Blue Check: Disconnected"))
        WhenShown(Of VelreVan.frmPort)(Sub(f)
                                            Member(f, "txtPort").Text = "2"
                                            Click(f, "btnOK")
                                        End Sub)
        Click(oForm, "BlueCheckPortToolStripMenuItem")
        ' The port dialog saves port 2 to the ini, and the program then reconnects and configures
        ' on COM2.
        Assert.Contains("BC COMM Port: 2", IO.File.ReadAllText("VelreVan.ini"))
        Assert.True(Connected(oForm))
        Assert.True(WaitFor(Function() IO.File.Exists(ScannerFile("config.txt", "COM2"))))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub CloseHidesToTheTrayAndExitEnds()
        Dim oForm = StartVelreVan(Ini)
        Assert.True(Connected(oForm))
        ' Without a window manager under Xvfb the window cannot be seen minimized; the close is
        ' seen cancelled.
        oForm.Close()
        ' DoEvents lets the close be handled. The form is hidden, not disposed.
        Application.DoEvents()
        Assert.False(oForm.IsDisposed)
        Click(oForm, "ShowToolStripMenuItem")
        Assert.True(oForm.Visible)
        ' Exit closes and disposes the form.
        Click(oForm, "ExitToolStripMenuItem")
        Assert.True(oForm.IsDisposed)
    End Sub
End Class
