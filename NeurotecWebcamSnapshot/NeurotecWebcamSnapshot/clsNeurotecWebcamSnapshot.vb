' Runs a background webcam capture: every 300 ms it grabs a frame from a Neurotec camera, looks
' for faces with clsExtractor, and keeps the first face whose two eyes are found and lie within
' the allowed tilt, cropped around the eyes. Initialize obtains licenses, picks and starts the
' camera, creates the extractor and starts the timer; TimerHandler then drives ProcessFrame, which
' uses GrabFrame and CropFace. All state except the camera name is Shared, so every instance works
' on one camera, timer and snapshot. Callers poll SnapshotReady, read Snapshot as JPEG bytes, then
' call ResetCapture to arm the next capture.
Imports Neurotec.Biometrics
Imports Neurotec.Devices
Imports Neurotec.Images
Imports Neurotec.Licensing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Timers

Namespace NeurotecWebcamSnapshot
''' <summary>
''' With ClassInterfaceType.None no automatic class interface is generated for COM clients; the
''' ProgId and Guid fix how COM finds this class.
''' </summary>
<ClassInterface(ClassInterfaceType.None)>
<ProgId("NeurotecWebcam.Snapshot")>
<Guid("4A9273E3-FC80-4C09-9574-F280125DF61D")>
Public Class clsNeurotecWebcamSnapshot
    Inherits _WebcamSnapshot
    'This module is for face only use

    Private Const LicenseComponents As String = "Biometrics.FaceExtraction,Devices.Cameras"

    Private Shared m_timer As Timer
    ''' <summary>
    ''' Held by TimerHandler around ProcessFrame, so only one frame is analyzed at a time on the
    ''' timer's thread-pool threads.
    ''' </summary>
    Private Shared m_frameLock As New Object
    Private Shared m_cameraDevice As NCamera
    Private Shared m_initialized As Boolean = False
    Private Shared m_extractor As clsExtractor
    Private Shared m_snapshot As System.Drawing.Image
    ''' <summary>
    ''' Once True, ProcessFrame still grabs frames but skips face analysis, so m_snapshot stays
    ''' unchanged until ResetCapture clears it.
    ''' </summary>
    Private Shared m_SnapshotReady As Boolean = False

    ''' <summary>
    ''' Converted to radians and compared against the eye slope in ProcessFrame.
    ''' </summary>
    Private Shared m_maxTilt As Integer = 15 'in degrees, +/-, from 0(horizontal) to 15

    Private Shared m_eyeConfidence As Integer = 95 'min confidence required to return eye centers
    Private Shared m_errString As String = ""
    Private Shared m_errorStatus As Boolean = False 'Has there been an error occurred?
    ''' <summary>
    ''' The only per-instance field; Initialize matches it against each device's DisplayName.
    ''' </summary>
    Private m_camera As String = "Integrated Webcam"

    Public ReadOnly Property ErrorStatus As Boolean
        Get
            Return (m_errorStatus)
        End Get
    End Property
    Public ReadOnly Property LastError As String
        Get
            Return (m_errString)
        End Get
    End Property
    Public ReadOnly Property Initialzed As Boolean
        Get
            Return (m_initialized)
        End Get
    End Property
    Public Property Camera As String
        Get
            Return (m_camera)
        End Get
        Set(ByVal value As String)
            m_camera = value
        End Set
    End Property
    Public Property MaxTilt As Integer
        Get
            Return (m_maxTilt)
        End Get
        Set(ByVal value As Integer)
            ' Values outside 0 to 15 are ignored and the old value is kept.
            If value >= 0 And value <= 15 Then
                m_maxTilt = value
            End If
        End Set
    End Property
    Public Property Confidence As Integer
        Get
            Return (m_eyeConfidence)
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are ignored; the value is pushed to the extractor before each
            ' frame is searched.
            If value >= 0 And value <= 100 Then
                m_eyeConfidence = value
            End If
        End Set
    End Property
    Public ReadOnly Property SnapshotReady As Boolean
        Get
            Return (m_SnapshotReady)
        End Get
    End Property
    ''' <summary>
    ''' The JPEG is encoded fresh on every read. If no snapshot is held, Save throws and the catch
    ''' returns a one-element array.
    ''' </summary>
    Public ReadOnly Property Snapshot As Byte()
        Get
            Dim imgBytes As Byte()
            Try
                Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()
                m_snapshot.Save(ms, ImageFormat.Jpeg)
                imgBytes = ms.ToArray()
            Catch ex As Exception
                ReDim imgBytes(0)
            End Try
            Return (imgBytes)
        End Get
    End Property
    ''' <summary>
    ''' Because these flags are Shared, a new instance marks capture as uninitialized for all
    ''' instances; timer ticks then skip processing until Initialize runs again.
    ''' </summary>
    Public Sub New()
        m_SnapshotReady = False
        m_initialized = False
        m_errorStatus = False
    End Sub
    Public Sub Initialize()
        If m_initialized Then
            Return
        End If
        Try
            ' Asks the license service on the local host, port 5000, for both components; on a
            ' False result only LastError reports the failure.
            If Not NLicense.ObtainComponents("/local", 5000, LicenseComponents) Then
                m_errString = String.Format("Could not obtain licenses for components: {0}", LicenseComponents)
                m_initialized = False
                Return
            End If
        Catch ex As Exception
            m_errString = ex.Message
            m_initialized = False
            m_errorStatus = True
            Return
        End Try
        Dim devicesCount As Integer
        Try
            Dim Manager As NDeviceManager = New NDeviceManager(NDeviceType.Camera, True, False)
            devicesCount = Manager.Devices.Count
            If devicesCount > 0 Then
                Dim deviceIndex As Integer = 0
                ' With several cameras the first whose DisplayName equals Camera is used; if none
                ' matches, index 0 stays selected. With one camera no name check is made.
                If devicesCount > 1 Then
                    For m As Integer = 0 To devicesCount - 1
                        If Manager.Devices(m).DisplayName = m_camera Then
                            deviceIndex = m
                            Exit For
                        End If
                    Next
                End If
                m_cameraDevice = CType(Manager.Devices(deviceIndex), NCamera)
            Else
                m_errString = "No cameras found."
                m_errorStatus = True
                Return
            End If
            ' Capture must be running before the timer starts, since GrabFrame reads frames from
            ' this device.
            m_cameraDevice.StartCapturing()
            m_extractor = New clsExtractor
        Catch ex As Exception
            m_errString = ex.Message
            m_initialized = False
            m_errorStatus = True
            Return
        End Try
        ' A repeated Initialize after StopCapture replaces the old timer so two handlers do not
        ' run side by side.
        If m_timer IsNot Nothing Then m_timer.Dispose()
        m_timer = New Timer(300)
        AddHandler m_timer.Elapsed, AddressOf TimerHandler
        m_timer.Enabled = True
        m_initialized = True
    End Sub
    Public Shared Sub TimerHandler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        'Re-entrant Code Notice
        m_timer.Enabled = False
        ' The timer was disabled just before this, so a slow frame cannot make ticks pile up; it
        ' is re-enabled after processing.
        SyncLock m_frameLock
            Try
                ProcessFrame()
            Catch ex As Exception
                m_errString = ex.Message
                m_errorStatus = True
            End Try
        End SyncLock
        m_timer.Enabled = True
    End Sub
    Private Shared Sub ProcessFrame()
        Dim snapshot As System.Drawing.Image = Nothing
        Dim grabFrameOk As Boolean
        If m_initialized Then
            grabFrameOk = GrabFrame(snapshot)
            If grabFrameOk = False Then
                m_errorStatus = True
                Return
            End If
            ' Faces are searched only while no snapshot is held.
            If (m_SnapshotReady = False) And grabFrameOk Then
                Dim numFaces As Integer
                'Set the extractor's confidence level; then find all faces 
                m_extractor.Confidence = m_eyeConfidence
                numFaces = m_extractor.FindFacesFromImage(snapshot)
                ' With no faces the earlier error state is left as it was; errors are cleared only
                ' when at least one face is found.
                If numFaces = 0 Then
                    snapshot.Dispose()
                    Return
                End If
                If numFaces < 0 Then
                    'Extractor found an error
                    m_errString = "Extractor Error - " & m_extractor.LastError
                    m_errorStatus = True
                    snapshot.Dispose()
                    Return
                End If
                m_errString = ""
                m_errorStatus = False
                For f As Integer = 0 To numFaces - 1
                    'Get details for the face[f]
                    'Check that there are two eye centers (below confidence errors)
                    'Check that face is "horizontal" (per (max) tilt toelarance)
                    Dim eyeX1, eyeX2, eyeY1, eyeY2 As Integer
                    m_extractor.GetFaceDetailsByIndex(f, eyeX1, eyeY1, eyeX2, eyeY2)
                    ' GetFaceDetailsByIndex leaves zeros when it fails, so any zero coordinate
                    ' makes the face count as having no usable eyes.
                    If eyeX1 > 0 And eyeY1 > 0 And eyeX2 > 0 And eyeY2 > 0 Then
                        'Eyes found on the face. 
                        'Now check the level 
                        Dim maxTiltInRad As Double = (m_maxTilt * Math.PI) / 180
                        Dim tangOfTiltRad As Double = Math.Tan(maxTiltInRad)
                        Dim yDelta As Integer = Math.Abs(eyeY2 - eyeY1)
                        Dim xDelta As Integer = Math.Abs(eyeX2 - eyeX1)
                        ' The slope is compared to tan of the tilt. Example with MaxTilt 15, tan
                        ' is about 0.268; eyes at (100,200) and (160,210) give 10/60 = 0.167,
                        ' accepted. If xDelta is 0 the result is Infinity or NaN and the test
                        ' fails.
                        Dim wHratio As Double = yDelta / xDelta
                        If wHratio <= tangOfTiltRad Then
                            'face is within level tolerance of horizontal.
                            m_snapshot = CropFace(snapshot, eyeX1, eyeY1, eyeX2, eyeY2)
                            m_SnapshotReady = True
                            Exit For
                        End If
                    End If
                Next f
            End If
            ' Safe to release here because CropFace draws into a separate new bitmap.
            snapshot.Dispose()
        End If
    End Sub
    Private Shared Function GrabFrame(ByRef snapshot As System.Drawing.Image) As Boolean
        Dim grabFrameSuccess As Boolean = False
        snapshot = Nothing
        Dim frame As NImage
        Try
            ' Any exception from the camera is reported as a lost connection and the caller sets
            ' the error flag.
            frame = m_cameraDevice.GetFrame()
        Catch ex As Exception
            m_errString = "Camera connection lost."
            Return (grabFrameSuccess)
        End Try
        If frame Is Nothing Then
            m_errString = "Camera connection lost."
        Else
            ' The Neurotec frame is converted to a GDI+ bitmap and released at once; the caller
            ' owns and disposes the bitmap.
            snapshot = frame.ToBitmap()
            frame.Dispose()
            grabFrameSuccess = True
        End If
        Return (grabFrameSuccess)
    End Function

    Private Shared Function CropFace(ByRef img As System.Drawing.Image, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer) As Drawing.Bitmap

        Dim myBitmap As Bitmap = CType(img, Bitmap)
        Dim faceBitmap As Bitmap
        ' The box extends two eye distances left and right and three up and down. Example: eyes at
        ' (100,200) and (160,210) give distance 60, so left is 100-120 = -20 clamped to 0, top 20,
        ' right 280, bottom 390, a 280 by 370 crop.
        Dim eyeDistance As Integer = x2 - x1
        Dim eyeDelta_X As Integer = 2 * eyeDistance
        Dim eyeDelta_Y As Integer = 3 * eyeDistance
        Dim tempX1, tmpX2, tempY1, tmpY2 As Integer
        tempX1 = x1 - eyeDelta_X
        tempY1 = y1 - eyeDelta_Y
        tmpX2 = x2 + eyeDelta_X
        tmpY2 = y2 + eyeDelta_Y
        If tempX1 < 0 Then
            tempX1 = 0
        End If
        If tempX1 > myBitmap.Width - 1 Then
            tempX1 = myBitmap.Width - 1
        End If
        If tempY1 < 0 Then
            tempY1 = 0
        End If
        If tempY1 > myBitmap.Height - 1 Then
            tempY1 = myBitmap.Height - 1
        End If
        If tmpX2 < 0 Then
            tmpX2 = 0
        End If
        If tmpX2 > myBitmap.Width - 1 Then
            tmpX2 = myBitmap.Width - 1
        End If
        If tmpY2 < 0 Then
            tmpY2 = 0
        End If
        If tmpY2 > myBitmap.Height - 1 Then
            tmpY2 = myBitmap.Height - 1
        End If
        ' Width and height come from the clamped corners, so the crop stays inside the frame.
        faceBitmap = CropBitmap(img, tempX1, tempY1, tmpX2 - tempX1, tmpY2 - tempY1)
        CropFace = faceBitmap
    End Function

    Private Shared Function CropBitmap(ByVal srcimage As Drawing.Image, ByVal cropX As Integer, ByVal cropY As Integer, ByVal cropWidth As Integer, ByVal cropHeight As Integer) As Drawing.Bitmap
        'Returns a bitmap (new) from the given image and crop parameters
        Dim resultBitmap As Bitmap = New Bitmap(cropWidth, cropHeight)
        Dim g As Graphics = Graphics.FromImage(resultBitmap)
        ' Copies the source rectangle at cropX, cropY to the origin of the new bitmap at
        ' one-to-one pixel scale.
        g.DrawImage(srcimage,
                    New Rectangle(0, 0, cropWidth, cropHeight),
                    cropX, cropY, cropWidth, cropHeight, GraphicsUnit.Pixel)
        g.Dispose()
        Return (resultBitmap)
    End Function

    ''' <summary>
    ''' This clears the held snapshot so the next qualifying face is captured. It does not restart
    ''' the camera or set m_initialized, so after StopCapture frames stay unprocessed until
    ''' Initialize runs again.
    ''' </summary>
    Public Sub ResetCapture()
        'Resets the module to a state previous to "StopCapture" being called
        m_errString = ""
        m_errorStatus = False
        m_snapshot = Nothing
        m_SnapshotReady = False
        ' Re-enabling the timer lets frame grabbing resume if a tick left it off.
        If m_timer IsNot Nothing Then m_timer.Enabled = True
    End Sub
    ''' <summary>
    ''' The timer keeps running. Its ticks do nothing once m_initialized is False. If StopCapturing
    ''' throws, the flag stays True.
    ''' </summary>
    Public Sub StopCapture()
        'Halt all snapshot processing
        Try
            ' The flag is cleared only after the camera stops without an exception.
            m_cameraDevice.StopCapturing()
            m_initialized = False
        Catch ex As Exception
            m_errString = ex.Message
            m_errorStatus = True
        End Try
    End Sub
End Class
End Namespace
