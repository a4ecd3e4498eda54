''' <summary>
''' The rules VelreVan's jobs rest on.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub SendPrefixNamesMachineUserSerialAndTime()
        Dim oForm = StartVelreVan(Ini)
        ' The timer is disabled so that the program's own jobs don't run between these private
        ' calls.
        Member(oForm, "TimerProcess").Enabled = False
        SetMember(oForm, "m_SubmitUserName", "jdoe")
        SetMember(oForm, "m_SerialNumber", "1234")
        ' The prefix joins MAC plus the machine name, USR plus the user, SNN plus the serial and
        ' DTT plus 14 digits, separated by dots.
        Assert.Matches("^MAC" & Environment.MachineName & "\.USRjdoe\.SNN1234\.DTT\d{14}$", CallPrivate(oForm, "GetSendPrefix"))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub HtaDeviceValuesAreReplaced()
        Dim oForm = StartVelreVan(Ini)
        Member(oForm, "TimerProcess").Enabled = False
        CallPrivate(oForm, "Init")
        IO.File.WriteAllText("x.hta", "a ""page.aspx?Device="" b 'PAGE.ASPX?device=OLD"" c")
        ' Each Device= after the page name is replaced, matched without regard to case and whether
        ' or not it has an old value. The value runs up to the next double quote.
        Assert.Equal(0, CallPrivate(oForm, "PutBCCNDeviceInHTALl", "SN9", "x.hta", "page.aspx"))
        Assert.Equal("a ""page.aspx?Device=SN9"" b 'PAGE.ASPX?device=SN9"" c", IO.File.ReadAllText("x.hta"))
        ' A missing HTA file still returns 0.
        Assert.Equal(0, CallPrivate(oForm, "PutBCCNDeviceInHTALl", "SN9", "none.hta", "page.aspx"))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub PauseEndsAtItsTime()
        Dim oForm = StartVelreVan(Ini)
        Member(oForm, "TimerProcess").Enabled = False
        SetMember(oForm, "m_Paused", True)
        SetMember(oForm, "m_PausedEnd", Now.AddMinutes(1))
        ' IsPaused is true before m_PausedEnd. Past that time it returns false and also clears
        ' m_Paused.
        Assert.True(CallPrivate(oForm, "IsPaused"))
        SetMember(oForm, "m_PausedEnd", Now.AddSeconds(-1))
        Assert.False(CallPrivate(oForm, "IsPaused"))
        Assert.False(Member(oForm, "m_Paused"))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub ResultWordsOnScreen()
        Dim oForm = StartVelreVan(Ini)
        Member(oForm, "TimerProcess").Enabled = False
        For Each sWord As String In {"ERROR", "ResponseHIT", "NO HIT", "AMBIG.", "other"}
            CallPrivate(oForm, "DisplayTextOnScreen", sWord)
        Next
        Dim aRows() As String = Split(Member(oForm, "lblStatus").Text, vbLf)
        ' Each known word maps to a screen text and "other" passes through unchanged. The log
        ' holds 25 rows, so after Skip(20) the five rows posted here remain.
        Assert.Equal({"Error in searching.", "HIT FOUND.", "NO HIT FOUND.", "HITS FOUND.", "other"}, aRows.Skip(20).Select(Function(s) s.Substring(s.IndexOf(": ") + 2)))
        SetMember(oForm, "m_FPSURL", "http://127.0.0.1:1/fps")
        ' Once m_FPSURL is set, a HIT posts nothing and the label stays as it was.
        CallPrivate(oForm, "DisplayTextOnScreen", "HIT")
        Assert.Equal(Member(oForm, "lblStatus").Text, Join(aRows, vbLf))
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub OneResultIsSentAtATimeErrorFirstAndKeptUntilAccepted()
        Dim oForm = StartVelreVan(Ini)
        Assert.True(Connected(oForm))
        Member(oForm, "TimerProcess").Enabled = False
        For Each sFlag As String In {"m_bSendErrorToDevice", "m_bSendNoHitToDevice", "m_bSendAmbiguousToDevice"}
            SetMember(oForm, sFlag, True)
        Next
        IO.Directory.Delete(ScannerFile(""), True)
        ' With the port folder deleted the send fails, and the error flag stays set for the next
        ' try.
        CallPrivate(oForm, "DoDeviceMessages")
        Assert.True(Member(oForm, "m_bSendErrorToDevice"))
        IO.Directory.CreateDirectory(ScannerFile(""))
        ' With the folder back the error goes out with 30000 and 15 beeps, and the no-hit flag is
        ' cleared along with it.
        CallPrivate(oForm, "DoDeviceMessages")
        Assert.Equal("text=""ERROR"" duration=30000 beeps=15 repeat=1 led=1 color=red", Shown().Trim())
        Assert.False(Member(oForm, "m_bSendNoHitToDevice"))
        oForm.Dispose()
    End Sub
End Class
