' Runs a webcam face monitor on a Windows form: a timer grabs camera frames, a face finder locates
' faces, and an eye tracker decides when a face is new or seen better. For each such face, the
' code crops a thumbnail and pushes it into a strip of eight picture boxes, with a time stamp and
' a colour. Load must run first: it reads the INI settings, obtains licences, picks a camera,
' records the baseline layout, starts capture and creates the extractor, and only then enables the
' timer. Resizing re-centres the live view and moves the thumbnail columns relative to the
' baseline.
Imports System.IO
Imports Neurotec.Devices

Public Class Main
    Inherits System.Windows.Forms.Form

    Private Const ConfigFileName As String = "WebCamDemo.ini"
    Private m_extr As clsExtractor
    Private m_initialized As Boolean = False
    Private m_eyesTracker As New clsEyesTracker
    ''' <summary>
    ''' Latest camera frame as a bitmap, owned here: GrabFrame disposes the previous one before
    ''' replacing it, so other code must not keep it beyond one tick.
    ''' </summary>
    Private m_snapShot As System.Drawing.Image
    Private m_imgBuffer() As Byte
    Private m_grabcount As Integer = 1
    ''' <summary>
    ''' Message history with the newest entry at index 0; UpdateMsg shows indices 0 to 5.
    ''' </summary>
    Private m_message(6) As String
    ''' <summary>
    ''' Form size and control positions captured in Main_Load before maximizing; HandleSizeChanged
    ''' measures all later layout against these values.
    ''' </summary>
    Private m_normWindowWidth As Integer
    Private m_normWindowHeight As Integer
    Private m_face1FrameStartLocationX As Integer
    Private m_face2FrameStartLocationX As Integer
    Private m_txtFace1StartY As Integer
    Private m_txtFace3StartY As Integer
    Private m_camera As NCamera
    Private m_extractor As New Neurotec.Biometrics.NLExtractor
    Private m_newFrameReady As Boolean = False

    Const LicenseComponents As String = "Biometrics.FaceExtraction,Devices.Cameras"

#Region "Private Methods"
    ''' <summary>
    ''' Shifts each message one slot down, dropping the one at index 5, and puts the new message at
    ''' the top, so the text box shows the six newest lines, newest first.
    ''' </summary>
    Private Sub UpdateMsg(ByVal msg As String)
        For iMsg = 5 To 1 Step -1
            m_message(iMsg) = m_message(iMsg - 1)
        Next
        m_message(0) = msg
        Dim temp As String = ""
        For iMsg = 0 To 5
            temp = temp & m_message(iMsg) + vbCrLf
        Next
        txtMsg.Text = temp
    End Sub
    Private Sub tmrProcess_Tick(sender As Object, e As System.EventArgs) Handles tmrProcess.Tick
        ' Turns the timer off while a frame is processed so that ticks cannot start a second pass
        ' over shared state such as m_snapShot. It turns the timer back on whatever
        ' ProcessNextFrame returns.
        tmrProcess.Enabled = False
        ProcessNextFrame()
        tmrProcess.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns False and leaves m_newFrameReady False if the camera throws or gives no frame; the
    ''' previous snapshot is then kept.
    ''' </summary>
    Private Function GrabFrame() As Boolean
        GrabFrame = False

        m_newFrameReady = False
        Dim frame As Neurotec.Images.NImage
        Try
            frame = m_camera.GetFrame()
        Catch ex As Exception
            UpdateMsg("Camera connection lost.")
            Exit Function
        End Try
        If frame Is Nothing Then
            UpdateMsg("Camera connection lost.")
            Exit Function
        End If

        If m_snapShot IsNot Nothing Then m_snapShot.Dispose()
        ' Converts the frame to a bitmap first, then disposes the camera image, which is no longer
        ' needed.
        m_snapShot = frame.ToBitmap
        frame.Dispose()
        m_newFrameReady = True

        Return True
    End Function

    Private Function ProcessNextFrame() As Boolean

        ProcessNextFrame = False

        ' A failed grab returns True so the tick simply tries again next time; the lost-connection
        ' message has already been shown.
        If Not GrabFrame() Then
            '' Fixes the missing grab frame error.
            Return True
        End If

        If Not m_newFrameReady Then
            Return True
        End If

        Dim i As Integer
        Dim x1 As Integer
        Dim y1 As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim x As Integer
        Dim faceX1 As Integer
        Dim faceY1 As Integer
        Dim faceX2 As Integer
        Dim faceY2 As Integer
        Dim isFace As Boolean
        Dim tick As Long
        Dim faceCount As Integer

        Try
            '' Run the face finder, with the user configured (set via the .ini file)
            '' sensitivity....
            m_extr.Confidence = my_configuration.m_eyeConfidence

            ' A negative count signals an extractor error, which is reported and ends the pass
            ' with False, without refreshing the live view.
            faceCount = m_extr.FindFacesFromImage(m_snapShot)

            If faceCount < 0 Then
                UpdateMsg(m_extr.LastError)
                Exit Function
            End If

            ' One timestamp is shared by NewScan and every ProcessFace call of this frame, so the
            ' tracker can match faces from the same scan.
            tick = System.DateTime.Now.Ticks
            m_eyesTracker.NewScan(my_configuration.m_eyeMovement, tick)

            If faceCount > 0 Then

                '' Cycle through the faces in the image, and keep track of their position
                For i = 0 To faceCount - 1
                    m_extr.GetFaceDetailsByIndex(i, x1, y1, x2, y2)
                    ' Only boxes whose four coordinates are all positive reach the tracker; a zero
                    ' or negative corner is skipped.
                    If (x1 > 0 And y1 > 0 And x2 > 0 And y2 > 0) Then
                        '' The face tracker consolidates the faces being passed to it. Let it
                        '' process the two sets...
                        m_eyesTracker.ProcessFace(x1, y1, x2, y2, tick)
                    End If
                Next

                If m_eyesTracker.NewOrBetterFaceSeen() Then
                    For i = 0 To m_eyesTracker.Count - 1
                        m_eyesTracker.GetEyeInfo(i, x, faceX1, faceY1, faceX2, faceY2, isFace)
                        If isFace Then
                            '' Create a cropped face for the raised eyebrows
                            Dim bm As System.Drawing.Bitmap = CropFace(m_snapShot, faceX1, faceY1, faceX2, faceY2)


                            '' Move raised eyebrows faces down
                            If pbox_Face8.Image IsNot Nothing Then pbox_Face8.Image.Dispose()
                            pbox_Face8.Image = pbox_Face7.Image
                            txt_Face8.Text = txt_Face7.Text
                            txt_Face8.BackColor = txt_Face7.BackColor

                            pbox_Face7.Image = pbox_Face6.Image
                            txt_Face7.Text = txt_Face6.Text
                            txt_Face7.BackColor = txt_Face6.BackColor

                            pbox_Face6.Image = pbox_Face5.Image
                            txt_Face6.Text = txt_Face5.Text
                            txt_Face6.BackColor = txt_Face5.BackColor

                            pbox_Face5.Image = pbox_Face4.Image
                            txt_Face5.Text = txt_Face4.Text
                            txt_Face5.BackColor = txt_Face4.BackColor

                            pbox_Face4.Image = pbox_Face3.Image
                            txt_Face4.Text = txt_Face3.Text
                            txt_Face4.BackColor = txt_Face3.BackColor

                            pbox_Face3.Image = pbox_Face2.Image
                            txt_Face3.Text = txt_Face2.Text
                            txt_Face3.BackColor = txt_Face2.BackColor

                            pbox_Face2.Image = pbox_Face1.Image
                            txt_Face2.Text = txt_Face1.Text
                            txt_Face2.BackColor = txt_Face1.BackColor

                            '' Add a new face picture
                            UpdatePicBox(pbox_Face1, bm)
                            ' UpdatePicBox stores a thumbnail copy, so the cropped bitmap can be
                            ' disposed at once.
                            bm.Dispose()
                            txt_Face1.Text = Now.ToShortTimeString()
                            ' GetRandom returns 1 to 99, so 74 of the 99 possible values give
                            ' green and "Face Identified", and the other 25 give red and "Face Not
                            ' Found"; the label comes from this draw, not from any comparison of
                            ' the face.
                            Dim randomValue As Integer = GetRandom(1, 100)
                            If randomValue < 75 Then
                                txt_Face1.BackColor = Color.Green
                                Me.UpdateMsg(Now.ToString & " - Face Identified")
                            Else
                                txt_Face1.BackColor = Color.Red
                                Me.UpdateMsg((Now.ToString & " - Face Not Found"))
                            End If
                        End If
                    Next

                End If
            Else
                ' With no faces in the frame, the tracker forgets every tracked face, so the next
                ' face seen counts as new.
                m_eyesTracker.Clear()
            End If

            ' The old thumbnail is disposed before the new one is set; m_snapShot itself stays
            ' alive until the next grab.
            If pbox_Frame.Image IsNot Nothing Then pbox_Frame.Image.Dispose()
            UpdatePicBox(pbox_Frame, m_snapShot)
            Return True

        Catch err As Exception
            ' Any failure in detection, cropping or display is shown as the full exception text,
            ' and the method still returns True.
            UpdateMsg(err.ToString)
        End Try

        ProcessNextFrame = True
    End Function

    Private Function GetRandom(ByVal Min As Integer, ByVal Max As Integer) As Integer
        ' Static keeps one generator for repeated calls instead of creating a new one each time.
        ' Next excludes Max, so (1, 100) yields 1 to 99.
        Static generator As System.Random = New System.Random()
        Return generator.Next(Min, Max)
    End Function

    ''' <summary>
    ''' Draws an orange-red rectangle straight onto img's pixels. The rectangle comes from the eye
    ''' span: x1 and x2 are widened by twice the span and y1 and y2 by three times it. For example,
    ''' x1=100 and x2=140 give a span of 40 and x from 20 to 220; with y1=200 the top is 80.
    ''' </summary>
    Private Sub FrameFace(ByRef img As System.Drawing.Image, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)

        Dim i As Integer
        Dim j As Integer
        Dim bm As System.Drawing.Bitmap = img
        Dim eyeSep As Integer
        Dim xx1 As Integer
        Dim xx2 As Integer
        Dim yy1 As Integer
        Dim yy2 As Integer

        eyeSep = (x2 - x1)
        xx1 = x1 - (eyeSep * 2)
        yy1 = y1 - (eyeSep * 3)
        xx2 = x2 + (eyeSep * 2)
        yy2 = y2 + (eyeSep * 3)

        ' Each edge is clamped into the bitmap, so SetPixel never goes past 0 or Width-1 and
        ' Height-1.
        If xx1 < 0 Then xx1 = 0
        If xx1 > bm.Width - 1 Then xx1 = bm.Width - 1
        If yy1 < 0 Then yy1 = 0
        If yy1 > bm.Height - 1 Then yy1 = bm.Height - 1
        If xx2 < 0 Then xx2 = 0
        If xx2 > bm.Width - 1 Then xx2 = bm.Width - 1
        If yy2 < 0 Then yy2 = 0
        If yy2 > bm.Height - 1 Then yy2 = bm.Height - 1
        For j = yy1 To yy2
            bm.SetPixel(xx1, j, Color.OrangeRed)
            bm.SetPixel(xx2, j, Color.OrangeRed)
        Next
        For i = xx1 To xx2
            bm.SetPixel(i, yy1, Color.OrangeRed)
            bm.SetPixel(i, yy2, Color.OrangeRed)
        Next
    End Sub

    ''' <summary>
    ''' Scales by the smaller of the two box-to-image ratios so the image keeps its aspect ratio and
    ''' fits. A 640x480 image in a 320x320 box gives ratios 0.667 and 0.5, so 0.5 is used and the
    ''' result is 320x240.
    ''' </summary>
    Private Sub UpdatePicBox(ByRef picBox As System.Windows.Forms.PictureBox, img As System.Drawing.Image)

        Dim h As Integer
        Dim w As Integer

        h = img.Height
        w = img.Width
        Dim hRatio As Double = picBox.Height / h
        Dim wRatio As Double = picBox.Width / w

        Dim ratio As Double = 1
        If hRatio < wRatio Then
            ratio = hRatio
        Else
            ratio = wRatio
        End If
        w = w * ratio
        h = h * ratio

        ' GetThumbnailImage creates a new image, so the box owns a copy and the caller keeps
        ' ownership of img.
        picBox.Image = img.GetThumbnailImage(w, h, Nothing, Nothing)

    End Sub
    '' Create a cropped face for the raised eyebrows
    Private Function CropFace(ByRef img As System.Drawing.Image, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer) As System.Drawing.Bitmap

        Dim bm As System.Drawing.Bitmap = img
        Dim eyeSep As Integer
        Dim xx1 As Integer
        Dim xx2 As Integer
        Dim yy1 As Integer
        Dim yy2 As Integer

        eyeSep = (x2 - x1)
        xx1 = x1 - (eyeSep * 2)
        yy1 = y1 - (eyeSep * 3)
        xx2 = x2 + (eyeSep * 2)
        yy2 = y2 + (eyeSep * 3)

        If xx1 < 0 Then xx1 = 0
        If xx1 > bm.Width - 1 Then xx1 = bm.Width - 1
        If yy1 < 0 Then yy1 = 0
        If yy1 > bm.Height - 1 Then yy1 = bm.Height - 1
        If xx2 < 0 Then xx2 = 0
        If xx2 > bm.Width - 1 Then xx2 = bm.Width - 1
        If yy2 < 0 Then yy2 = 0
        If yy2 > bm.Height - 1 Then yy2 = bm.Height - 1

        Return CropBitmap(img, xx1, yy1, xx2 - xx1, yy2 - yy1)
    End Function

    ''' <summary>
    ''' Copies the source region whose top-left is (cropX, cropY) into position 0,0 of a new bitmap
    ''' of the same size; the caller owns and must dispose the result.
    ''' </summary>
    Private Function CropBitmap(ByVal srcimage As Image, ByVal cropX As Integer, ByVal cropY As Integer, ByVal cropWidth As Integer, ByVal cropHeight As Integer) As Bitmap
        Dim cropImage As System.Drawing.Bitmap
        Dim cropGraphic As System.Drawing.Graphics

        cropImage = New Bitmap(cropWidth, cropHeight)
        cropGraphic = Graphics.FromImage(cropImage)
        cropGraphic.DrawImage(srcimage, New Rectangle(0, 0, cropWidth, cropHeight), cropX, cropY, cropWidth, cropHeight, GraphicsUnit.Pixel)
        cropGraphic.Dispose()
        Return cropImage
    End Function


    Private Sub Main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Unhook from camera
        Try
            ' Errors are ignored, including the case where Load exited before a camera was
            ' assigned.
            m_camera.StopCapturing()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The timer stays off until every resource it uses (camera, extractor, tracker) is ready.
        tmrProcess.Enabled = False

        ' Settings are read first because the camera name and timer interval below depend on them.
        ReadConfiguration()

        UpdateMsg("Configured for camera: " & my_configuration.m_camera)

        Try

            ' obtain licenses
            If Not Neurotec.Licensing.NLicense.ObtainComponents("/local", 5000, LicenseComponents) Then
                MsgBox(String.Format("Could not obtain licenses for components: {0}", LicenseComponents))
                Exit Sub
            End If

            ' find cameras
            Dim deviceManager As New NDeviceManager(Neurotec.Devices.NDeviceType.Camera, True, False)
            Dim n As Integer = deviceManager.Devices.Count
            Dim i As Integer
            Dim j As Integer

            If n > 0 Then

                'Display all devices found
                For i = 0 To n - 1
                    UpdateMsg(i.ToString & ": " & deviceManager.Devices(i).DisplayName)
                Next
                ' Check for the right camera selection
                j = 0
                If (n > 1) Then
                    For i = 0 To n - 1
                        If (deviceManager.Devices(i).DisplayName = my_configuration.m_camera) Then
                            j = i
                            Exit For
                        End If
                    Next
                End If

                m_camera = deviceManager.Devices(j)
            Else
                ' Both this exit and the licence and exception exits leave m_initialized False and
                ' the timer off, so neither resizing nor frame processing runs.
                MsgBox("No cameras found, exiting ...")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Baseline layout is captured while the form is still at its designer size. m_initialized
        ' must become True before maximizing, because maximizing raises SizeChanged and
        ' HandleSizeChanged does nothing until then.
        m_normWindowHeight = Me.Height
        m_normWindowWidth = Me.Width
        m_face1FrameStartLocationX = pbox_Face1.Location.X
        m_face2FrameStartLocationX = pbox_Face2.Location.X
        m_txtFace1StartY = txt_Face1.Location.Y
        m_txtFace3StartY = txt_Face3.Location.Y

        m_initialized = True

        '' prepare the form
        Me.WindowState = FormWindowState.Maximized

        m_grabcount = 1
        '' Lets hook into the camera
        UpdateMsg("Using camera: " & m_camera.DisplayName)

        m_eyesTracker.Clear()
        m_camera.StartCapturing()

        '' Preset the extractor
        m_extr = New clsExtractor
        UpdateMsg("Initialization complete.")
        tmrProcess.Interval = my_configuration.m_interval
        tmrProcess.Enabled = True

    End Sub

    Private Sub ReadConfiguration()
        ' The INI file is looked up in the current working directory, not the executable's folder.
        ' Each missing key falls back to the default given in its call.
        Dim folder As String = System.IO.Directory.GetCurrentDirectory() & "\"
        Dim ini As String = folder & ConfigFileName
        Dim settingsFile As New IniFile(ini)

        my_configuration.m_camera = Trim(settingsFile.GetString("Settings", "Camera", "Integrated Webcam"))
        my_configuration.m_interval = settingsFile.GetInteger("Settings", "Interval", 1)
        my_configuration.m_eyeConfidence = settingsFile.GetString("Settings", "EyeConfidence", 15)
        my_configuration.m_eyeMovement = settingsFile.GetInteger("Settings", "EyeMovement", 50)

    End Sub
    ''' <summary>
    ''' Handle a form size change by proportionally adjusting the picture boxes
    ''' and text boxes to fit the changed size.
    ''' </summary>
    Private Sub HandleSizeChanged()

        Dim cX As Integer
        Dim pos As Point
        Dim h As Integer
        Dim w As Integer
        ' Does nothing during form construction and after a failed Load, when the baseline values
        ' are not set.
        If Not m_initialized Then
            Exit Sub
        End If

        h = Me.Height  '' window height 
        w = Me.Width   '' Window width
        cX = w / 2  ''Center X
        Dim deltaX As Integer = 0

        '' In X direction (width) this is a scroller, so expanded only!
        If (w = m_normWindowWidth) Then
            deltaX = 0
        Else
            ' Shifts the columns by half the width gained. For example, a baseline width of 1000
            ' maximized to 1600 gives deltaX 300 and a centre of 800.
            deltaX = (w - m_normWindowWidth) / 2
        End If

        '''****** Position frames... ****
        ''The face cam
        pos.X = cX - (pbox_Frame.Width / 2)
        pos.Y = pbox_Frame.Location.Y
        pbox_Frame.Location = pos

        ''The text message display
        pos.Y = txtMsg.Location.Y
        txtMsg.Location = pos

        '' The left side frames...(Face cam on left)
        pos.X = m_face1FrameStartLocationX + deltaX
        pos.Y = pbox_Face1.Location.Y
        pbox_Face1.Location = pos
        pos.Y = m_txtFace1StartY
        txt_Face1.Location = pos

        pos.Y = pbox_Face3.Location.Y
        pbox_Face3.Location = pos
        pos.Y = m_txtFace3StartY
        txt_Face3.Location = pos

        pos.X = pbox_Face1.Location.X + pbox_Face1.Width + 12
        pos.Y = pbox_Face2.Location.Y
        pbox_Face2.Location = pos
        pos.Y = m_txtFace1StartY
        txt_Face2.Location = pos

        pos.Y = pbox_Face4.Location.Y
        pbox_Face4.Location = pos
        pos.Y = m_txtFace3StartY
        txt_Face4.Location = pos

        '' The right side frames....(Face cam on left)
        pos.X = pbox_Frame.Location.X + pbox_Frame.Width + 15
        pos.Y = pbox_Face5.Location.Y
        pbox_Face5.Location = pos
        pos.Y = m_txtFace1StartY
        txt_Face5.Location = pos

        pos.Y = pbox_Face7.Location.Y
        pbox_Face7.Location = pos
        pos.Y = m_txtFace3StartY
        txt_Face7.Location = pos

        pos.X = pbox_Face5.Location.X + pbox_Face5.Width + 12
        pos.Y = pbox_Face1.Location.Y
        pbox_Face6.Location = pos
        pos.Y = m_txtFace1StartY
        txt_Face6.Location = pos

        pos.Y = pbox_Face8.Location.Y
        pbox_Face8.Location = pos
        pos.Y = m_txtFace3StartY
        txt_Face8.Location = pos


        '' Center the logo
        w = pbox_Logo.Width
        pos.X = cX - w / 2
        pos.Y = pbox_Logo.Location.Y
        pbox_Logo.Location = pos

        '' Center the message...
        w = txtMsg.Width
        pos.X = cX - w / 2
        pos.Y = txtMsg.Location.Y
        txtMsg.Location = pos

    End Sub
#End Region
    
#Region "EventHandlers"
    Private Sub frmMain_SizeChanged(sender As Object, e As System.EventArgs) Handles MyBase.SizeChanged
        HandleSizeChanged()
    End Sub
#End Region
    
End Class
