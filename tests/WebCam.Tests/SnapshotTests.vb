' Tests of NeurotecWebcamSnapshot behind the licence check.
Public Class SnapshotTests
    <Fact> Public Sub ComClientIsStoppedByTheLicenceCheck()
        ' Late-bound COM creation through the ProgID. Without licences, Initialize records the two
        ' missing components in LastError and no snapshot becomes ready.
        Dim s As Object = CreateObject("NeurotecWebcam.Snapshot")
        s.Camera = "Integrated Webcam"
        s.Initialize()
        Assert.Equal("Could not obtain licenses for components: Biometrics.FaceExtraction,Devices.Cameras", s.LastError)
        Assert.False(s.SnapshotReady)
    End Sub

    <Fact> Public Sub EachFrameIsReleased()
        Dim t = GetType(NeurotecWebcamSnapshot.NeurotecWebcamSnapshot.clsNeurotecWebcamSnapshot)
        Dim s As New NeurotecWebcamSnapshot.NeurotecWebcamSnapshot.clsNeurotecWebcamSnapshot
        Dim camera As New TestCamera
        Dim timer As New Timers.Timer(300)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        ' The class keeps shared private state, so reflection puts the test camera, an extractor,
        ' a timer and the initialized flag in place without calling Initialize.
        t.GetField("m_cameraDevice", flags).SetValue(Nothing, camera)
        t.GetField("m_extractor", flags).SetValue(Nothing, New NeurotecWebcamSnapshot.clsExtractor)
        t.GetField("m_timer", flags).SetValue(Nothing, timer)
        t.GetField("m_initialized", flags).SetValue(Nothing, True)
        ' One timer tick, with null sender and arguments, pulls a frame from the test camera.
        NeurotecWebcamSnapshot.NeurotecWebcamSnapshot.clsNeurotecWebcamSnapshot.TimerHandler(Nothing, Nothing)
        s.StopCapture()
        timer.Dispose()
        ' After the tick and StopCapture, the first frame handed out must already be disposed.
        Assert.True(TestCamera.Released(camera.Frames(0)))
    End Sub

    <Fact> Public Sub MaxTiltKeepsItsValueOutside0To15()
        Dim s As New NeurotecWebcamSnapshot.NeurotecWebcamSnapshot.clsNeurotecWebcamSnapshot
        ' 16 is refused, so 15 stays; -1 is refused, so 0 stays. Both 0 and 15 are accepted.
        s.MaxTilt = 15 : s.MaxTilt = 16
        Assert.Equal(15, s.MaxTilt)
        s.MaxTilt = 0 : s.MaxTilt = -1
        Assert.Equal(0, s.MaxTilt)
    End Sub

    <Fact> Public Sub ConfidenceKeepsItsValueOutside0To100()
        Dim s As New NeurotecWebcamSnapshot.NeurotecWebcamSnapshot.clsNeurotecWebcamSnapshot
        ' Same rule with bounds 0 and 100: 101 and -1 leave the previous value.
        s.Confidence = 100 : s.Confidence = 101
        Assert.Equal(100, s.Confidence)
        s.Confidence = 0 : s.Confidence = -1
        Assert.Equal(0, s.Confidence)
    End Sub

    <Fact> Public Sub SnapshotBeforeAnySnapshotIsOneByte()
        Dim s As New NeurotecWebcamSnapshot.NeurotecWebcamSnapshot.clsNeurotecWebcamSnapshot
        Assert.False(s.SnapshotReady)
        ' Before any capture, Snapshot returns a single zero byte rather than an empty array.
        Assert.Equal(New Byte() {0}, s.Snapshot)
    End Sub
End Class

Public Class SnapshotExtractorTests
    <Fact> Public Sub FaceIndexIsCheckedAgainstTheFacesFound()
        Dim x As New NeurotecWebcamSnapshot.clsExtractor
        Dim i, c As Integer, d As Double, t As Byte() = Nothing
        ' Index -1 is refused before any search has run.
        Assert.False(x.GetFaceDetailsByIndex(-1, i, i, i, i))
        Assert.Equal("Face Index Out-Of-Range.", x.LastError)
        ' A blank 64 by 48 bitmap has no faces, so index 0 is also out of range for the longer
        ' overloads.
        Assert.Equal(0, x.FindFacesFromImage(New Drawing.Bitmap(64, 48)))
        Assert.False(x.GetFaceDetailsByIndex(0, i, i, i, i, c, c, c, c))
        Assert.Equal("Face Index Out-Of-Range.", x.LastError)
        Assert.False(x.GetFaceDetailsByIndex(0, i, i, i, i, c, c, c, c, d))
        Assert.False(x.GetTemplateFromFaceDetailsByIndex(0, t, i))
        ' The template call reports that there are no faces, not an index error.
        Assert.Equal("No faces were found", x.LastError)
    End Sub
End Class
