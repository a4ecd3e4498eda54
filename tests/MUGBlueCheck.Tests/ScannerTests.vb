''' <summary>
''' clsMUGBlueCheck driving the scanner stand-in (stubs/BlueCheck): the scanner is the folder
''' $BLUECHECK_DIR/COM7, and the prints land in the current folder.
''' </summary>
Public Class ScannerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own root under the temp folder, named by a fresh GUID without
    ''' hyphens, so tests never share scanner files.
    ''' </summary>
    Private ReadOnly m_sRoot As String = Path.Combine(Path.GetTempPath(), "bctest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_sPort As String = Path.Combine(m_sRoot, "COM7")
    Private ReadOnly m_sCapture As String = Path.Combine(m_sPort, "capture")
    ''' <summary>
    ''' Kept so Dispose can put back the process-wide current folder that the constructor changes.
    ''' </summary>
    Private ReadOnly m_sOldFolder As String = Environment.CurrentDirectory

    Public Sub New()
        Directory.CreateDirectory(m_sCapture)
        Directory.CreateDirectory(Path.Combine(m_sRoot, "work"))
        ' The serial and version files are in the port folder before any clsMUGBlueCheck is
        ' created.
        File.WriteAllText(Path.Combine(m_sPort, "serial.txt"), "BC000123" & vbLf)
        File.WriteAllText(Path.Combine(m_sPort, "version.txt"), "1.0" & vbLf)
        ' Port 7 maps to the COM7 folder under this root. Port 9, used in
        ' PortWithNoScannerGivesTheScannersErrorCode, has no folder.
        Environment.SetEnvironmentVariable("BLUECHECK_DIR", m_sRoot)
        ' Prints are copied into the current folder, so it is moved to work, away from the port
        ' folder the asserts read.
        Environment.CurrentDirectory = Path.Combine(m_sRoot, "work")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The current folder is put back first, so the tree being deleted is no longer the
        ' process's current folder.
        Environment.CurrentDirectory = m_sOldFolder
        Directory.Delete(m_sRoot, True)
    End Sub

    ''' <summary>Pumps the message loop (the Windows Forms timers) until bDone or 10 seconds.</summary>
    Private Shared Function WaitFor(ByVal bDone As Func(Of Boolean)) As Boolean
        Dim oUntil As Date = Date.Now.AddSeconds(10)
        Do Until bDone() OrElse Date.Now > oUntil
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' bDone is checked once more after the loop, so a condition met right at the deadline
        ' still counts as success.
        Return bDone()
    End Function

    ''' <summary>Configures the scanner for the fingers given (RT to LL) and waits until it has the configuration.</summary>
    Private Function StartCapture(ByVal ParamArray lFingers() As Long) As clsMUGBlueCheck
        Dim oBlueCheck As New clsMUGBlueCheck(7)
        ' The ten finger flags are taken by position from the ParamArray, so fewer than ten values
        ' throw on indexing. A return of 0 means success.
        Assert.Equal(0, oBlueCheck.ConfigureToCapturePrints(lFingers(0), lFingers(1), lFingers(2), lFingers(3), lFingers(4), lFingers(5), lFingers(6), lFingers(7), lFingers(8), lFingers(9), clsMUGBlueCheck.BCImageType.ImageType_BMP))
        oBlueCheck.WaitForConnectToStart()
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(m_sPort, "config.txt"))))
        Return oBlueCheck
    End Function

    <Fact>
    Public Sub ScannerReceivesTheMaskOfTheSelectedFingers()
        ' The input 0,1,0,0,0,1,0,0,0,1 appears unchanged as characters 2 to 11 of the mask, after
        ' the leading 0.
        StartCapture(0, 1, 0, 0, 0, 1, 0, 0, 0, 1)
        ' Configuration type 0, slot 0 then right thumb to left little, image type BMP.
        Assert.Equal("0 00100010001 1", File.ReadAllText(Path.Combine(m_sPort, "config.txt")).Trim())
    End Sub

    <Fact>
    Public Sub CapturesFillTheSelectedFingersInOrderThenComplete()
        ' Right thumb, right middle and left thumb are selected (flags 1, 3 and 6), so captures 1,
        ' 2 and 3 fill them in that order: RFThumb, RFMiddle, then LFThumb.
        Dim oBlueCheck As clsMUGBlueCheck = StartCapture(1, 0, 1, 0, 0, 1, 0, 0, 0, 0)
        Dim lCounts() As Long = Nothing
        ' The handler stores the taken and missing counts, so WaitFor can tell when the job has
        ' finished.
        AddHandler oBlueCheck.PrintsComplete, Sub(lTaken As Long, lMissing As Long) lCounts = {lTaken, lMissing}
        ' Capture 1 brings a WSQ along with its BMP, and it ends up as RFThumb.WSQ beside
        ' RFThumb.BMP.
        File.WriteAllText(Path.Combine(m_sCapture, "1.wsq"), "wsq one")
        File.WriteAllText(Path.Combine(m_sCapture, "1.bmp"), "print one")
        File.WriteAllText(Path.Combine(m_sCapture, "2.bmp"), "print two")
        File.WriteAllText(Path.Combine(m_sCapture, "3.bmp"), "print three")
        Assert.True(WaitFor(Function() lCounts IsNot Nothing))
        Assert.Equal({3L, 0L}, lCounts)
        Assert.Equal("print one", File.ReadAllText("RFThumb.BMP"))
        Assert.Equal("wsq one", File.ReadAllText("RFThumb.WSQ"))
        Assert.Equal("print two", File.ReadAllText("RFMiddle.BMP"))
        Assert.Equal("print three", File.ReadAllText("LFThumb.BMP"))
        ' Every capture file is used up, the WSQ included.
        Assert.Empty(Directory.GetFiles(m_sCapture))
    End Sub

    <Fact>
    Public Sub MissingFingerIsCountedAndSkipped()
        ' Right index and right middle are selected. The file 1.missing marks the first as absent,
        ' so it gets no print, 2.bmp still goes to RFMiddle, and the counts are 1 taken and 1
        ' missing.
        Dim oBlueCheck As clsMUGBlueCheck = StartCapture(0, 1, 1, 0, 0, 0, 0, 0, 0, 0)
        Dim lCounts() As Long = Nothing
        AddHandler oBlueCheck.PrintsComplete, Sub(lTaken As Long, lMissing As Long) lCounts = {lTaken, lMissing}
        File.WriteAllText(Path.Combine(m_sCapture, "1.missing"), "")
        File.WriteAllText(Path.Combine(m_sCapture, "2.bmp"), "print two")
        Assert.True(WaitFor(Function() lCounts IsNot Nothing))
        Assert.Equal({1L, 1L}, lCounts)
        Assert.False(File.Exists("RFIndex.BMP"))
        Assert.Equal("print two", File.ReadAllText("RFMiddle.BMP"))
    End Sub

    <Fact>
    Public Sub DisplayTextShowsTheTextWithTheLedColour()
        Dim oBlueCheck As New clsMUGBlueCheck(7)
        ' The arguments map onto the display line: 5000 is the duration, 2 the beeps, False
        ' becomes repeat=0, True becomes led=1 and LED_RED becomes color=red. Nothing has to be
        ' configured first.
        Assert.Equal(0, oBlueCheck.DisplayText("NO HIT", 5000, 2, False, True, clsMUGBlueCheck.BCLED.LED_RED))
        Assert.Equal("text=""NO HIT"" duration=5000 beeps=2 repeat=0 led=1 color=red", File.ReadAllText(Path.Combine(m_sPort, "display.txt")).Trim())
    End Sub

    <Fact>
    Public Sub PortWithNoScannerGivesTheScannersErrorCode()
        ' There is no COM9 folder under the root, so the call returns 1 and LastError carries the
        ' scanner's message with that code.
        Dim oBlueCheck As New clsMUGBlueCheck(9)
        Assert.Equal(1, oBlueCheck.ConfigureToCapturePrints(1, 0, 0, 0, 0, 0, 0, 0, 0, 0, clsMUGBlueCheck.BCImageType.ImageType_BMP))
        Assert.Equal("Error opening bluetooth port (1).", oBlueCheck.LastError)
    End Sub
End Class
