' What a COM client of NeurotecWebcam.Snapshot does, late-bound.
Module SnapshotClient
    Sub Main()
        ' Camera, MaxTilt and Confidence are set before Initialize, and the status properties are
        ' read only after it.
        Dim snap As Object = CreateObject("NeurotecWebcam.Snapshot")
        snap.Camera = "Integrated Webcam"
        snap.MaxTilt = 10
        snap.Confidence = 90
        snap.Initialize()
        Console.WriteLine("ErrorStatus: " & snap.ErrorStatus)
        Console.WriteLine("LastError: " & snap.LastError)
        Console.WriteLine("SnapshotReady: " & snap.SnapshotReady)
        ' Snapshot is read only when SnapshotReady is true, and its value is written out as the
        ' bytes of snapshot.jpg.
        If snap.SnapshotReady Then
            IO.File.WriteAllBytes("snapshot.jpg", snap.Snapshot)
        End If
    End Sub
End Module
