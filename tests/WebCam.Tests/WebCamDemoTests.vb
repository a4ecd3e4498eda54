' Tests of WebCamDemo behind the licence check.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class EyesTrackerTests
    ''' <summary>
    ''' Builds a tracker at scan 0 with movement 10, then feeds each face as x1, y1, x2, y2 eye
    ''' coordinates at scan 0.
    ''' </summary>
    Private Function Tracker(ParamArray faces As Integer()()) As WebCamDemo.clsEyesTracker
        Dim t As New WebCamDemo.clsEyesTracker
        t.NewScan(10, 0)
        For Each f In faces
            t.ProcessFace(f(0), f(1), f(2), f(3), 0)
        Next
        Return t
    End Function

    ''' <summary>
    ''' Packs id, the four coordinates and touched into one comma-separated string so a single
    ''' assertion checks all of them.
    ''' </summary>
    Private Function Info(t As WebCamDemo.clsEyesTracker, idx As Integer) As String
        Dim id, x1, y1, x2, y2, touched As Integer
        t.GetEyeInfo(idx, id, x1, y1, x2, y2, touched)
        Return String.Join(",", id, x1, y1, x2, y2, touched)
    End Function

    <Fact> Public Sub NewFacesAreNumberedAndOneBeyondTheMovementIsNew()
        ' The second pair is 11 to the right of the first, one past the movement of 10, so it
        ' becomes record 2. The y difference of 8 between the eyes is still accepted.
        Dim t = Tracker({100, 100, 200, 108}, {111, 100, 211, 108})
        Assert.Equal(2, t.Count)
        Assert.True(t.NewOrBetterFaceSeen())
        ' Touched is -1 for a record that has not been matched in a later scan.
        Assert.Equal("1,100,100,200,108,-1", Info(t, 0))
        Assert.Equal("2,111,100,211,108,-1", Info(t, 1))
    End Sub

    <Fact> Public Sub FaceWithinTheMovementIsMatchedAndKept()
        Dim t = Tracker({100, 100, 200, 100})
        t.NewScan(10, 1)
        ' Offsets from the stored face are 10, 5, 5 and 0, all within 10. The face matches record
        ' 1 without replacing its coordinates and does not count as new or better.
        t.ProcessFace(110, 95, 205, 100, 1)
        Assert.Equal(1, t.Count)
        Assert.False(t.NewOrBetterFaceSeen())
        Assert.Equal("1,100,100,200,100,-1", Info(t, 0))
    End Sub

    <Fact> Public Sub WiderFaceWithinTheMovementIsBetter()
        Dim t = Tracker({100, 100, 200, 100})
        t.NewScan(10, 1)
        ' Eye span 115 against the stored 100 makes this match better, so its coordinates replace
        ' the record's.
        t.ProcessFace(95, 100, 210, 100, 1)
        Assert.Equal(1, t.Count)
        Assert.True(t.NewOrBetterFaceSeen())
        Assert.Equal("1,95,100,210,100,-1", Info(t, 0))
    End Sub

    <Fact> Public Sub TiltedPairIsSkipped()
        ' An eye y difference of 9 skips the face entirely; 8 was accepted above.
        Dim t = Tracker({100, 100, 200, 109})
        Assert.Equal(0, t.Count)
        Assert.False(t.NewOrBetterFaceSeen())
    End Sub

    <Fact> Public Sub StaleRecordIsDropped()
        Dim t = Tracker({100, 100, 200, 100})
        ' Jumping from scan 0 to scan 5 drops the record.
        t.NewScan(10, 5)
        Assert.Equal(0, t.Count)
    End Sub

    <Fact> Public Sub UntouchedRecordIsDropped()
        Dim t = Tracker({100, 100, 200, 100})
        t.NewScan(10, 1)
        Assert.Equal(1, t.Count)
        ' A record survives the first scan after its own. It is dropped at scan 2 because nothing
        ' matched it at scan 1.
        t.NewScan(10, 2)
        Assert.Equal(0, t.Count)
    End Sub

    <Fact> Public Sub GetEyeInfoOutOfRangeGivesNoSubject()
        Dim t = Tracker({100, 100, 200, 100})
        ' Both sides of the range give id -1 and zeros in every other field.
        Assert.Equal("-1,0,0,0,0,0", Info(t, 1))
        Assert.Equal("-1,0,0,0,0,0", Info(t, -1))
    End Sub
End Class

Public Class EyeLocationQueueTests
    <Fact> Public Sub DequeueTakesTheEarliestEntryOfTheFrame()
        Dim q As New WebCamDemo.clsEyeLocationQueue
        Dim a As New WebCamDemo.clsEyeLocation(1, 10, 11, 12, 13)
        Dim b As New WebCamDemo.clsEyeLocation(2, 20, 21, 22, 23)
        Dim c As New WebCamDemo.clsEyeLocation(1, 30, 31, 32, 33)
        q.Enqueue(a) : q.Enqueue(b) : q.Enqueue(c)
        Dim got As WebCamDemo.clsEyeLocation = Nothing
        ' Dequeue returns the earliest entry for the frame asked for and skips entries of other
        ' frames.
        Assert.True(q.Dequeue(1, got)) : Assert.Same(a, got)
        Assert.True(q.Dequeue(1, got)) : Assert.Same(c, got)
        ' With no entry left for frame 1 it returns False and leaves the out argument as it was.
        Assert.False(q.Dequeue(1, got)) : Assert.Same(c, got)
        Assert.True(q.Dequeue(2, got)) : Assert.Same(b, got)
    End Sub
End Class

Public Class IniFileTests
    ''' <summary>
    ''' Writes the text to a fresh temporary file and reads it through IniFile.
    ''' </summary>
    Private Shared Function Ini(text As String) As WebCamDemo.IniFile
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllText(path, text)
        Return New WebCamDemo.IniFile(path)
    End Function

    <Fact> Public Sub ReadsKeysOfTheSectionWhateverTheirCase()
        ' Section and key names match whatever their case. Lines starting with ; are ignored,
        ' spaces around key and value are trimmed, and the same key in another section is not
        ' read.
        Dim f = Ini("[Other]" & vbLf & "Camera=Wrong" & vbLf & "[settings]" & vbLf & "; Camera=Comment" & vbLf & " camera = Cam 2 " & vbLf & "INTERVAL=250")
        Assert.Equal("Cam 2", f.GetString("Settings", "Camera", "x"))
        Assert.Equal(250, f.GetInteger("Settings", "Interval", 1))
    End Sub

    <Fact> Public Sub MissingOrBadValuesGiveTheDefault()
        Dim f = Ini("[Settings]" & vbLf & "Interval=fast")
        ' A value that is not a number, a missing key and a missing file each give the caller's
        ' default instead of failing.
        Assert.Equal(7, f.GetInteger("Settings", "Interval", 7))
        Assert.Equal("x", f.GetString("Settings", "Camera", "x"))
        Assert.Equal("x", New WebCamDemo.IniFile("/nonexistent/WebCamDemo.ini").GetString("Settings", "Camera", "x"))
    End Sub
End Class

Public Class ReadConfigurationTests
    Private Shared Sub ReadConfigurationIn(folder As String)
        Dim saved = Environment.CurrentDirectory
        ' ReadConfiguration reads WebCamDemo.ini from the current directory. The directory is
        ' switched for the call and restored in Finally even if the call throws.
        Environment.CurrentDirectory = folder
        Try
            ' GetUninitializedObject creates Main without running its constructor, so only
            ' ReadConfiguration runs.
            Dim main = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(WebCamDemo.Main))
            GetType(WebCamDemo.Main).GetMethod("ReadConfiguration", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, Nothing)
        Finally
            Environment.CurrentDirectory = saved
        End Try
    End Sub

    Private Shared Function Configuration() As String
        ' The shared configuration fields that ReadConfiguration fills, joined for a single
        ' comparison.
        Return String.Join(",", WebCamDemo.my_configuration.m_camera, WebCamDemo.my_configuration.m_interval,
                           WebCamDemo.my_configuration.m_eyeConfidence, WebCamDemo.my_configuration.m_eyeMovement)
    End Function

    <Fact> Public Sub ReadsWebCamDemoIniOfTheWorkingFolder()
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        IO.File.WriteAllText(IO.Path.Combine(folder, "WebCamDemo.ini"), "[Settings]" & vbLf & "Camera=Cam 2" & vbLf & "Interval=250" & vbLf & "EyeConfidence=80" & vbLf & "EyeMovement=30")
        ReadConfigurationIn(folder)
        Assert.Equal("Cam 2,250,80,30", Configuration())
    End Sub

    <Fact> Public Sub WithoutIniUsesItsDefaults()
        ReadConfigurationIn(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName)
        ' With no ini file present, these are the values ReadConfiguration falls back to.
        Assert.Equal("Integrated Webcam,1,15,50", Configuration())
    End Sub
End Class

Public Class WebCamDemoExtractorTests
    <Fact> Public Sub FaceIndexIsCheckedAgainstTheFacesFound()
        Dim x As New WebCamDemo.clsExtractor
        Dim i, c As Integer, d As Double, t As Byte() = Nothing
        ' Same checks as the snapshot library's extractor, run against WebCamDemo's copy.
        Assert.False(x.GetFaceDetailsByIndex(-1, i, i, i, i))
        Assert.Equal("Face Index Out-Of-Range.", x.LastError)
        Assert.Equal(0, x.FindFacesFromImage(New Drawing.Bitmap(64, 48)))
        Assert.False(x.GetFaceDetailsByIndex(0, i, i, i, i, c, c, c, c))
        Assert.Equal("Face Index Out-Of-Range.", x.LastError)
        Assert.False(x.GetFaceDetailsByIndex(0, i, i, i, i, c, c, c, c, d))
        Assert.False(x.GetTemplateFromFaceDetailsByIndex(0, t, i))
        Assert.Equal("No faces were found", x.LastError)
    End Sub
End Class

''' <summary>
''' A camera that hands out new frames and keeps them, so a test can see which were released.
''' </summary>
Friend Class TestCamera
    Inherits Neurotec.Devices.NCamera
    ''' <summary>
    ''' Every frame handed out is kept so a test can check afterwards whether it was disposed.
    ''' </summary>
    Public ReadOnly Frames As New List(Of Neurotec.Images.NImage)

    Public Overrides ReadOnly Property DisplayName As String
        Get
            Return "Test Camera"
        End Get
    End Property
    Public Overrides Sub StartCapturing()
    End Sub
    Public Overrides Sub StopCapturing()
    End Sub
    Public Overrides Function GetFrame() As Neurotec.Images.NImage
        ' A new 64 by 48 frame on each call, so the frames are distinct objects.
        Frames.Add(Neurotec.Images.NImage.FromBitmap(New Drawing.Bitmap(64, 48)))
        Return Frames.Last()
    End Function

    Public Shared Function Released(ByVal frame As Neurotec.Images.NImage) As Boolean
        Try
            ' A disposed frame makes ToBitmap throw ArgumentException. A live frame converts, and
            ' its bitmap is disposed at once so the check itself leaves nothing behind.
            frame.ToBitmap().Dispose()
            Return False
        Catch ex As ArgumentException
            Return True
        End Try
    End Function

    Public Shared Function Released(ByVal image As Drawing.Image) As Boolean
        Try
            ' On a disposed System.Drawing image, reading Width throws ArgumentException. A live
            ' image never has a negative width, so it gives False.
            Return image.Width < 0
        Catch ex As ArgumentException
            Return True
        End Try
    End Function
End Class

Public Class WebCamDemoFrameTests
    <Fact> Public Sub EachFrameReleasesThePreviousOne()
        Dim main As New WebCamDemo.Main
        Dim camera As New TestCamera
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' Reflection puts the test camera and an extractor into Main's private fields, so
        ' ProcessNextFrame runs without a real device.
        GetType(WebCamDemo.Main).GetField("m_camera", flags).SetValue(main, camera)
        GetType(WebCamDemo.Main).GetField("m_extr", flags).SetValue(main, New WebCamDemo.clsExtractor)
        Dim processNextFrame = GetType(WebCamDemo.Main).GetMethod("ProcessNextFrame", flags)
        Assert.True(processNextFrame.Invoke(main, Nothing))
        Dim snapshot As Drawing.Image = GetType(WebCamDemo.Main).GetField("m_snapShot", flags).GetValue(main)
        Dim frameBox As Windows.Forms.PictureBox = GetType(WebCamDemo.Main).GetProperty("pbox_Frame", flags).GetValue(main)
        Dim thumbnail As Drawing.Image = frameBox.Image
        ' The second frame must release what the first one produced: the camera frame, the
        ' snapshot and the picture box image.
        Assert.True(processNextFrame.Invoke(main, Nothing))
        Assert.True(TestCamera.Released(camera.Frames(0)))
        Assert.True(TestCamera.Released(snapshot))
        Assert.True(TestCamera.Released(thumbnail))
        ' The image now shown in the picture box must still be alive.
        Assert.False(TestCamera.Released(frameBox.Image))
        main.Dispose()
    End Sub
End Class
