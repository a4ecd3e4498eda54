' Drives a fingerprint capture device through the SerialDeviceAxHost control. It opens the
' device's port on first use, reads the device version and serial number, shows text or a JPEG on
' the device screen, and runs a capture session. A caller runs a session in three steps:
' ConfigureToCapturePrints records which fingers to take, WaitForConnectToStart starts a 100 ms
' timer, and the timer's Tick handler waits for the host's Connected event before sending the
' configuration. Each CapturedImage and MarkedFingerMissing event moves the shared counters
' forward, and IsComplete raises PrintsComplete once taken plus missing reaches the configured
' total. Each Integer-returning method returns 0 on success and 1 on failure, with the failure
' text in m_sLastError.
Option Explicit On
Imports System.Threading
Imports System.Runtime.InteropServices
Imports MUGLSUICommon
Imports SERIALDEVICEACTIVEXHOSTLib
Imports System.Drawing

Public Class clsMUGBlueCheck
    ''' <summary>
    ''' Created on demand by DoInit and kept for the life of this object. It is declared WithEvents
    ''' so that its Connected, Disconnected, CapturedImage, MarkedFingerMissing and CanceledCapture
    ''' events reach the handlers near the end of this class.
    ''' </summary>
    Private WithEvents m_oBlueCheck As SerialDeviceAxHost
    ''' <summary>
    ''' A Windows Forms timer, so Tick runs on the thread that pumps messages. The Tick handler
    ''' switches the timer off first and switches it back on only when it wants another try, so each
    ''' enable gives one tick.
    ''' </summary>
    Private WithEvents TimerWaitForConnect As New System.Windows.Forms.Timer
    ''' <summary>
    ''' DisplayText maps these values to the host's LED colour constants.
    ''' </summary>
    Public Enum BCLED
        LED_RED = 1
        LED_YELLOW = 2
        LED_GREEN = 3
        ' The names frmVelreVan uses: a hit or an error lights red, no hit green, ambiguous yellow.
        BCLED_OFF_ON_OFF = LED_RED
        BCLED_OFF_FLASHING_OFF = LED_GREEN
        BCLED_OFF_SLOWFLASH_OFF = LED_YELLOW
    End Enum
    ''' <summary>
    ''' ImageType_Bitmap is another name for ImageType_BMP. The Tick handler sends any other value
    ''' as an error instead of a configuration.
    ''' </summary>
    Public Enum BCImageType
        ImageType_BMP = 1
        ImageType_WSQ = 2
        ImageType_Bitmap = ImageType_BMP
    End Enum
    ''' <summary>
    ''' ConfigureToCapturePrints sets State_ConfigCapture. The Tick handler sets State_NOP only
    ''' after the configuration, and live capture when asked, have gone through, so a failed step is
    ''' tried again on a later tick.
    ''' </summary>
    Private Enum NextStateToDo
        State_NOP = 0
        State_StartCapture = 1
        State_ConfigCapture = 2
    End Enum
    Private m_iImageType As BCImageType
    Private m_iNextStateToDo As NextStateToDo = NextStateToDo.State_NOP
    ''' <summary>
    ''' -1 means no port has been given, and DoInit then fails before it touches the device.
    ''' </summary>
    Private m_lCommPort As Long = -1
    ''' <summary>
    ''' Left at -1, DoInit opens one port with OpenPort; set, it opens both with OpenPort2.
    ''' </summary>
    Private m_lCommPort2 As Long = -1
    Private m_sVersion As String = ""
    Private m_sSerialNumber As String = ""
    Private m_bAutoLive As Boolean = False
    ''' <summary>
    ''' Set once a port has opened, and nothing in this class clears it. The port is therefore
    ''' opened at most once, and changing CommPort later has no effect.
    ''' </summary>
    Private m_bInited As Boolean = False
    Private m_bCancelled As Boolean = False
    Private m_bConnected As Boolean = False
    ''' <summary>
    ''' GetDeviceSerialNumber recomputes this from the serial prefix. It controls IsTextSupported,
    ''' IsImageDisplaySupported and the "Config Updated" message.
    ''' </summary>
    Private m_bBC2 As Boolean = False
    Private m_sLastError As String = String.Empty
    Private m_oMUGLSUICommon As MUGLSUICommon.clsMUGLSUICommon = New MUGLSUICommon.clsMUGLSUICommon
    'for booking
    Private m_lRT As Long = 0
    Private m_lRI As Long = 0
    Private m_lRM As Long = 0
    Private m_lRR As Long = 0
    Private m_lRL As Long = 0
    Private m_lLT As Long = 0
    Private m_lLI As Long = 0
    Private m_lLM As Long = 0
    Private m_lLR As Long = 0
    Private m_lLL As Long = 0
    ''' <summary>
    ''' Eleven strings: a leading "0" and then one entry per finger. The Tick handler joins them
    ''' into the configuration string; for example, selecting only RT and RI gives "01100000000".
    ''' </summary>
    Private m_sPrintsArray() As String
    ''' <summary>
    ''' The sum of the ten finger arguments. IsComplete compares taken plus missing against it.
    ''' </summary>
    Private m_lNumPrintsToTake As Long = 0
    ''' <summary>
    ''' Both counters go back to 0 on completion, on cancel from either side, and on disconnect.
    ''' </summary>
    Private m_lNumPrintsTaken As Long = 0
    Private m_lNumPrintsMissing As Long = 0
    ''' <summary>
    ''' The pause, in milliseconds, between sending an image and reading the host's ErrorCode.
    ''' </summary>
    Private Const SENDIMAGESLEEP = 10
    ''' <summary>
    ''' Holds the last JPEG prepared for the screen. All four image display overloads write into it
    ''' and then send it.
    ''' </summary>
    Private m_oImageBuffer() As Byte
    Private m_lImageLength As Long = 0
    Public Event PrintsComplete(ByVal lNumPrintsTaken As Long, ByVal lNumPrintsMissing As Long)
    Public Event PrintsCancelled()
    Public Event PrintMissing()
    Public Event PrintsError(ByVal sErrorMessage As String)
    Public Event ConnectEvent(ByVal bConnect As Boolean)

    ''' <summary>
    ''' With no port given, every device call fails in DoInit until CommPort is set.
    ''' </summary>
    Public Sub New()
        m_lCommPort = -1
    End Sub
    Public Sub New(ByVal lCommPort As Long)
        m_lCommPort = lCommPort
    End Sub
    ''' <summary>
    ''' Giving a second port makes DoInit open both ports with OpenPort2.
    ''' </summary>
    Public Sub New(ByVal lCommPort As Long, ByVal lCommPort2 As Long)
        m_lCommPort = lCommPort
        m_lCommPort2 = lCommPort2
    End Sub
    ''' <summary>
    ''' Has no declared type, so it is read and written as Object. The value is used only when
    ''' DoInit first opens the port.
    ''' </summary>
    Public Property CommPort()
        Get
            CommPort = m_lCommPort
        End Get
        Set(ByVal Value)
            m_lCommPort = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by the Tick handler. When True, live capture starts right after the configuration is
    ''' sent, and the "Config Updated" message is not shown.
    ''' </summary>
    Public Property AutoLive()
        Get
            AutoLive = m_bAutoLive
        End Get
        Set(ByVal Value)
            m_bAutoLive = Value
        End Set
    End Property
    ''' <summary>
    ''' Filled only by DoInit, so it is empty until a device call has initialised the device.
    ''' </summary>
    Public Function GetVersion() As String
        GetVersion = m_sVersion
    End Function
    ''' <summary>
    ''' While connected this reads the serial again, which also recomputes m_bBC2; otherwise it
    ''' returns the cached value. When the host reports an error, the cached serial is cleared and
    ''' an empty string comes back.
    ''' </summary>
    Public Function GetSerialNumber() As String
        If m_bConnected Then GetDeviceSerialNumber(m_sSerialNumber)
        GetSerialNumber = m_sSerialNumber
    End Function
    Public Function LastError() As String
        LastError = m_sLastError
    End Function
    Public Function IsConnected() As Boolean
        IsConnected = m_bConnected
    End Function
    ''' <summary>
    ''' False until a serial with a recognised prefix has been read.
    ''' </summary>
    Public Function IsTextSupported() As Boolean
        IsTextSupported = m_bBC2
    End Function
    Public Function IsImageDisplaySupported() As Boolean
        IsImageDisplaySupported = m_bBC2
    End Function
    ''' <summary>
    ''' Every public device call runs this first. It creates the host if needed and opens the port
    ''' once, but reads the version and serial from the device on every call.
    ''' </summary>
    Private Function DoInit() As Integer
        On Error GoTo ERR_HANDLER
        Dim lRet As Integer
        If m_lCommPort = -1 Then
            m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): COMM Port not specified."
            DoInit = 1
            Exit Function
        End If
        If m_oBlueCheck Is Nothing Then
            m_oBlueCheck = New SerialDeviceAxHost
        End If
        If Not m_bInited Then
            'open the serial port
            If m_lCommPort2 = -1 Then
                ' The port name is "COM" plus the number, so port 3 opens "COM3".
                m_oBlueCheck.OpenPort("COM" & m_lCommPort)
                ' The host reports failure through ErrorCode rather than by raising an error, so
                ' each host call here is followed by this check.
                lRet = m_oBlueCheck.ErrorCode()
                If lRet <> 0 Then
                    m_sLastError = "Error opening bluetooth port (" & lRet.ToString & ")."
                    DoInit = 1
                    Exit Function
                End If
            Else
                m_oBlueCheck.OpenPort2("COM" & m_lCommPort, "COM" & m_lCommPort2)
                lRet = m_oBlueCheck.ErrorCode()
                If lRet <> 0 Then
                    m_sLastError = "Error opening ports (" & lRet.ToString & ")."
                    DoInit = 1
                    Exit Function
                End If
            End If
            ' Set only after a successful open, so a failed open is tried again on the next call.
            m_bInited = True
        End If
        m_oBlueCheck.RequestBlueCheckVersion()
        m_sVersion = m_oBlueCheck.BlueCheckVersion
        ' Its return value is not checked. If only the serial read fails, DoInit still returns 0
        ' and m_sLastError holds the serial error.
        GetDeviceSerialNumber(m_sSerialNumber)
        DoInit = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DoInit = 1
    End Function
    ''' <summary>
    ''' Each caller in this class passes m_sSerialNumber itself, so the prefix tests below, which
    ''' read the field, see the value just trimmed.
    ''' </summary>
    Private Function GetDeviceSerialNumber(ByRef sSerialNumber As String) As Integer
        On Error GoTo ERR_HANDLER
        Dim lRet As Integer = 0
        sSerialNumber = String.Empty
        sSerialNumber = m_oBlueCheck.BlueCheckSerialNo()
        lRet = m_oBlueCheck.ErrorCode()
        If lRet <> 0 Then
            sSerialNumber = String.Empty
            m_sLastError = "Error retrieving BC serial number (" & lRet.ToString & ")."
            GetDeviceSerialNumber = 1
            Exit Function
        End If
        sSerialNumber = Trim(sSerialNumber)
        m_bBC2 = False
        ' A case-insensitive prefix test: a serial beginning "bcii" or "BC2u" sets the flag, and
        ' any other serial leaves it False.
        If UCase(Mid$(m_sSerialNumber, 1, Len("BCII"))) = "BCII" Then m_bBC2 = True
        If UCase(Mid$(m_sSerialNumber, 1, Len("BC2u"))) = "BC2U" Then m_bBC2 = True
        GetDeviceSerialNumber = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        GetDeviceSerialNumber = 1
    End Function
    ''' <summary>
    ''' Only records the selection, resets the counters and marks the configuration as pending; the
    ''' Tick handler sends it to the device later. DoInit must succeed, so the port has to open
    ''' here.
    ''' </summary>
    Public Function ConfigureToCapturePrints(ByVal lRT As Long, ByVal lRI As Long, ByVal lRM As Long, ByVal lRR As Long, ByVal lRL As Long, ByVal lLT As Long, ByVal lLI As Long, ByVal lLM As Long, ByVal lLR As Long, ByVal lLL As Long, ByVal iImageType As BCImageType) As Integer
        On Error GoTo ERR_HANDLER
        Dim lRet As Integer = DoInit()
        If lRet <> 0 Then
            ConfigureToCapturePrints = 1
            Exit Function
        End If
        m_lRT = lRT
        m_lRI = lRI
        m_lRM = lRM
        m_lRR = lRR
        m_lRL = lRL
        m_lLT = lLT
        m_lLI = lLI
        m_lLM = lLM
        m_lLR = lLR
        m_lLL = lLL
        ' Index 0 is a fixed "0" and indices 1 to 10 run RT to LL. The index is also cast directly
        ' to MUGLiveScan.Fingers in m_oBlueCheck_CapturedImage, so the order here must match that
        ' enum.
        ReDim m_sPrintsArray(10)
        m_sPrintsArray(0) = CStr(0)
        m_sPrintsArray(1) = CStr(m_lRT)
        m_sPrintsArray(2) = CStr(m_lRI)
        m_sPrintsArray(3) = CStr(m_lRM)
        m_sPrintsArray(4) = CStr(m_lRR)
        m_sPrintsArray(5) = CStr(m_lRL)
        m_sPrintsArray(6) = CStr(m_lLT)
        m_sPrintsArray(7) = CStr(m_lLI)
        m_sPrintsArray(8) = CStr(m_lLM)
        m_sPrintsArray(9) = CStr(m_lLR)
        m_sPrintsArray(10) = CStr(m_lLL)
        ' For example, RT=1 and RI=1 with the rest 0 gives 2, so the session completes after two
        ' captured or missing events.
        m_lNumPrintsToTake = m_lRT + m_lRI + m_lRM + m_lRR + m_lRL + m_lLT + m_lLI + m_lLM + m_lLR + m_lLL
        m_iImageType = iImageType
        m_lNumPrintsTaken = 0
        m_lNumPrintsMissing = 0
        ' Clears a cancel left over from an earlier session.
        m_bCancelled = False
        m_iNextStateToDo = NextStateToDo.State_ConfigCapture
        ConfigureToCapturePrints = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        ConfigureToCapturePrints = 1
    End Function
    ''' <summary>
    ''' Call this after ConfigureToCapturePrints. Polling goes on every 100 ms until the device is
    ''' connected. If nothing is pending, the first tick after connection only stops the timer.
    ''' </summary>
    Public Sub WaitForConnectToStart()
        TimerWaitForConnect.Interval = 100
        TimerWaitForConnect.Enabled = True
    End Sub
    ''' <summary>
    ''' The repeat and LED flags go to the host as 0 or 1. The colour comes from iWhichLED, and the
    ''' LED_ names and BCLED_ names share the same three values.
    ''' </summary>
    Public Function DisplayText(ByVal sText As String, ByVal lDuration As Long, ByVal lNumBeeps As Long, Optional ByVal bRepeat As Boolean = False, Optional ByVal bDoLED As Boolean = False, Optional ByVal iWhichLED As BCLED = BCLED.LED_GREEN) As Integer
        On Error GoTo ERR_HANDLER
        DisplayText = 0
        Dim iBeep As Integer = 0
        Dim iLED As Integer = 0
        Dim lRet As Integer = 0
        Dim lColor As Integer
        lRet = DoInit()
        If lRet <> 0 Then
            DisplayText = 1
            Exit Function
        End If
        If bRepeat Then iBeep = 1
        If bDoLED Then iLED = 1
        ' Any value other than the three colours leaves lColor at 0.
        Select Case iWhichLED
            Case BCLED.LED_GREEN : lColor = m_oBlueCheck.LED_COLOR_GREEN
            Case BCLED.LED_RED : lColor = m_oBlueCheck.LED_COLOR_RED
            Case BCLED.LED_YELLOW : lColor = m_oBlueCheck.LED_COLOR_YELLOW
        End Select
        m_oBlueCheck.LCDDisplayX(sText, lDuration, lNumBeeps, iBeep, iLED, lColor)
        lRet = m_oBlueCheck.ErrorCode()
        If lRet <> 0 Then
            m_sLastError = "Error displaying text (" & lRet.ToString & ")."
            DisplayText = 1
            Exit Function
        End If
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DisplayText = 1
    End Function
    ''' <summary>
    ''' The abort delegate that GetThumbnailImage requires. Returning False never cancels the
    ''' thumbnail.
    ''' </summary>
    Private Function ThumbnailCallback() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Checks that the file exists and reads all of its bytes, then hands the bytes to
    ''' ReadAndMakeImageBufForDisplay for scaling and JPEG encoding.
    ''' </summary>
    Private Function ReadAndMakeImageForDisplay(ByVal sFileName As String, ByVal iMaxImageWidth As Integer, ByVal iMaxImageHeight As Integer, ByRef oImageBuffer() As Byte, ByRef lImageLength As Long) As Integer
        On Error GoTo ERR_HANDLER
        If Not IO.File.Exists(sFileName) Then
            m_sLastError = "DisplayImage Error: File does not exist - " & sFileName
            ReadAndMakeImageForDisplay = 1
            Exit Function
        End If
        Dim oSourceImageBuffer() As Byte
        Dim lRet As Integer
        lRet = ReadFile(sFileName, oSourceImageBuffer)
        If lRet <> 0 Then
            ReadAndMakeImageForDisplay = 1
            Exit Function
        End If
        lRet = ReadAndMakeImageBufForDisplay(oSourceImageBuffer, iMaxImageWidth, iMaxImageHeight, oImageBuffer, lImageLength)
        If lRet <> 0 Then
            ReadAndMakeImageForDisplay = 1
            Exit Function
        End If
        ReadAndMakeImageForDisplay = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        ReadAndMakeImageForDisplay = 1
    End Function
    ''' <summary>
    ''' Decodes the bytes with GDI+, scales the image to fit the box while keeping its aspect ratio,
    ''' and centres it on a bitmap of exactly iMaxImageWidth by iMaxImageHeight. It then saves that
    ''' bitmap as a JPEG through a temporary file and returns the JPEG bytes and their length.
    ''' </summary>
    Private Function ReadAndMakeImageBufForDisplay(ByVal oSourceImageBuffer() As Byte, ByVal iMaxImageWidth As Integer, ByVal iMaxImageHeight As Integer, ByRef oImageBuffer() As Byte, ByRef lImageLength As Long) As Integer
        On Error GoTo ERR_HANDLER
        Dim oThumbImage As Image
        Dim oBmSourceImage As Image
        Dim iWidthScalar As Double = 0
        Dim iHeightScalar As Double = 0
        Dim iScalar As Double = 0
        Dim lRet As Integer
        Dim oThumbnailCallback As Image.GetThumbnailImageAbort
        oThumbnailCallback = New System.Drawing.Image.GetThumbnailImageAbort(AddressOf Me.ThumbnailCallback)
        Dim sTempFile As String = "bcthumbtemp.jpg"
        Dim oGraphics As Graphics
        'get the image ready for sending to the BC
        Dim oTargetBitmap As Bitmap
        Dim iDataLen As Integer
        ' The length comes from the array bounds, so the whole array is decoded.
        iDataLen = (UBound(oSourceImageBuffer) - LBound(oSourceImageBuffer)) + 1
        Dim oMemStream As New System.IO.MemoryStream
        oMemStream.Write(oSourceImageBuffer, 0, iDataLen)
        oBmSourceImage = System.Drawing.Image.FromStream(oMemStream)
        ' The smaller of the two ratios is used so the result fits both sides. For a 400x200
        ' source in 124x140, the ratios are 0.31 and 0.7; 0.31 is chosen, which gives a 124x62
        ' thumbnail.
        iWidthScalar = (CDbl(iMaxImageWidth) / CDbl(oBmSourceImage.Width))
        iHeightScalar = (CDbl(iMaxImageHeight) / CDbl(oBmSourceImage.Height))
        If (iWidthScalar < iHeightScalar) Then iScalar = iWidthScalar Else iScalar = iHeightScalar
        oThumbImage = oBmSourceImage.GetThumbnailImage(oBmSourceImage.Width * iScalar, oBmSourceImage.Height * iScalar, oThumbnailCallback, Nothing)
        ' The target is always the full box, so the device gets the same size whatever the source.
        oTargetBitmap = New Bitmap(iMaxImageWidth, iMaxImageHeight)
        oGraphics = Graphics.FromImage(oTargetBitmap)
        oGraphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        ' Integer division centres the thumbnail; the 124x62 example is drawn at x 0, y 39.
        oGraphics.DrawImage(oThumbImage, (iMaxImageWidth - oThumbImage.Width) \ 2, (iMaxImageHeight - oThumbImage.Height) \ 2, oThumbImage.Width, oThumbImage.Height)
        ' The temporary file has a fixed relative name in the current directory. It is deleted
        ' before the save and again after it is read back.
        If System.IO.File.Exists(sTempFile) Then IO.File.Delete(sTempFile)
        oTargetBitmap.Save(sTempFile, System.Drawing.Imaging.ImageFormat.Jpeg)
        oGraphics.Dispose()
        oTargetBitmap.Dispose()
        oThumbImage.Dispose()
        oBmSourceImage.Dispose()
        lRet = ReadFile(sTempFile, oImageBuffer)
        If lRet <> 0 Then
            ReadAndMakeImageBufForDisplay = 1
            Exit Function
        End If
        ' Counted from the bounds of the array ReadFile filled.
        lImageLength = (UBound(oImageBuffer) - LBound(oImageBuffer)) + 1
        If System.IO.File.Exists(sTempFile) Then IO.File.Delete(sTempFile)
        ReadAndMakeImageBufForDisplay = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        ReadAndMakeImageBufForDisplay = 1
    End Function
    ''' <summary>
    ''' Uses the image-only 124x140 area.
    ''' </summary>
    Public Function DisplayImage(ByVal sFileName As String, ByVal iInterval As Integer) As Integer
        On Error GoTo ERR_HANDLER
        Dim iRet As Integer = 0
        ' The image-only area is 124x140; with text it is 124x120 (see DisplayImageAndText).
        iRet = ReadAndMakeImageForDisplay(sFileName, 124, 140, m_oImageBuffer, m_lImageLength)
        If iRet <> 0 Then
            DisplayImage = 1
            Exit Function
        End If
        iRet = DisplayImageLl(m_oImageBuffer, m_lImageLength, iInterval)
        If iRet <> 0 Then
            DisplayImage = 1
            Exit Function
        End If
        DisplayImage = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DisplayImage = 1
    End Function
    ''' <summary>
    ''' Takes encoded image bytes in any format GDI+ can decode and encodes them again as JPEG.
    ''' lImageLength is not read here; the length comes from the array bounds.
    ''' </summary>
    Public Function DisplayImage(ByRef oImageBuffer() As Byte, ByVal lImageLength As Long, ByVal iInterval As Integer) As Integer
        On Error GoTo ERR_HANDLER
        Dim iRet As Integer = 0
        iRet = ReadAndMakeImageBufForDisplay(oImageBuffer, 124, 140, m_oImageBuffer, m_lImageLength)
        If iRet <> 0 Then
            DisplayImage = 1
            Exit Function
        End If
        iRet = DisplayImageLl(m_oImageBuffer, m_lImageLength, iInterval)
        If iRet <> 0 Then
            DisplayImage = 1
            Exit Function
        End If
        DisplayImage = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DisplayImage = 1
    End Function
    ''' <summary>
    ''' Sends the JPEG through the host, passing its first byte and the byte count, then waits
    ''' SENDIMAGESLEEP before reading ErrorCode.
    ''' </summary>
    Private Function DisplayImageLl(ByRef oImageBuffer() As Byte, ByVal lImageLength As Long, ByVal iInterval As Integer) As Integer
        On Error GoTo ERR_HANDLER
        Dim lRet As Integer = 0
        lRet = DoInit()
        If lRet <> 0 Then
            DisplayImageLl = 1
            Exit Function
        End If
        m_oBlueCheck.RequestSendJpg(iInterval, oImageBuffer(0), lImageLength)
        Thread.Sleep(SENDIMAGESLEEP)
        lRet = m_oBlueCheck.ErrorCode()
        If lRet <> 0 Then
            m_sLastError = "Error displaying image (" & lRet.ToString & ")."
            DisplayImageLl = 1
            Exit Function
        End If
        DisplayImageLl = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DisplayImageLl = 1
    End Function
    ''' <summary>
    ''' Uses the 124x120 area, which leaves room for the text.
    ''' </summary>
    Public Function DisplayImageAndText(ByVal sFileName As String, ByVal sText As String, ByVal iInterval As Integer) As Integer
        On Error GoTo ERR_HANDLER
        Dim iRet As Integer = 0
        iRet = ReadAndMakeImageForDisplay(sFileName, 124, 120, m_oImageBuffer, m_lImageLength)
        If iRet <> 0 Then
            DisplayImageAndText = 1
            Exit Function
        End If
        iRet = DisplayImageAndTextLl(m_oImageBuffer, m_lImageLength, sText, iInterval)
        If iRet <> 0 Then
            DisplayImageAndText = 1
            Exit Function
        End If
        DisplayImageAndText = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DisplayImageAndText = 1
    End Function
    ''' <summary>
    ''' The same as the file overload, but starts from encoded bytes; lImageLength is again not
    ''' read.
    ''' </summary>
    Public Function DisplayImageAndText(ByRef oImageBuffer() As Byte, ByVal lImageLength As Long, ByVal sText As String, ByVal iInterval As Integer) As Integer
        On Error GoTo ERR_HANDLER
        Dim iRet As Integer = 0
        iRet = ReadAndMakeImageBufForDisplay(oImageBuffer, 124, 120, m_oImageBuffer, m_lImageLength)
        If iRet <> 0 Then
            DisplayImageAndText = 1
            Exit Function
        End If
        iRet = DisplayImageAndTextLl(m_oImageBuffer, m_lImageLength, sText, iInterval)
        If iRet <> 0 Then
            DisplayImageAndText = 1
            Exit Function
        End If
        DisplayImageAndText = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DisplayImageAndText = 1
    End Function
    ''' <summary>
    ''' Sends text and JPEG together in one host call. The error checking and the pause are the same
    ''' as in DisplayImageLl.
    ''' </summary>
    Private Function DisplayImageAndTextLl(ByRef oImageBuffer() As Byte, ByVal lImageLength As Long, ByVal sText As String, ByVal iInterval As Integer) As Integer
        On Error GoTo ERR_HANDLER
        Dim iRet As Integer = 0
        iRet = DoInit()
        If iRet <> 0 Then
            DisplayImageAndTextLl = 1
            Exit Function
        End If
        m_oBlueCheck.RequestSendTextAndJpg(iInterval, sText, oImageBuffer(0), lImageLength)
        Thread.Sleep(SENDIMAGESLEEP)
        iRet = m_oBlueCheck.ErrorCode()
        If iRet <> 0 Then
            m_sLastError = "Error displaying image/text (" & iRet.ToString & ")."
            DisplayImageAndTextLl = 1
            Exit Function
        End If
        DisplayImageAndTextLl = 0
        Exit Function
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        DisplayImageAndTextLl = 1
    End Function
    ''' <summary>
    ''' A cancel started on this side. The device is reset to idle only when connected, but
    ''' PrintsCancelled is raised either way.
    ''' </summary>
    Public Sub CancelPrints()
        m_bCancelled = True
        m_lNumPrintsTaken = 0
        m_lNumPrintsMissing = 0
        If m_bConnected Then m_oBlueCheck.ResetDeviceToIdle()
        RaiseEvent PrintsCancelled()
    End Sub
    ''' <summary>
    ''' A cancel started on the device. It clears the same state as CancelPrints but sends nothing
    ''' back.
    ''' </summary>
    Private Sub m_oBlueCheck_CanceledCapture() Handles m_oBlueCheck.CanceledCapture
        m_bCancelled = True
        m_lNumPrintsTaken = 0
        m_lNumPrintsMissing = 0
        RaiseEvent PrintsCancelled()
    End Sub
    ''' <summary>
    ''' The Tick handler polls this flag before it sends the configuration.
    ''' </summary>
    Private Sub m_oBlueCheck_Connected() Handles m_oBlueCheck.Connected
        m_bConnected = True
        RaiseEvent ConnectEvent(m_bConnected)
    End Sub
    ''' <summary>
    ''' m_iNextStateToDo is left unchanged, so a configuration not yet sent is still pending after
    ''' WaitForConnectToStart is called again.
    ''' </summary>
    Private Sub m_oBlueCheck_Disconnected() Handles m_oBlueCheck.Disconnected
        m_lNumPrintsTaken = 0
        m_lNumPrintsMissing = 0
        m_bCancelled = True
        m_bConnected = False
        RaiseEvent ConnectEvent(m_bConnected)
    End Sub
    ''' <summary>
    ''' nCapturedNum is not used. Each event counts as one finger slot, which also moves the finger
    ''' mapping in CapturedImage on by one.
    ''' </summary>
    Private Sub m_oBlueCheck_MarkedFingerMissing(ByVal nCapturedNum As Integer) Handles m_oBlueCheck.MarkedFingerMissing
        m_lNumPrintsMissing = m_lNumPrintsMissing + 1
        IsComplete()
    End Sub
    ''' <summary>
    ''' Captures arrive in order. The Nth event (N = taken + missing so far, counting from 0)
    ''' belongs to the Nth selected finger in RT..LL order. With RT and LI selected and one image
    ''' already taken, the loop skips RT and picks LI.
    ''' </summary>
    Private Sub m_oBlueCheck_CapturedImage(ByVal iType As Short, ByVal sFileName As String, ByVal iCapturedNum As Integer) Handles m_oBlueCheck.CapturedImage
        On Error GoTo ERR_HANDLER
        ' Stays 0 if no selected finger matches, for example when an event arrives after the
        ' configured count.
        Dim iWhichOne As MUGLiveScan.Fingers = 0
        Dim iNthToFind As Integer = 0
        For iWhichPrint As Integer = MUGLiveScan.Fingers.RFThumb To MUGLiveScan.Fingers.LFPinky
            ' Only an entry of exactly "1" counts as selected, while the total in
            ' ConfigureToCapturePrints sums the raw values, so each finger argument is expected to
            ' be 0 or 1.
            If m_sPrintsArray(iWhichPrint) = "1" Then
                If iNthToFind = m_lNumPrintsTaken + m_lNumPrintsMissing Then
                    iWhichOne = CType(iWhichPrint, MUGLiveScan.Fingers)
                    Exit For
                Else
                    iNthToFind = iNthToFind + 1
                End If
            End If
        Next
        ' The device's temporary file is moved to this finger's file name, replacing any earlier
        ' file there.
        Dim sSourceImageFileName As String = m_oMUGLSUICommon.GetPrintFileName(iWhichOne)
        If IO.File.Exists(sSourceImageFileName) Then IO.File.Delete(sSourceImageFileName)
        IO.File.Move(sFileName, sSourceImageFileName)
        'we get a temp wsq file, too, go ahead and delete that, in case of collision
        Dim sTempWsqFile = Replace(sFileName, ".bmp", ".wsq", 1, -1, CompareMethod.Text)
        ' A case-insensitive replace, so "print.bmp" becomes "print.WSQ"; the companion file is
        ' moved only if the device wrote one.
        Dim sWsqFile = Replace(sSourceImageFileName, ".bmp", ".WSQ", 1, -1, CompareMethod.Text)
        If IO.File.Exists(sTempWsqFile) Then
            If IO.File.Exists(sWsqFile) Then IO.File.Delete(sWsqFile)
            IO.File.Move(sTempWsqFile, sWsqFile)
        End If
        ' Counted only after the moves succeed. If a file step fails, the handler raises
        ' PrintsError without counting, and completion then needs one more event.
        m_lNumPrintsTaken = m_lNumPrintsTaken + 1
        IsComplete()
        Exit Sub
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        RaiseEvent PrintsError(m_sLastError)
    End Sub
    ''' <summary>
    ''' Takes a copy of both counters before clearing them, so PrintsComplete reports the finished
    ''' session's totals while the next session starts from zero. The test is exact equality and
    ''' runs only after a counter has gone up, so a total of 0 never completes.
    ''' </summary>
    Private Sub IsComplete()
        Dim lTaken As Long
        Dim lMissing As Long
        lTaken = m_lNumPrintsTaken
        lMissing = m_lNumPrintsMissing
        If lTaken + lMissing = m_lNumPrintsToTake Then
            m_lNumPrintsTaken = 0
            m_lNumPrintsMissing = 0
            RaiseEvent PrintsComplete(lTaken, lMissing)
        End If
    End Sub
    ''' <summary>
    ''' Runs the pending step once the device is connected. While it is not connected, the handler
    ''' switches the timer back on and tries again in 100 ms, with no limit.
    ''' </summary>
    Private Sub TimerWaitForConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWaitForConnect.Tick
        On Error GoTo ERR_HANDLER
        Dim lRet As Integer
        ' Switched off first; each path that needs another try switches it back on before leaving.
        TimerWaitForConnect.Enabled = False
        If m_bConnected Then
            Select Case m_iNextStateToDo
                Case NextStateToDo.State_NOP
                    Exit Sub
                Case NextStateToDo.State_StartCapture
                    GoTo CONTINUE_HERE
                Case NextStateToDo.State_ConfigCapture
                    Select Case m_iImageType
                        Case BCImageType.ImageType_BMP
                            ' The first argument is always 0. The second is the joined selection
                            ' string, such as "01100000000".
                            m_oBlueCheck.UpdateCaptureConfigAndImageType(0, String.Concat(m_sPrintsArray), m_oBlueCheck.IMAGE_TYPE_BMP)
                            lRet = m_oBlueCheck.ErrorCode
                            ' A retry happens only if the call failed and the connection has since
                            ' dropped. A failure while still connected falls through and carries
                            ' on with the steps below.
                            If lRet <> 0 And m_bConnected = False Then
                                TimerWaitForConnect.Enabled = True
                                Exit Sub
                            End If
                        Case BCImageType.ImageType_WSQ
                            m_oBlueCheck.UpdateCaptureConfigAndImageType(0, String.Concat(m_sPrintsArray), m_oBlueCheck.IMAGE_TYPE_WSQ)
                            lRet = m_oBlueCheck.ErrorCode
                            If lRet <> 0 And m_bConnected = False Then
                                TimerWaitForConnect.Enabled = True
                                Exit Sub
                            End If
                        Case Else
                            m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): Unknown image type to start capture."
                            RaiseEvent PrintsError(m_sLastError)
                            Exit Sub
                    End Select
                    ' Shown only on devices whose serial set m_bBC2, and only when live capture is
                    ' not about to start.
                    If m_bBC2 And Not m_bAutoLive Then m_oBlueCheck.LCDDisplay("Config Updated", 1000, 1)
                    If m_bAutoLive Then
                        ' If live capture fails, the state stays ConfigCapture, so the next tick
                        ' sends the configuration again before trying once more.
                        m_oBlueCheck.DoLiveCaptureProcess()
                        lRet = m_oBlueCheck.ErrorCode
                        If lRet <> 0 Then
                            TimerWaitForConnect.Enabled = True
                            Exit Sub
                        End If
                    End If
                    ' Cleared only after every step has gone through, which lets later ticks, and
                    ' another WaitForConnectToStart, finish without doing anything.
                    m_iNextStateToDo = NextStateToDo.State_NOP
                    GoTo CONTINUE_HERE
            End Select
            Exit Sub
        Else
            TimerWaitForConnect.Enabled = True
        End If
CONTINUE_HERE:
        Exit Sub
ERR_HANDLER:
        m_sLastError = "Error (" & System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name & "): " & Err.Number & " - " & Err.Description
        RaiseEvent PrintsError(m_sLastError)
    End Sub
    ''' <summary>
    ''' Reads the whole file into a zero-based array. An empty file gives a one-element array
    ''' holding 0, so callers that count by the bounds get a length of 1.
    ''' </summary>
    Private Function ReadFile(ByRef FileName As String, ByRef FileData() As Byte) As Integer
        On Error GoTo ERR_HANDLER
        Dim fileHandle As IO.FileStream
        fileHandle = IO.File.Open(FileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        If fileHandle.Length <= 0 Then
            ReDim FileData(0 To fileHandle.Length)
        Else
            ReDim FileData(0 To (fileHandle.Length - 1))
        End If
        fileHandle.Read(FileData, 0, fileHandle.Length)
        fileHandle.Close()
        Return 0
ERR_HANDLER:
        m_sLastError = "Unable to read '" & FileName & "' ERROR: " & Err.Description
        Return 1
    End Function
End Class
