''' <summary>
''' Searches through the file service and through the FPS web service, against the search server
''' stand-in started on this machine for each test.
''' </summary>
Public Class SearchJobTests
    Implements IDisposable

    ''' <summary>
    ''' Process of the search server started for this test; Dispose kills it only while it is still
    ''' running, since ServerDownPausesSending kills it itself.
    ''' </summary>
    Private ReadOnly m_Server As Process
    ''' <summary>
    ''' Root folder handed to the server. The constructor seeds it, and the file service test reads
    ''' its submit subfolder afterwards.
    ''' </summary>
    Private ReadOnly m_ServerRoot As String = NewFolder()
    ''' <summary>
    ''' Base address of this test's server. ServerIni puts it in place of the placeholder address,
    ''' and tests append fps/fps.asmx to it for the web service.
    ''' </summary>
    Private ReadOnly m_Url As String

    Public Sub New()
        ' Binding port 0 on loopback lets the system pick a free port. The listener is stopped at
        ' once so the server process can bind that port.
        Dim oListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oListener.Start()
        Dim iPort As Integer = CType(oListener.LocalEndpoint, Net.IPEndPoint).Port
        oListener.Stop()
        m_Url = "http://127.0.0.1:" & iPort & "/"
        ' Seeds the server's data: a gallery print pair for known, user jdoe with password secret,
        ' and one scanner id, BCII0042.
        IO.Directory.CreateDirectory(IO.Path.Combine(m_ServerRoot, "gallery"))
        IO.File.WriteAllBytes(IO.Path.Combine(m_ServerRoot, "gallery", "known.BMP"), PrintImage(10))
        IO.File.WriteAllBytes(IO.Path.Combine(m_ServerRoot, "gallery", "known.WSQ"), New Byte() {1, 2, 3, 10})
        IO.File.WriteAllText(IO.Path.Combine(m_ServerRoot, "users.txt"), "jdoe:secret" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(m_ServerRoot, "scanners.txt"), "BCII0042" & vbLf)
        ' Runs SearchServer.exe under mono with the port and the quoted root folder as arguments.
        ' Standard output is redirected so the next line can read its startup banner.
        m_Server = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SearchServer.exe") & """ " & iPort & " """ & m_ServerRoot & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' No test starts until the server has printed a line beginning with "SearchServer on".
        Assert.True(WaitFor(Function() m_Server.StandardOutput.ReadLine().StartsWith("SearchServer on")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The HasExited check keeps Kill from being called on a server that a test already
        ' stopped.
        If Not m_Server.HasExited Then m_Server.Kill()
    End Sub

    Private Function ServerIni() As String
        ' Replace swaps every occurrence of the placeholder address in Ini for this test's port.
        Return Replace(Ini, "http://127.0.0.1:1/", m_Url)
    End Function

    <Fact>
    Public Sub FileServiceAnswersHitThenNoHit()
        Dim oForm = StartVelreVan(ServerIni())
        Assert.True(Connected(oForm))
        Capture("a", 10)
        Capture("b", 20)
        ' The first pair of captures is expected to end in a HIT screen and the second pair in NO
        ' HIT; both answers come through the file service.
        Assert.True(WaitFor(Function() Shown().Contains("text=""HIT""")))
        Capture("c", 30)
        Capture("d", 40)
        Assert.True(WaitFor(Function() Shown().Contains("text=""NO HIT""")))
        Assert.Equal("Server: Connected", Member(oForm, "tssServerStatus").Text)
        ' After both answers, nothing is left queued, and the server's submit folder holds no .TXT
        ' response files.
        Assert.Empty(QueueFiles())
        Assert.Empty(IO.Directory.GetFiles(IO.Path.Combine(m_ServerRoot, "submit"), "*.TXT"))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub WebServiceHitShowsTheThumbnailAndNotifiesTheServer()
        ' Swapping the scanner id gives BCII0099, which is not listed in scanners.txt. The
        ' appended lines route searches to the web service and turn on server notification; the
        ' status label is later expected to show that id.
        Dim oForm = StartVelreVan(Replace(ServerIni(), "BCII0042", "BCII0099") & "FPS URL: " & m_Url & "fps/fps.asmx" & vbLf & "Notify Server On Connection: Y" & vbLf)
        Assert.True(Connected(oForm))
        Capture("a", 10)
        Capture("b", 20)
        Assert.True(WaitFor(Function() Shown().Contains("text=""HIT"" image=")))
        ' A web service hit also writes display.jpg for the scanner, alongside the thumbnail named
        ' in the HIT screen.
        Assert.True(IO.File.Exists(ScannerFile("display.jpg")))
        Assert.Empty(QueueFiles())
        Assert.True(WaitFor(Function() Member(oForm, "lblStatus").Text.Contains("BCII0099")))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub LogonWithAKnownUserAndWithAWrongPassword()
        Dim oForm = StartVelreVan(ServerIni() & "FPS URL: " & m_Url & "fps/fps.asmx" & vbLf)
        Assert.True(Connected(oForm))
        Dim sRefused As String = ""
        ' The handler is registered before mnuLogon is clicked, so it runs on the logon form that
        ' click opens. It tries the wrong password first and keeps the refusal text before
        ' retrying with the right one.
        WhenShown(Of VelreVan.frmLogon)(Sub(f)
                                             Member(f, "txtUserName").Text = "jdoe"
                                             Member(f, "txtPassword").Text = "wrong"
                                             Click(f, "btnOK")
                                             sRefused = Member(f, "lblMessage").Text
                                             Member(f, "txtPassword").Text = "secret"
                                             Click(f, "btnOK")
                                         End Sub)
        Click(oForm, "mnuLogon")
        Assert.Contains("jdoe", sRefused)
        Assert.True(Member(oForm, "m_LogonSuccess"))
        ' A successful logon shows up as .USRjdoe. inside the prefix used for sends.
        Assert.Contains(".USRjdoe.", CallPrivate(oForm, "GetSendPrefix"))
        WhenShown(Of VelreVan.frmLogon)(Sub(f) Click(f, "btnCancel"))
        Click(oForm, "mnuLogon")
        ' Cancelling a later logon clears the earlier success.
        Assert.False(Member(oForm, "m_LogonSuccess"))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub ResponseWordsSetTheMatchingFlag()
        Dim oForm = StartVelreVan(ServerIni())
        ' With the timer off, only the explicit calls below drive Init and CheckForMessages.
        Member(oForm, "TimerProcess").Enabled = False
        CallPrivate(oForm, "Init")
        For Each sResponse As String In {"HIT", "NOHIT", "ERROR", "MAYBE"}
            ' Each response word gets its own .TXT in submit, named after a message id, and a
            ' matching record is added to the message list.
            IO.File.WriteAllText(IO.Path.Combine(m_ServerRoot, "submit", sResponse & ".TXT"), "RESPONSE: " & sResponse & vbLf & "MESSAGE: said " & sResponse & vbLf)
            Member(oForm, "m_MessageList").AddRec(New VelreVan.clsMessage With {.MessageId = sResponse})
        Next
        Dim aFlags() As String = {"m_bSendHitToDevice", "m_bSendNoHitToDevice", "m_bSendErrorToDevice"}
        For i As Integer = 0 To 3
            Assert.Equal(0, CallPrivate(oForm, "CheckForMessages"))
            ' Each call handles one response. For i = 1 the expected sequence is False, True,
            ' False, so only m_bSendNoHitToDevice may be set. For i = 3, MAYBE sets none of the
            ' three flags.
            Assert.Equal(aFlags.Select(Function(s, j) i = j), aFlags.Select(Function(s) CBool(Member(oForm, s))))
            ' Flags are reset between calls so each assertion sees only the latest response.
            CallPrivate(oForm, "ResetSendToDeviceFlags")
        Next
        Assert.Equal(0, Member(oForm, "m_MessageList").Count)
        ' All four records are consumed, and MAYBE's MESSAGE text reaches the status label.
        Assert.Contains("said MAYBE", Member(oForm, "lblStatus").Text)
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub WebServiceSendsTwoFingersInItsOrder()
        Dim oForm = StartVelreVan(ServerIni() & "FPS URL: " & m_Url & "fps/fps.asmx" & vbLf)
        Member(oForm, "TimerProcess").Enabled = False
        CallPrivate(oForm, "Init")
        For Each sFinger As String In {"RFThumb", "RFMiddle", "LFIndex"}
            ' Paths are relative to the current directory's queue folder. Each finger gets a WSQ
            ' and BMP pair, and X.RQW completes the set.
            IO.File.WriteAllBytes("queue/X." & sFinger & ".WSQ", New Byte() {1, 2, 3, 10})
            IO.File.WriteAllBytes("queue/X." & sFinger & ".BMP", PrintImage(10))
        Next
        IO.File.WriteAllBytes("queue/X.RQW", New Byte() {0})
        Assert.Equal(0, CallPrivate(oForm, "CheckQueueWSQ"))
        ' One CheckQueueWSQ pass sends the RFMiddle and LFIndex pairs, leaves the RFThumb pair
        ' queued and adds one message record.
        Assert.Equal({"X.RFThumb.BMP", "X.RFThumb.WSQ"}, QueueFiles())
        Assert.Equal(1, Member(oForm, "m_MessageList").Count)
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub ServerDownPausesSending()
        m_Server.Kill()
        ' Waiting for exit makes sure the server is gone before VelreVan starts, so its sends
        ' fail.
        m_Server.WaitForExit()
        Dim oForm = StartVelreVan(ServerIni())
        Assert.True(Connected(oForm))
        Capture("a", 10)
        Capture("b", 20)
        Assert.True(WaitFor(Function() Member(oForm, "tssServerStatus").Text = "Server: Disconnected"))
        Assert.True(CallPrivate(oForm, "IsPaused"))
        ' While paused, the three queued files stay in the queue.
        Assert.Equal(3, QueueFiles().Length)
        ' Worked example: the leading space and trailing CrLf are dropped, and "the resource"
        ' becomes "Server".
        Assert.Equal("The system cannot locate Server specified.", CallPrivate(oForm, "FIOCError", " The system cannot locate the resource specified." & vbCrLf))
        oForm.Dispose()
    End Sub
End Class
