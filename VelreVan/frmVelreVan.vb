' Runs a tray form that drives a Bluetooth fingerprint device: it tells the device which fingers
' to capture and, when a capture completes, copies the prints into a local queue folder with a
' request marker. TimerProcess retries Init until it succeeds, then calls Process on each tick.
' Process notifies the server, polls the oldest pending search, pushes any result to the device
' and drains the queue. Whether an FPS URL is set picks one of two paths: BMP and .REQ files
' uploaded through the file service with .TXT replies, or WSQ prints sent to the FPS web service.
' The m_bSend* flags carry results to DoDeviceMessages.
Imports System.Threading

Public Class frmVelreVan

    Private m_ScreenLog As New ScreenLog.clsScreenLog
    ''' <summary>
    ''' Holds the text of the most recent failure; the functions here return 1 and leave the reason
    ''' here for the caller to post to lblStatus.
    ''' </summary>
    Private m_LastError As String
    ''' <summary>
    ''' Set only after Init succeeds; until then each TimerProcess tick retries Init instead of
    ''' processing.
    ''' </summary>
    Private m_Inited As Boolean = False
    ''' <summary>
    ''' Starts as the working directory at launch; Init appends a trailing separator, which every
    ''' later path built as m_Path &amp; name relies on.
    ''' </summary>
    Private m_Path As String = Environment.CurrentDirectory
    Private m_oMUGLSUICommon As New MUGLSUICommon.clsMUGLSUICommon
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow whichever instance is assigned; when
    ''' InitBlueCheck replaces the object, the handlers move to the new one.
    ''' </summary>
    Private WithEvents m_oMUGBlueCheck As MUGBlueCheck.clsMUGBlueCheck = Nothing
    ''' <summary>
    ''' Pending results for the device, set by CheckForMessages, CheckForMessagesWSQ,
    ''' PrintsCompleteLl and TestModeSimulateHits; DoDeviceMessages sends the highest one (error,
    ''' hit, no hit, ambiguous) and clears all four only when the device accepts it.
    ''' </summary>
    Private m_bSendHitToDevice As Boolean = False
    Private m_bSendNoHitToDevice As Boolean = False
    Private m_bSendAmbiguousToDevice As Boolean = False
    Private m_bSendErrorToDevice As Boolean = False
    ''' <summary>
    ''' Comma separated finger names offered in frmFingers; Init replaces the default only when the
    ''' config value is non-empty.
    ''' </summary>
    Private m_FingersAllowed As String = "Right Index,Right Middle,Left Index,Left Middle"
    ''' <summary>
    ''' Comma separated fingers to capture, split on commas by ConfigPrintCapture and
    ''' PrintsCompleteLl; the first two prints found become the FP1/FP2 previews.
    ''' </summary>
    Private m_FingersSelected As String = "Right Index,Right Middle"
    ''' <summary>
    ''' -1 until Init reads 'BC COMM Port'; any value of 0 or below makes Init look up the port in
    ''' the registry and then ask the user.
    ''' </summary>
    Private m_Port As Integer = -1
    Private m_FIOURL As String
    Private m_SubmitDir As String
    Private m_CfgLocalFile As String = "VelreVan.ini"
    Private m_CfgLocalSrvFile As String = "VelreVanSrv.ini"
    ''' <summary>
    ''' Server path of the shared config; when empty, Init reads every setting from the local ini
    ''' alone.
    ''' </summary>
    Private m_CfgServerFile As String
    ''' <summary>
    ''' While empty, captures are refused and the WSQ queue is held, and TimerProcess prompts for a
    ''' value once the device connects.
    ''' </summary>
    Private m_SerialNumber As String = ""
    ''' <summary>
    ''' Ids of searches sent and awaiting a result; only the entry at index 0 is polled on each
    ''' tick, so results are collected oldest first.
    ''' </summary>
    Private m_MessageList As New clsMessageList
    Private m_MissingAllowed As Boolean = False
    Private m_IconWarn As String
    Private m_IconNormal As String
    ''' <summary>
    ''' 0 before the first Init, 1 after the 'Initing' balloon, 2 after the failure balloon, so each
    ''' balloon shows once however often Init is retried.
    ''' </summary>
    Private m_InitFailureCount As Integer = 0
    ''' <summary>
    ''' 0 while the server is reachable; ServerDisconnected sets it to 1 so its warning and pause
    ''' happen once per outage.
    ''' </summary>
    Private m_ServerConnectFailureCount As Integer = 0
    Private m_TestMode As Boolean = False
    Private m_FP1File As String
    Private m_FP2File As String
    ''' <summary>
    ''' While set, CheckQueue and CheckQueueWSQ send nothing until m_PausedEnd has passed; IsPaused
    ''' clears it.
    ''' </summary>
    Private m_Paused As Boolean = False
    Private m_PausedEnd As DateTime
    Private m_TestModeCount As Integer = 0
    ''' <summary>
    ''' When non-empty, submissions and results go through the FPS web service with WSQ images
    ''' instead of through files on the file service.
    ''' </summary>
    Private m_FPSURL As String = ""
    ''' <summary>
    ''' Thumbnail of the first hit from the web service; m_ImageFound tells DoDeviceMessages whether
    ''' it may send the image with the result text.
    ''' </summary>
    Private m_Image() As Byte
    Private m_ImageFound As Boolean = False
    Private m_CheckedSerialNumber As Boolean = False
    Private m_ExitWhenShowing As Boolean = False
    Private m_StartMinimized As Boolean = True
    ''' <summary>
    ''' Set by a successful logon and included in every send prefix and WSQ submission.
    ''' </summary>
    Private m_SubmitUserName As String = ""
    Private m_LogonSuccess As Boolean = False
    Private m_LogonCount As Integer = 0
    Private m_PromptForUserName As Boolean = False
    Private m_LogonTitle As String = ""
    Private m_AppTitle As String = ""
    ''' <summary>
    ''' Only whether this is above 0 is used, to pick the DisplayText variant in DoDeviceMessages.
    ''' </summary>
    Private m_MaxBeeps As Integer = 0
    Private m_NotifyServerOnConnection As Boolean = False
    ''' <summary>
    ''' m_Notified and m_TimeToNotify throttle NotifyServer to one report per 15 seconds.
    ''' </summary>
    Private m_Notified As Boolean = False
    Private m_TimeToNotify As DateTime

    Public Sub New()
        InitializeComponent()
        ' frmVelreVan_Load has no Handles clause, so it is wired to Load here, after the designer
        ' has created the controls.
        AddHandler Me.Load, AddressOf frmVelreVan_Load
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' The bConnect argument is ignored; UpdateDeviceStatus reads IsConnected itself.
    ''' </summary>
    Private Sub m_oMUGBlueCheck_ConnectEvent(ByVal bConnect As Boolean) Handles m_oMUGBlueCheck.ConnectEvent
        UpdateDeviceStatus()

    End Sub

    Private Sub m_oMUGBlueCheck_PrintMissing() Handles m_oMUGBlueCheck.PrintMissing


    End Sub
    ''' <summary>
    ''' Runs when the device finishes a capture. PrintsCompleteLl queues the images, and a non-zero
    ''' return means m_LastError already holds the reason. In test mode nothing is queued and
    ''' TestModeSimulateHits supplies a fake result instead.
    ''' </summary>
    Private Sub m_oMUGBlueCheck_PrintsComplete(ByVal lNumPrintsTaken As Long, ByVal lNumPrintsMissing As Long) Handles m_oMUGBlueCheck.PrintsComplete
        On Error GoTo ErrorHandler
        If PrintsCompleteLl(lNumPrintsMissing, lNumPrintsMissing) = 0 Then
            If m_TestMode = False Then
                m_ScreenLog.PostMessageToForm("Prints Captured.", lblStatus)
            Else
                m_ScreenLog.PostMessageToForm("Prints captured but NOT forwarded for a search. (TEST MODE)", lblStatus)
                Call TestModeSimulateHits()
            End If
        Else
            m_ScreenLog.PostMessageToForm(m_LastError, lblStatus)
        End If
        Exit Sub
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        m_ScreenLog.PostMessageToForm(m_LastError, lblStatus)

    End Sub

    Private Sub m_oMUGBlueCheck_PrintsError(ByVal sErrorMessage As String) Handles m_oMUGBlueCheck.PrintsError
        m_ScreenLog.PostMessageToForm("Error taking prints: " & sErrorMessage, lblStatus)
        ' Purges the saved print files after a failed capture, as the refusal paths and the normal
        ' path of PrintsCompleteLl also do.
        m_oMUGLSUICommon.PurgeOldPrints()

    End Sub
    ''' <summary>
    ''' Refreshes the tray balloon, status line and status strip from IsConnected. A fresh
    ''' connection resets m_CheckedSerialNumber so that TimerProcess checks the serial number again.
    ''' </summary>
    Private Sub UpdateDeviceStatus()
        On Error GoTo ErrorHandler
        If m_oMUGBlueCheck Is Nothing Then Exit Sub
        If m_oMUGBlueCheck.IsConnected Then
            nIcon.ShowBalloonTip(3000, Me.Text, "Connected to bluetooth device.", ToolTipIcon.Info)
            m_ScreenLog.PostMessageToForm("Connected to bluetooth device ....", lblStatus)
            Me.m_CheckedSerialNumber = False
            Call BlueToothConnected()
        Else
            m_ScreenLog.PostMessageToForm("Attempting to connect to bluetooth device ....", lblStatus)
            Call BlueToothDisconnected()
        End If
        Exit Sub
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        m_ScreenLog.PostMessageToForm(m_LastError, lblStatus)

    End Sub
    ''' <summary>
    ''' Copies the just-captured prints into the queue folder and drops a request marker; returns 0,
    ''' or 1 with m_LastError set. It refuses and sends ERROR to the device when prints were skipped
    ''' without permission, no serial number is known, or a required logon has not happened. Each
    ''' refusal and the normal path purge the device's saved prints.
    ''' </summary>
    Private Function PrintsCompleteLl(ByVal lNumPrintsTaken As Long, ByVal lNumPrintsMissing As Long) As Integer
        Dim bPrintFound As Boolean
        Dim bError As Boolean
        Dim sFName As String
        Dim iPrint As MUGLiveScan.Fingers
        Dim iPrintCount As Integer = 0
        Dim aFingersSelected() As String
        Dim iIndex As Integer
        Dim iRC As Integer
        Dim aFP() As Byte
        ' Records the stage reached, so the error handler can say where an exception happened.
        Dim sStep As String = "start"

        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        ' Blanks both preview boxes; ShowLastFP refills them as prints are found below.
        Call ClearLastFP()
        ' A capture in which the device reports any missing print is rejected outright unless
        ' m_MissingAllowed is set.
        If lNumPrintsMissing > 0 And m_MissingAllowed = False Then
            Call m_oMUGLSUICommon.PurgeOldPrints()
            ' DoDeviceMessages is called at once so the ERROR reaches the device without waiting
            ' for the next timer tick.
            m_bSendErrorToDevice = True
            Call DoDeviceMessages()
            m_LastError = "Error taking prints: the Missing button is unallowed on the device."
            Return RETURN_ERROR
        End If

        ' The serial number is part of every queued file name and of each WSQ submission, so a
        ' capture without one is refused.
        If m_SerialNumber.Length <= 0 Then
            Call m_oMUGLSUICommon.PurgeOldPrints()
            m_bSendErrorToDevice = True
            Call DoDeviceMessages()
            m_LastError = "Serial Number is not defined."
            Return RETURN_ERROR
        End If

        If m_PromptForUserName = True And m_LogonSuccess = False Then
            Call m_oMUGLSUICommon.PurgeOldPrints()
            m_bSendErrorToDevice = True
            Call DoDeviceMessages()
            m_LastError = "Please logon on."
            Return RETURN_ERROR
        End If

        bError = False
        ' Taken once so every file of this capture shares one prefix; that prefix pairs prints,
        ' request marker and, in the file-service path, the response file.
        Dim sSendPrefix As String = GetSendPrefix()

        ' Example: 'Right Index,Right Middle' splits into two entries, indices 0 and 1, which give
        ' sStep values getprint1 and getprint2.
        aFingersSelected = Split(m_FingersSelected, ",")
        For iIndex = LBound(aFingersSelected) To UBound(aFingersSelected)
            iPrint = m_oMUGLSUICommon.GetPrintNumber(aFingersSelected(iIndex))
            sStep = "getprint" & (iIndex + 1)

            'Get the print
            ReDim aFP(0)
            ' ReDim gives a fresh one-byte buffer for each finger; GetPrintFromFile fills it and
            ' reports whether a non-empty print file exists.
            iRC = GetPrintFromFile(iPrint, aFP, bPrintFound)
            If iRC <> 0 Then
                bError = True
            ElseIf bPrintFound = False Then
                If Not m_MissingAllowed Then
                    m_LastError = "Could not find print file for Print (" & (iIndex + 1) & " - " & m_Path & m_oMUGLSUICommon.GetPrintFileName(iPrint) & ")."
                    bError = True
                End If

            Else
                ' The first two prints found are written as FP1.BMP and FP2.BMP for the preview
                ' boxes; a third or later print is still queued but not previewed.
                If iPrintCount = 0 Then
                    m_FP1File = m_Path & "FP1.BMP"
                    iRC = WriteFile(m_FP1File, aFP)
                    iPrintCount = 1
                ElseIf iPrintCount = 1 Then
                    iPrintCount = 2
                    m_FP2File = m_Path & "FP2.BMP"
                    iRC = WriteFile(m_FP2File, aFP)
                End If

                Call ShowLastFP()

                If m_TestMode = False Then
                    ' The queue name is the prefix, a dot and the print's own file name;
                    ' CheckQueue uploads it to the submit directory under the same name.
                    sFName = m_Path & "queue\" & sSendPrefix & "." & m_oMUGLSUICommon.GetPrintFileName(iPrint)
                    iRC = WriteFile(sFName, aFP)
                    If iRC <> 0 Then bError = True

                    ' With the web service configured, the device's WSQ copy of the same finger is
                    ' queued beside the bitmap; CheckQueueWSQ submits these.
                    If m_FPSURL.Length > 0 Then
                        Dim aWSQ() As Byte
                        iRC = GetWSQFromFile(iPrint, aWSQ, bPrintFound)
                        If iRC <> 0 Then
                            bError = True
                        Else
                            ' CompareMethod.Text matches .bmp in any case, so a name ending in
                            ' .BMP also becomes .WSQ.
                            Dim sWSQFName As String = Replace(sFName, ".bmp", ".WSQ", 1, , CompareMethod.Text)
                            iRC = WriteFile(sWSQFName, aWSQ)
                            If iRC <> 0 Then bError = True
                        End If
                    End If


                End If

            End If
            sStep = "send to server"
        Next iIndex

        sStep = "purgeold"

        ' Purged after the loop, so prints are cleared from the device's folder even when one
        ' finger failed.
        Call m_oMUGLSUICommon.PurgeOldPrints()

        ' An error leaves no request marker; any prints already copied to the queue for this
        ' capture stay there.
        If bError = True Then Return RETURN_ERROR

        sStep = "request server to search"
        If m_TestMode = False Then
            ' aFP is reset to a single zero byte, so the marker file is one byte long and only its
            ' name carries the request: .RQW is picked up by CheckQueueWSQ, .REQ by CheckQueue.
            ReDim aFP(0)
            If m_FPSURL.Length > 0 Then
                iRC = WriteFile(m_Path & "queue\" & sSendPrefix & ".RQW", aFP)
            Else
                iRC = WriteFile(m_Path & "queue\" & sSendPrefix & ".REQ", aFP)
            End If
            If iRC <> 0 Then Return RETURN_ERROR
        End If
        sStep = "complete"

        Return 0

        Exit Function
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & ") - " & sStep & ": " & CStr(Err.Number) & " - " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Called only after the device accepts a message, so a failed send keeps its flag for the next
    ''' attempt.
    ''' </summary>
    Private Sub ResetSendToDeviceFlags()
        Me.m_bSendAmbiguousToDevice = False
        Me.m_bSendHitToDevice = False
        Me.m_bSendNoHitToDevice = False
        Me.m_bSendErrorToDevice = False

    End Sub
    ''' <summary>
    ''' Sends the highest pending result to the device and reschedules TimerDeviceMessage. The
    ''' priority is error, hit, no hit, then ambiguous; one result is sent per call, and on success
    ''' all four flags are cleared together. A device without text support gets the same words
    ''' prefixed with 'Response'.
    ''' </summary>
    Private Function DoDeviceMessages() As Integer
        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler
        Dim iRC As Integer
        ' Milliseconds: 30000 when a result is pending and 1000 when none is; the value is both
        ' the device timeout and the basis of the next timer interval.
        Dim lTimeout As Long = 30000

        'CHECK FOR MESSAGE AND SEND
        Dim bSend As Boolean = False
        ' Stopped while working so the timer cannot fire in the middle of a send; it is enabled
        ' again at the end with the interval chosen below.
        Me.TimerDeviceMessage.Enabled = False

        Dim sSendText As String = ""
        Dim lNumSeconds As Long
        Dim iLEDState As MUGBlueCheck.clsMUGBlueCheck.BCLED
        If m_bSendErrorToDevice Then
            bSend = True
            sSendText = "ERROR"
            ' lNumSeconds and iLEDState go only to DisplayText: error uses 15, hit 10, no hit 3
            ' and ambiguous 5.
            lNumSeconds = 15
            iLEDState = MUGBlueCheck.clsMUGBlueCheck.BCLED.BCLED_OFF_ON_OFF
        ElseIf m_bSendHitToDevice Then
            bSend = True

            If Me.m_oMUGBlueCheck.IsTextSupported Then
                sSendText = "HIT"
            Else
                sSendText = "ResponseHIT"
            End If
            lNumSeconds = 10
            iLEDState = MUGBlueCheck.clsMUGBlueCheck.BCLED.BCLED_OFF_ON_OFF
        ElseIf m_bSendNoHitToDevice Then
            bSend = True
            If Me.m_oMUGBlueCheck.IsTextSupported Then
                sSendText = "NO HIT"
            Else
                sSendText = "ResponseNO HIT"
            End If
            lNumSeconds = 3
            iLEDState = MUGBlueCheck.clsMUGBlueCheck.BCLED.BCLED_OFF_FLASHING_OFF
        ElseIf m_bSendAmbiguousToDevice Then
            bSend = True
            If Me.m_oMUGBlueCheck.IsTextSupported Then
                sSendText = "AMBIG."
            Else
                sSendText = "ResponseAMBIG."
            End If
            lNumSeconds = 5
            iLEDState = MUGBlueCheck.clsMUGBlueCheck.BCLED.BCLED_OFF_SLOWFLASH_OFF
        Else
            lTimeout = 1000
        End If

        ' A pending result while the device is disconnected keeps its flag and is tried again
        ' after 30000 ms.
        If bSend = True And m_oMUGBlueCheck.IsConnected Then
            ' The hit thumbnail is used only when the device can show images and
            ' CheckForMessagesWSQ fetched one; the length argument is the element count, UBound
            ' minus LBound plus 1.
            If m_oMUGBlueCheck.IsImageDisplaySupported() = True And m_ImageFound = True Then
                iRC = m_oMUGBlueCheck.DisplayImageAndText(Me.m_Image, UBound(m_Image) - LBound(m_Image) + 1, sSendText, lTimeout)
                If iRC = 0 Then
                    Call DisplayTextOnScreen(sSendText)
                    Call ResetSendToDeviceFlags()
                    ' Success waits twice the timeout, 60000 ms, before the next check; a failed
                    ' send retries after 30000 ms with the flags intact.
                    Me.TimerDeviceMessage.Interval = lTimeout * 2
                Else
                    Me.TimerDeviceMessage.Interval = lTimeout
                End If
            Else
                ' The two calls differ only in the fourth argument, chosen by whether Max Beeps is
                ' above 0.
                If m_MaxBeeps > 0 Then
                    iRC = m_oMUGBlueCheck.DisplayText(sSendText, lTimeout, lNumSeconds, False, True, iLEDState)
                Else
                    iRC = m_oMUGBlueCheck.DisplayText(sSendText, lTimeout, lNumSeconds, True, True, iLEDState)
                End If

                If iRC = 0 Then
                    Call DisplayTextOnScreen(sSendText)
                    Call ResetSendToDeviceFlags()
                    Me.TimerDeviceMessage.Interval = lTimeout * 2
                Else
                    Me.TimerDeviceMessage.Interval = lTimeout
                End If
            End If

        Else
            ' Reached when nothing was sent: with no pending result the next check is 1000 ms
            ' away, and with a result but no connection it is 30000 ms.
            Me.TimerDeviceMessage.Interval = lTimeout
        End If

        Me.TimerDeviceMessage.Enabled = True

        Return 0
        Exit Function
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        Return RETURN_ERROR
    End Function
    ''' <summary>
    ''' Mirrors the text sent to the device as a tray balloon and a status line; the plain and
    ''' 'Response' forms map to the same message. In the web service path CheckForMessagesWSQ
    ''' already posts HIT or NO HIT, so only the balloon is shown; ERROR and any other text are
    ''' always posted.
    ''' </summary>
    Private Sub DisplayTextOnScreen(ByRef sSendText As String)
        If sSendText = "ERROR" Then
            nIcon.ShowBalloonTip(3000, Me.Text, "ERROR DURING SEARCH.", ToolTipIcon.Info)
            m_ScreenLog.PostMessageToForm("Error in searching.", Me.lblStatus)
        ElseIf sSendText = "ResponseHIT" Or sSendText = "HIT" Then
            nIcon.ShowBalloonTip(3000, Me.Text, "HIT FOUND.", ToolTipIcon.Info)
            If m_FPSURL.Length <= 0 Then
                m_ScreenLog.PostMessageToForm("HIT FOUND.", Me.lblStatus)
            End If
        ElseIf sSendText = "ResponseNO HIT" Or sSendText = "NO HIT" Then

            nIcon.ShowBalloonTip(3000, Me.Text, "NO HIT FOUND.", ToolTipIcon.Info)
            If m_FPSURL.Length <= 0 Then
                m_ScreenLog.PostMessageToForm("NO HIT FOUND.", Me.lblStatus)
            End If
        ElseIf sSendText = "ResponseAMBIG." Or sSendText = "AMBIG." Then
            nIcon.ShowBalloonTip(3000, Me.Text, "HITS FOUND.", ToolTipIcon.Info)
            If m_FPSURL.Length <= 0 Then
                m_ScreenLog.PostMessageToForm("HITS FOUND.", Me.lblStatus)
            End If
        Else
            m_ScreenLog.PostMessageToForm(sSendText, Me.lblStatus)
        End If
    End Sub
    ''' <summary>
    ''' Disables the timer before calling DoDeviceMessages, which enables it again with a new
    ''' interval; if an exception stops that, the next Process pass calls DoDeviceMessages and
    ''' restarts it.
    ''' </summary>
    Private Sub TimerDeviceMessage_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerDeviceMessage.Tick
        Dim iRC As Integer
        On Error GoTo HandleError
        If m_oMUGBlueCheck Is Nothing Then Exit Sub

        Me.TimerDeviceMessage.Enabled = False

        iRC = DoDeviceMessages()
        If iRC <> 0 Then m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
        Exit Sub
HandleError:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)

    End Sub

    ''' <summary>
    ''' Cancels any capture in progress and tells the device which fingers to take, as ten 0/1 flags
    ''' ordered RFThumb to RFPinky and then LFThumb to LFPinky, asking for bitmaps. Callers follow
    ''' it with WaitForConnectToStart, as InitBlueCheck and the Fingers menu do.
    ''' </summary>
    Private Function ConfigPrintCapture() As Integer
        Dim i As Integer
        Dim aPrints As Long()
        Dim aFingersSelected() As String

        Const RETURN_ERROR = 1

        On Error GoTo ErrorHandler

        'CANCEL CURRENT CAPTURE
        Call m_oMUGLSUICommon.PurgeOldPrints()
        Call m_oMUGBlueCheck.CancelPrints()

        ' ReDim(10) gives 11 elements, 0 to 10; only elements 0 to 9 are passed to the device.
        ReDim aPrints(10)
        For i = LBound(aPrints) To UBound(aPrints)
            aPrints(i) = 0
        Next i
        ' Example: if 'Right Index,Right Middle' map to RFIndex and RFMiddle, the flags become
        ' 0,1,1,0,0,0,0,0,0,0. A name that maps to none of the cases below sets nothing.
        aFingersSelected = Split(m_FingersSelected, ",")
        For i = LBound(aFingersSelected) To UBound(aFingersSelected)
            Select Case m_oMUGLSUICommon.GetPrintNumber(aFingersSelected(i))
                Case MUGLiveScan.Fingers.RFThumb
                    aPrints(0) = 1
                Case MUGLiveScan.Fingers.RFIndex
                    aPrints(1) = 1
                Case MUGLiveScan.Fingers.RFMiddle
                    aPrints(2) = 1
                Case MUGLiveScan.Fingers.RFRing
                    aPrints(3) = 1
                Case MUGLiveScan.Fingers.RFPinky
                    aPrints(4) = 1
                Case MUGLiveScan.Fingers.LFThumb
                    aPrints(5) = 1
                Case MUGLiveScan.Fingers.LFIndex
                    aPrints(6) = 1
                Case MUGLiveScan.Fingers.LFMiddle
                    aPrints(7) = 1
                Case MUGLiveScan.Fingers.LFRing
                    aPrints(8) = 1
                Case MUGLiveScan.Fingers.LFPinky
                    aPrints(9) = 1
            End Select
        Next i

        Dim lRC As Integer
        lRC = m_oMUGBlueCheck.ConfigureToCapturePrints(aPrints(0), _
                                                       aPrints(1), _
                                                       aPrints(2), _
                                                       aPrints(3), _
                                                       aPrints(4), _
                                                       aPrints(5), _
                                                       aPrints(6), _
                                                       aPrints(7), _
                                                       aPrints(8), _
                                                       aPrints(9), _
                                                       MUGBlueCheck.clsMUGBlueCheck.BCImageType.ImageType_Bitmap)

        If lRC <> 0 Then
            ' The device object's own LastError is copied so the caller's post shows the device's
            ' reason.
            m_LastError = m_oMUGBlueCheck.LastError
            Return RETURN_ERROR
        End If

        Return 0
        Exit Function
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        Return RETURN_ERROR
    End Function
    ''' <summary>
    ''' Reads the saved capture for one finger through m_oMUGLSUICommon. It returns 0 with
    ''' bPrintFound False when the finger was not saved or its file was empty, 0 with True when
    ''' bytes were read, and 1 only when the read itself fails.
    ''' </summary>
    Private Function GetPrintFromFile(ByVal iPrint As MUGLiveScan.Fingers, ByRef oPrint() As Byte, ByRef bPrintFound As Boolean) As Integer
        Dim i As Long
        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        bPrintFound = False

        If m_oMUGLSUICommon.IsFingerSaved(iPrint) Then
            'GET FINGERPRINT
            If m_oMUGLSUICommon.ReadFile(m_Path & m_oMUGLSUICommon.GetPrintFileName(iPrint), oPrint, i) = False Then
                m_LastError = "Error reading captured print: " & m_oMUGLSUICommon.LastError & " (" & m_Path & m_oMUGLSUICommon.GetPrintFileName(iPrint) & ")."
                Return RETURN_ERROR
            End If
            ' i is the byte count from ReadFile; a zero-byte file counts as not found.
            If i > 0 Then
                bPrintFound = True
            End If

            Return 0
        Else
            Return 0
        End If
        Exit Function
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Like GetPrintFromFile, but reads the WSQ file beside the saved bitmap with this form's
    ''' ReadFile. Exit Function returns Integer's default of 0, so a missing WSQ file or an unsaved
    ''' finger still reports success with bPrintFound False.
    ''' </summary>
    Private Function GetWSQFromFile(ByVal iPrint As MUGLiveScan.Fingers, ByRef oPrint() As Byte, ByRef bPrintFound As Boolean) As Integer
        Const RETURN_ERROR As Integer = 1
        On Error GoTo ErrorHandler

        Dim sWSQFile As String

        bPrintFound = False

        If m_oMUGLSUICommon.IsFingerSaved(iPrint) Then
            'GET FINGERPRINT
            sWSQFile = m_Path & m_oMUGLSUICommon.GetPrintFileName(iPrint)
            sWSQFile = Replace(sWSQFile, ".bmp", ".WSQ", 1, , CompareMethod.Text)
            If IO.File.Exists(sWSQFile) Then
                Dim iRC As Integer
                iRC = ReadFile(sWSQFile, oPrint)
                If iRC <> 0 Then Return RETURN_ERROR

                ' ReadFile returns at least one element even for an empty file, so this counts the
                ' print as found only when UBound minus LBound is above 1, that is, at least three
                ' bytes.
                If UBound(oPrint) - LBound(oPrint) > 1 Then
                    bPrintFound = True
                End If
            End If
            Exit Function
        Else
            Exit Function
        End If
        Exit Function
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        Return RETURN_ERROR

    End Function

    Private Sub frmVelreVan_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

        ' Assigning Nothing to a WithEvents field detaches its Handles clauses, so no further
        ' device events reach the disposed form.
        m_oMUGBlueCheck = Nothing

    End Sub

    ''' <summary>
    ''' Main loop. The timer is turned off on entry and back on at every exit, so a slow pass or a
    ''' modal dialog inside it cannot start a second pass. Until Init succeeds each tick only
    ''' retries Init; after that, each tick fills in a missing serial number and runs Process.
    ''' </summary>
    Private Sub TimerProcess_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerProcess.Tick
        Dim iRC As Integer
        Dim sSerialNumber As String

        Me.TimerProcess.Enabled = False
        On Error GoTo ErrorHandler

        'INIT THINGS
        If m_Inited = False Then

            ' Shown only on the first attempt; the count then moves from 0 to 1.
            If m_InitFailureCount = 0 Then
                nIcon.ShowBalloonTip(3000, Me.Text, "Initing ...", ToolTipIcon.Info)
                m_InitFailureCount = 1
            End If

            iRC = Init()
            If iRC <> 0 Then
                'PROBLEM
                If m_InitFailureCount = 1 Then
                    ' The warn icon and failure balloon appear once, on the first failure (count 1
                    ' becomes 2); later failures only post m_LastError.
                    LoadWarnIcon()
                    nIcon.ShowBalloonTip(3000, Me.Text, "Initialization failed.", ToolTipIcon.Error)
                    m_InitFailureCount = 2
                End If
                m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
                Me.TimerProcess.Enabled = True
                Exit Sub
            End If
            ' With Start Minimized off, the window is shown and focused once Init succeeds;
            ' otherwise it stays in the tray.
            If m_StartMinimized = False Then
                Me.Show()
                Me.WindowState = FormWindowState.Normal
                Me.Activate()
                Me.Focus()
            End If
            LoadNormalIcon()
            nIcon.ShowBalloonTip(3000, Me.Text, "Initialization Complete.", ToolTipIcon.Info)

            m_Inited = True
        End If



        ' AndAlso matters: the serial prompt needs a connected device, and the short circuit skips
        ' IsConnected once a serial number is stored.
        If m_SerialNumber.Length <= 0 AndAlso m_oMUGBlueCheck.IsConnected Then
            iRC = ReadAndStoreSerialNumber()
            If iRC <> 0 Then
                m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
            End If
        End If
        If m_CheckedSerialNumber = False And m_oMUGBlueCheck.IsConnected Then
            sSerialNumber = m_oMUGBlueCheck.GetSerialNumber
            m_CheckedSerialNumber = False
        End If

        'PROCESS THINGS
        iRC = Process()
        If iRC <> 0 Then m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)

        Me.TimerProcess.Enabled = True

        Exit Sub
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
        Me.TimerProcess.Enabled = True

    End Sub
    ''' <summary>
    ''' Icon names are relative to m_Path; nothing changes when no icon is configured or its file is
    ''' absent, and On Error Resume Next skips a file that cannot be loaded as an icon.
    ''' </summary>
    Private Sub LoadNormalIcon()
        On Error Resume Next
        If Len(m_IconNormal) <= 0 Then Exit Sub
        If IO.File.Exists(m_Path & m_IconNormal) = False Then Exit Sub

        Dim ico As System.Drawing.Icon

        ico = New System.Drawing.Icon(m_Path & m_IconNormal)
        Me.nIcon.Icon = ico

    End Sub
    ''' <summary>
    ''' Switches the tray to the warn icon only when both icon names are set and both files exist,
    ''' so it only turns to warn when a normal icon exists for ServerConnected to restore.
    ''' </summary>
    Private Sub LoadWarnIcon()
        On Error Resume Next
        If Len(m_IconNormal) <= 0 Then Exit Sub
        If Len(m_IconWarn) <= 0 Then Exit Sub

        If IO.File.Exists(m_Path & m_IconNormal) = False Then Exit Sub
        If IO.File.Exists(m_Path & m_IconWarn) = False Then Exit Sub

        Dim ico As System.Drawing.Icon

        ico = New System.Drawing.Icon(m_Path & m_IconWarn)
        Me.nIcon.Icon = ico
    End Sub
    ''' <summary>
    ''' One pass after Init: notify the server of the connection, poll the oldest pending search,
    ''' push any result flag to the device, then send what is queued. A failed step is posted and
    ''' the next step still runs; this order lets a result fetched in this pass reach the device in
    ''' the same pass.
    ''' </summary>
    Private Function Process() As Integer
        Dim iRC As Integer
        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        iRC = NotifyServer()
        If iRC <> 0 Then m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)

        'CHECK FOR MESSAGES
        iRC = CheckForMessages()
        If iRC <> 0 Then m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)

        'PROCESS MESSAGES FROM MYSELF/DEVICE
        Call DoDeviceMessages()

        'CHECK FOR IMAGES
        iRC = CheckQueue()
        If iRC <> 0 Then m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)


        Return 0
        Exit Function
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Polls the file service for the response to the oldest pending request, &lt;message
    ''' id&gt;.TXT in the submit directory. When it exists it is copied locally, its RESPONSE key
    ''' sets the matching flag (HIT, NOHIT or ERROR; other values set none), MESSAGE is posted, and
    ''' both copies are deleted. Returns 0 when there is no response yet.
    ''' </summary>
    Private Function CheckForMessages() As Integer
        Dim iRC As Integer
        Dim bExists As Boolean
        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        If m_MessageList.Count <= 0 Then Return 0

        ' The web service path polls its own way, so the file check below is skipped.
        If m_FPSURL.Length > 0 Then
            Return CheckForMessagesWSQ()
        End If

        With Me.m_MessageList
            Dim oMessage As clsMessage
            Dim sMessageId As String

            ' Only the first entry is checked on each tick; later requests wait behind it.
            oMessage = .GetRecByIndex(0)
            sMessageId = oMessage.MessageId

            Dim oFIOC As FIOC.clsFIOC = New FIOC.clsFIOC
            oFIOC.URL = m_FIOURL
            iRC = oFIOC.FileExists(m_SubmitDir & sMessageId & ".TXT", bExists)
            ' A failed existence check counts as losing the server, which on the first failure
            ' starts the one-minute pause.
            If iRC <> 0 Then
                m_LastError = FIOCError(oFIOC.LastError)
                Call ServerDisconnected()
                Return RETURN_ERROR
            End If
            Call ServerConnected()
            m_ServerConnectFailureCount = 0

            If bExists Then

                Dim aFD(0) As Byte
                iRC = oFIOC.ReadFile(m_SubmitDir & sMessageId & ".TXT", aFD)
                If iRC <> 0 Then
                    m_LastError = FIOCError(oFIOC.LastError)
                    Return RETURN_ERROR
                End If

                iRC = WriteFile(m_Path & sMessageId & ".TXT", aFD)
                If iRC <> 0 Then
                    Return RETURN_ERROR
                Else
                    Dim oCfg As New CFG.clsCFG
                    Dim sResponse As String

                    oCfg.OpenCfgFile(m_Path & sMessageId & ".TXT")
                    sResponse = oCfg.GetVal("RESPONSE")

                    If sResponse = "HIT" Then
                        Me.m_bSendHitToDevice = True
                    ElseIf sResponse = "NOHIT" Then
                        Me.m_bSendNoHitToDevice = True
                    ElseIf sResponse = "ERROR" Then
                        Me.m_bSendErrorToDevice = True
                    End If

                    sResponse = oCfg.GetVal("MESSAGE")
                    If sResponse.Length > 0 Then
                        m_ScreenLog.PostMessageToForm(sResponse, Me.lblStatus)
                    End If

                    ' The local copy and the list entry go before the remote delete, so a failed
                    ' remote delete is reported but the response is never acted on a second time.
                    IO.File.Delete(m_Path & sMessageId & ".TXT")

                    Call m_MessageList.RemoveRec(sMessageId)
                    oMessage = Nothing

                    iRC = oFIOC.DeleteFile(m_SubmitDir & sMessageId & ".TXT")
                    If iRC <> 0 Then
                        m_LastError = FIOCError(oFIOC.LastError)
                        Return RETURN_ERROR
                    End If

                    Return 0
                End If
            End If
        End With

        Exit Function
ErrorHandler:
        m_LastError = "CheckForMessages - ERROR: " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Asks the FPS service about the oldest pending search. An unsuccessful call sets ERROR and
    ''' drops the search; a pending search stays at the head for the next tick; zero hits set NO
    ''' HIT; any other count sets HIT and, if the device shows images, fetches thumbnail 1. This
    ''' path never sets the ambiguous flag.
    ''' </summary>
    Private Function CheckForMessagesWSQ() As Integer
        Dim iRC As Integer

        Dim bPending As Boolean
        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler
        ' Cleared on every poll, so only a hit found by this poll can send a thumbnail with its
        ' result.
        m_ImageFound = False
        If m_MessageList.Count <= 0 Then Return 0
        Dim bSuccess As Boolean
        Dim iHitCount As Integer
        Dim sErr As String
        With Me.m_MessageList
            Dim oMessage As clsMessage
            Dim sMessageId As String

            oMessage = .GetRecByIndex(0)
            sMessageId = oMessage.MessageId

            Dim oFPS As FPS.FPS = New FPS.FPS
            oFPS.Url = m_FPSURL

            oFPS.SearchResults(sMessageId, bPending, iHitCount, bSuccess, sErr)

            ' Reached only when SearchResults returned without an exception, which counts as the
            ' server being reachable; an exception goes to ErrorHandler and ServerDisconnected.
            Call ServerConnected()

            If Not bSuccess Then
                m_bSendErrorToDevice = True
                m_ScreenLog.PostMessageToForm(sErr, lblStatus)
                Call m_MessageList.RemoveRec(sMessageId)
                Return 0
            End If

            ' A search still running stays at index 0 and is asked about again on the next tick.
            If bPending Then Return 0

            If iHitCount = 0 Then
                m_bSendNoHitToDevice = True
                m_ScreenLog.PostMessageToForm("NO HIT", lblStatus)
                Call m_MessageList.RemoveRec(sMessageId)
                Return 0
            End If

            m_bSendHitToDevice = True
            If m_oMUGBlueCheck.IsImageDisplaySupported Then

                oFPS.SearchResultThumbnailReturn(sMessageId, 1, m_Image, bSuccess, sErr)
                ' A thumbnail counts only when the call succeeded and returned at least two bytes
                ' (UBound above 0).
                If bSuccess = True AndAlso m_Image IsNot Nothing AndAlso UBound(m_Image) > 0 Then m_ImageFound = True
            End If
            m_ScreenLog.PostMessageToForm("HIT", lblStatus)


            Call m_MessageList.RemoveRec(sMessageId)
            Return 0
        End With

        Exit Function
ErrorHandler:
        m_LastError = "CheckForMessagesWSQ - ERROR: " & Err.Description
        Call ServerDisconnected()
        Return RETURN_ERROR

    End Function

    Private Sub frmVelreVan_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Posts the window title as the first status line.
        m_ScreenLog.PostMessageToForm(Me.Text, Me.lblStatus)
    End Sub

    ''' <summary>
    ''' Reads the local ini (m_CfgLocalFile) in the working folder and, when it names one, the
    ''' server's config (m_CfgServerFile), fetched through the file service into m_CfgLocalSrvFile;
    ''' every setting after "Server Config File" is then read from the server's config. A missing
    ''' port is looked for in the Toshiba registry key, then in the list of Bluetooth ports. Returns
    ''' 0, or 1 with m_LastError set.
    ''' </summary>
    Private Function Init() As Integer
        Dim oCFG As CFG.clsCFG
        Dim iRC As Integer
        Dim sVal As String
        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        ' Ensures the trailing separator so every m_Path & name below joins into a valid path.
        If Not m_Path.EndsWith(IO.Path.DirectorySeparatorChar) Then m_Path = m_Path & IO.Path.DirectorySeparatorChar
        oCFG = New CFG.clsCFG
        oCFG.OpenCfgFile(m_Path & m_CfgLocalFile)

        ' Val gives 0 for an empty or non-numeric value, which sends Init to the port lookup
        ' below.
        m_Port = Val(oCFG.GetVal("BC COMM Port"))
        m_SerialNumber = oCFG.GetVal("Serial Number")
        m_FIOURL = oCFG.GetVal("FIO URL")
        m_CfgServerFile = oCFG.GetVal("Server Config File")
        If m_CfgServerFile.Length > 0 Then
            Dim oFIOC As FIOC.clsFIOC = New FIOC.clsFIOC
            Dim aFD(0) As Byte
            oFIOC.URL = m_FIOURL
            iRC = oFIOC.ReadFile(m_CfgServerFile, aFD)
            If iRC <> 0 Then
                m_LastError = FIOCError(oFIOC.LastError)
                Return RETURN_ERROR
            End If
            ' The fetched file overwrites the previous local copy; a failed fetch returns before
            ' this, so Init fails rather than using an older copy.
            iRC = WriteFile(m_Path & m_CfgLocalSrvFile, aFD)
            If iRC <> 0 Then Return RETURN_ERROR
            oCFG.OpenCfgFile(m_Path & m_CfgLocalSrvFile)
        End If

        m_SubmitDir = oCFG.GetVal("Submit Directory")
        m_FPSURL = oCFG.GetVal("FPS URL")
        sVal = oCFG.GetVal("Fingers Allowed")
        ' Empty finger settings keep the defaults declared on the fields.
        If sVal.Length > 0 Then m_FingersAllowed = sVal
        sVal = oCFG.GetVal("Fingers Selected")
        If sVal.Length > 0 Then m_FingersSelected = sVal
        ' IsYes keeps the field's current value when a key is empty, so the declared defaults
        ' apply.
        m_MissingAllowed = IsYes(oCFG.GetVal("Missing Allowed"), m_MissingAllowed)
        m_IconNormal = oCFG.GetVal("Icon Normal")
        m_IconWarn = oCFG.GetVal("Icon Warn")
        m_StartMinimized = IsYes(oCFG.GetVal("Start Minimized"), m_StartMinimized)
        m_ExitWhenShowing = IsYes(oCFG.GetVal("Exit When Showing"), m_ExitWhenShowing)
        m_PromptForUserName = IsYes(oCFG.GetVal("Prompt For User Name"), m_PromptForUserName)
        m_LogonTitle = oCFG.GetVal("Logon Title")
        m_AppTitle = oCFG.GetVal("App Title")
        If m_AppTitle.Length > 0 Then Me.Text = m_AppTitle
        m_MaxBeeps = Val(oCFG.GetVal("Max Beeps"))
        m_NotifyServerOnConnection = IsYes(oCFG.GetVal("Notify Server On Connection"), m_NotifyServerOnConnection)

        ' PrintsCompleteLl and both queue readers expect m_Path & "queue" to exist.
        If Not IO.Directory.Exists(m_Path & "queue") Then IO.Directory.CreateDirectory(m_Path & "queue")

        If m_Port <= 0 Then
            Dim sPort As String = ""
            Dim sSerialNumber As String = ""
            Dim bFound As Boolean = False

            ' First tries the registry; only when that finds nothing is the user shown the port
            ' list.
            iRC = ReadToshibaRegistry(sPort, sSerialNumber, bFound)
            If iRC <> 0 Then Return RETURN_ERROR
            ' Only the first attempt reports a missing Bluetooth radio; the retries close quietly.
            If Not bFound Then iRC = ReadListBlueChecks(sPort, sSerialNumber, bFound, m_InitFailureCount > 1)
            If iRC <> 0 Then Return RETURN_ERROR
            ' Either lookup must yield a numeric port; the registry path strips 'COM', so 'COM5'
            ' gives 5.
            If Not bFound OrElse Not IsNumeric(sPort) Then
                m_LastError = "The Blue Check port was not found. Set 'BC COMM Port' in " & m_CfgLocalFile & "."
                Return RETURN_ERROR
            End If

            m_Port = CInt(sPort)
            ' Saving the found port to the local ini lets later starts read it and skip the
            ' lookup.
            iRC = SavePort(m_Port)
            If iRC <> 0 Then Return RETURN_ERROR
            If sSerialNumber.Length > 0 Then
                m_SerialNumber = sSerialNumber
                iRC = SaveSerialNumber(m_SerialNumber)
                If iRC <> 0 Then Return RETURN_ERROR
            End If
        End If

        ' Any failure before this point leaves the device menus disabled and Init is retried on
        ' the next tick.
        iRC = InitBlueCheck(m_Port)
        If iRC <> 0 Then Return RETURN_ERROR

        Me.BlueCheckPortToolStripMenuItem.Enabled = True
        Me.BlueCheckSerialNumberToolStripMenuItem.Enabled = True
        Me.FingersToolStripMenuItem.Enabled = True
        Me.TestModeToolStripMenuItem.Enabled = True

        Return 0
        Exit Function
ErrorHandler:
        m_LastError = "Init failed. " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Y, Yes, True or 1 in any case is True, any other value False; an empty value keeps Default.
    ''' </summary>
    Private Function IsYes(ByVal Value As String, ByVal [Default] As Boolean) As Boolean
        If Value.Length <= 0 Then Return [Default]
        ' Wrapping both sides in commas makes only whole items match: 'yes' becomes ',YES,' and is
        ' found, while 'ES' becomes ',ES,' and is not, and a value that contains a comma never
        ' matches.
        Return InStr(",Y,YES,TRUE,1,", "," & UCase(Value) & ",") > 0
    End Function

    ''' <summary>
    ''' Replaces the device object with one on ComPort, configures the fingers to capture and starts
    ''' waiting for the device. Because the field is WithEvents, assigning Nothing detaches the old
    ''' handlers; the one-second Sleep blocks the UI thread before the new object opens the port.
    ''' </summary>
    Private Function InitBlueCheck(ByVal ComPort As Long) As Integer
        Dim iRC As Integer

        Const RETURN_ERROR As Integer = 1
        On Error GoTo ErrorHandler

        If Not m_oMUGBlueCheck Is Nothing Then
            m_oMUGBlueCheck = Nothing
            Thread.Sleep(1000)
        End If

        m_ScreenLog.PostMessageToForm("Waiting for Blue Tooth Connection on COM Port " & ComPort, Me.lblStatus)
        m_oMUGBlueCheck = New MUGBlueCheck.clsMUGBlueCheck(ComPort)

        iRC = ConfigPrintCapture()
        If iRC <> 0 Then Return RETURN_ERROR

        m_oMUGBlueCheck.WaitForConnectToStart()

        Return 0
        Exit Function
ErrorHandler:
        m_LastError = "Error (" & Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod().Name & "): " & CStr(Err.Number) & " - " & Err.Description
        Return RETURN_ERROR

    End Function

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Changing the port is refused while the device is connected. The dialog is prefilled with the
    ''' current port; a numeric, different answer is saved to the local ini and the device object is
    ''' rebuilt on it, even when the save failed.
    ''' </summary>
    Private Sub BlueCheckPortToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlueCheckPortToolStripMenuItem.Click
        If Not m_oMUGBlueCheck Is Nothing AndAlso m_oMUGBlueCheck.IsConnected = True Then
            MsgBox("The Blue Check device is connected to port.", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If


        If m_Port > 0 Then
            frmPort.Port = CStr(m_Port)
        End If
        frmPort.Display()
        If IsNumeric(frmPort.Port) Then
            If m_Port <> CInt(frmPort.Port) Then
                m_Port = CInt(frmPort.Port)
                Dim iRC As Integer
                iRC = SavePort(m_Port)
                If iRC <> 0 Then m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)

                iRC = InitBlueCheck(m_Port)
                If iRC <> 0 Then
                    m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' frmFingers offers m_FingersAllowed; only a changed selection reconfigures the device, and
    ''' because ConfigPrintCapture cancels the capture in progress, WaitForConnectToStart has to be
    ''' called again.
    ''' </summary>
    Private Sub FingersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FingersToolStripMenuItem.Click
        frmFingers.FingersAllowed = m_FingersAllowed
        frmFingers.FingersSelected = m_FingersSelected
        frmFingers.Display()
        If frmFingers.FingersSelected <> m_FingersSelected Then
            m_FingersSelected = frmFingers.FingersSelected
            Dim iRC As Integer
            iRC = ConfigPrintCapture()
            If iRC <> 0 Then
                m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
            Else
                m_oMUGBlueCheck.WaitForConnectToStart()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reopens the local ini, sets one key and saves it back so the port survives a restart;
    ''' SaveSerialNumber does the same for the serial number.
    ''' </summary>
    Private Function SavePort(ByVal Port As Integer) As Integer
        Dim oCFG As CFG.clsCFG
        Const RETURN_ERROR = 1

        On Error GoTo HandleError
        oCFG = New CFG.clsCFG
        Call oCFG.OpenCfgFile(m_Path & m_CfgLocalFile)
        Call oCFG.SetVal("BC COMM Port", Port.ToString)
        Call oCFG.SaveCfgFile(m_Path & m_CfgLocalFile)
        Return 0
        Exit Function

HandleError:
        m_LastError = "SavePort Error: " & Err.Description
        Return RETURN_ERROR

    End Function
    Private Function SaveSerialNumber(ByRef SerialNumber As String) As Integer
        Dim oCFG As CFG.clsCFG
        Const RETURN_ERROR = 1

        On Error GoTo HandleError
        oCFG = New CFG.clsCFG
        Call oCFG.OpenCfgFile(m_Path & m_CfgLocalFile)
        Call oCFG.SetVal("Serial Number", SerialNumber)
        Call oCFG.SaveCfgFile(m_Path & m_CfgLocalFile)
        Return 0
        Exit Function

HandleError:
        m_LastError = "SaveSerialNumber: " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' FileMode.Create replaces any existing file. The count UBound minus LBound plus 1 writes the
    ''' whole array, so a one-element array gives a one-byte file.
    ''' </summary>
    Private Function WriteFile(ByRef FileName As String, ByRef FileData() As Byte) As Integer
        Dim oFS As System.IO.FileStream
        Const RETURN_ERROR = 1
        On Error GoTo ErrorHandler

        oFS = IO.File.Open(FileName, System.IO.FileMode.Create, IO.FileAccess.Write)
        oFS.Write(FileData, 0, UBound(FileData) - LBound(FileData) + 1)
        oFS.Close()
        Return 0
        Exit Function

ErrorHandler:
        If Not oFS Is Nothing Then oFS.Close()
        m_LastError = "Unable to write '" & FileName & "' ERROR: " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Builds the name shared by all files of one capture, e.g. MACPC1.USRuser1.SNN123.DTT followed
    ''' by a 14-digit local timestamp; an unknown user leaves '.USR.' with nothing between.
    ''' </summary>
    Private Function GetSendPrefix() As String
        'MAC (MACHINE)
        'USR USER
        'SNN SERIAL NUMBER
        'DTT DATE TIME

        Return "MAC" & Environment.MachineName & ".USR" & m_SubmitUserName & ".SNN" & m_SerialNumber & ".DTT" & Format(Now, "yyyyMMddHHmmss")

    End Function
    ''' <summary>
    ''' Uploads the bytes to FileName on the file service at m_FIOURL; callers pass a FileName that
    ''' already starts with m_SubmitDir.
    ''' </summary>
    Private Function SendFile(ByRef FileName As String, ByRef FileData() As Byte) As Integer
        Dim iRC As Short
        Dim oFIOC As FIOC.clsFIOC

        Const RETURN_ERROR = 1
        On Error GoTo ErrorHandler

        oFIOC = New FIOC.clsFIOCClass
        oFIOC.URL = m_FIOURL
        iRC = oFIOC.WriteFile(FileName, FileData)
        If iRC <> 0 Then
            m_LastError = FIOCError(oFIOC.LastError)
            Return RETURN_ERROR
        End If

        Return 0
        Exit Function

ErrorHandler:
        m_LastError = "Unable to send '" & FileName & "' ERROR: " & Err.Description
        Return RETURN_ERROR


    End Function

    ''' <summary>
    ''' Prefills the dialog from the device only when no serial number is stored. A changed value is
    ''' saved to the local ini and written into the HTA pages; either failure is posted without
    ''' stopping the other step.
    ''' </summary>
    Private Sub BlueCheckSerialNumberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlueCheckSerialNumberToolStripMenuItem.Click
        Dim SerialNumber As String = m_SerialNumber
        Dim iRC As Integer

        If m_SerialNumber.Length <= 0 AndAlso m_oMUGBlueCheck.IsConnected Then
            SerialNumber = m_oMUGBlueCheck.GetSerialNumber()
        End If

        frmSerialNumber.SerialNumber = SerialNumber
        frmSerialNumber.Display()

        If m_SerialNumber <> frmSerialNumber.SerialNumber Then
            m_SerialNumber = frmSerialNumber.SerialNumber
            iRC = SaveSerialNumber(m_SerialNumber)
            If iRC <> 0 Then
                m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
            End If

            iRC = PutBCCNDeviceInHTA(m_SerialNumber)
            If iRC <> 0 Then
                m_ScreenLog.PostMessageToForm(m_LastError, Me.lblStatus)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Writes the serial number into both HTA pages; the second page is tried only when the first
    ''' succeeds, and a return of 1 leaves m_LastError naming the step that failed.
    ''' </summary>
    Private Function PutBCCNDeviceInHTA(ByRef SerialNumber As String) As Integer
        Const RETURN_ERROR As Integer = 1
        Dim iRC As Integer

        iRC = PutBCCNDeviceInWBC(SerialNumber)
        If iRC = 0 Then
            iRC = PutBCCNDeviceInWFL(SerialNumber)
            If iRC = 0 Then
                Return 0
            End If
        End If
        Return RETURN_ERROR
    End Function
    Private Function PutBCCNDeviceInWBC(ByRef SerialNumber As Object) As Integer
        Return PutBCCNDeviceInHTALl(SerialNumber, "FPCaptureWBC.hta", "FingerLookupWBCStart.aspx")

    End Function
    Private Function PutBCCNDeviceInWFL(ByRef SerialNumber As Object) As Integer
        Return PutBCCNDeviceInHTALl(SerialNumber, "FPCaptureWFLBC.hta", "FingerLookupWFL.aspx")

    End Function
    ''' <summary>
    ''' Rewrites, in m_Path &amp; HTAFileName, every '&lt;ASPXFile&gt;?Device=' value up to the next
    ''' double quote with SerialNumber. A missing file is not an error, and a file with no match is
    ''' left untouched.
    ''' </summary>
    Private Function PutBCCNDeviceInHTALl(ByRef SerialNumber As String, ByRef HTAFileName As String, ByRef ASPXFile As String) As Integer
        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        'Load existing file contents

        Dim oFS As IO.FileStream
        Dim sFileName As String = m_Path & HTAFileName
        Dim sContent As String
        Dim sNewContent As String
        Dim bFound As Boolean
        Dim iIndex As Integer
        Dim iIndexFound As Integer
        Dim iIndexEnd As Integer
        Dim sSearch As String

        If IO.File.Exists(sFileName) = False Then
            'Do nothing
            Return 0
        End If

        ' The StreamReader's Using also disposes oFS, so the file is released before the
        ' StreamWriter below reopens it.
        oFS = New IO.FileStream(sFileName, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        Using oSR As New IO.StreamReader(oFS)
            sContent = oSR.ReadToEnd
        End Using

        sSearch = ASPXFile & "?Device="
        sNewContent = ""
        bFound = False
        iIndex = 1
        ' The search ignores case; iIndex marks the first character not yet copied into
        ' sNewContent.
        iIndexFound = InStr(iIndex, sContent, sSearch, CompareMethod.Text)
        Do While iIndexFound > 0
            ' ChrW(&H22) is the double quote that ends the value; an occurrence with no later
            ' quote ends the loop and the rest is copied unchanged.
            iIndexEnd = InStr(iIndexFound + sSearch.Length, sContent, ChrW(&H22), CompareMethod.Binary)
            If iIndexEnd > 0 Then
                bFound = True
                ' Example: content u="X.aspx?Device=12" with ASPXFile X.aspx and serial 99: match
                ' at 4, search text length 14, quote at 20; Mid(...,1,17) copies through '=', 99
                ' is appended, and iIndex moves to 20, so the quote and the tail follow, giving
                ' u="X.aspx?Device=99".
                sNewContent = sNewContent & Mid(sContent, iIndex, iIndexFound + sSearch.Length - iIndex)
                sNewContent = sNewContent & SerialNumber
                iIndex = iIndexEnd
                iIndexFound = InStr(iIndex, sContent, sSearch, CompareMethod.Text)
            Else
                iIndexFound = 0
            End If
        Loop
        sNewContent = sNewContent & Mid(sContent, iIndex)

        ' A StreamWriter opened on a path alone overwrites the file.
        If bFound = True Then
            Using oSW As New IO.StreamWriter(sFileName)
                oSW.Write(sNewContent)
                oSW.Flush()
                oSW.Close()
            End Using
        End If

        Return 0
        Exit Function
ErrorHandler:
        m_LastError = "PUTBCCNDeviceInHTALl failed. " & Err.Description
        Return RETURN_ERROR

    End Function

    ''' <summary>
    ''' A user close while the window is showing minimizes it to the tray instead, unless Exit When
    ''' Showing is set; closes for other reasons, or from a minimized window, go ahead.
    ''' </summary>
    Private Sub frmVelreVan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If Not Me.WindowState = FormWindowState.Minimized Then
                If Not m_ExitWhenShowing Then
                    e.Cancel = True
                    Me.WindowState = FormWindowState.Minimized
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Minimizing hides the window so only the tray icon remains, and any other state shows it
    ''' again; with Exit When Showing set this handler does nothing.
    ''' </summary>
    Private Sub frmVelreVan_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If Me Is Nothing Then Exit Sub
        If Not m_ExitWhenShowing Then
            If Me.WindowState = FormWindowState.Minimized Then
                Me.Hide()
            Else
                Me.Show()
            End If
        End If


    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Dispose()

    End Sub

    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        ' Restores the window only when it was minimized; either way it is brought to the front.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Activate()
        Me.Focus()


    End Sub


    Private Sub nIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nIcon.Click
        ' Opens the tray menu at the cursor, raised 30 pixels.
        Me.cmsMenu.Show(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y - 30)
    End Sub
    Private Sub BlueToothConnected()
        Me.tssBlueCheckStatus.Text = "Blue Check: Connected"
    End Sub
    Private Sub BlueToothDisconnected()
        Me.tssBlueCheckStatus.Text = "Blue Check: Disconnected"
    End Sub
    ''' <summary>
    ''' Resetting the failure count re-arms ServerDisconnected for the next outage. NotifyServer
    ''' compares tssServerStatus.Text with the exact 'Server: Connected' text, so this string
    ''' doubles as state.
    ''' </summary>
    Private Sub ServerConnected()
        m_ServerConnectFailureCount = 0
        LoadNormalIcon()
        Me.tssServerStatus.Text = "Server: Connected"
    End Sub
    ''' <summary>
    ''' Acts only on the first failure of an outage: warn icon, balloon, status text and a
    ''' one-minute pause of queue sending. Further failures do nothing until ServerConnected resets
    ''' the count, so the pause is not extended.
    ''' </summary>
    Private Sub ServerDisconnected()
        If m_ServerConnectFailureCount = 0 Then
            LoadWarnIcon()
            nIcon.ShowBalloonTip(3000, Me.Text, "Unable to connect to server", ToolTipIcon.Error)
            m_ServerConnectFailureCount = 1
            Me.tssServerStatus.Text = "Server: Disconnected"
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 1, Now)
        End If
    End Sub

    Private Sub TestModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestModeToolStripMenuItem.Click
        ' Test mode only changes what happens after a capture: nothing is queued and
        ' TestModeSimulateHits supplies the result.
        If Me.TestModeToolStripMenuItem.Checked = False Then
            m_TestMode = True
            Me.TestModeToolStripMenuItem.Checked = True
        Else
            m_TestMode = False
            Me.TestModeToolStripMenuItem.Checked = False
        End If


    End Sub
    ''' <summary>
    ''' Errors from clearing the picture boxes are ignored; the file names are emptied first so
    ''' ShowLastFP shows nothing stale.
    ''' </summary>
    Private Sub ClearLastFP()
        On Error Resume Next
        m_FP1File = ""
        m_FP2File = ""
        Me.pbFP1.Image = Nothing
        Me.pbFP2.Image = Nothing

    End Sub
    ''' <summary>
    ''' Called after each print is written, so the second print reloads both boxes; On Error Resume
    ''' Next skips a file that cannot be loaded.
    ''' </summary>
    Private Sub ShowLastFP()
        On Error Resume Next
        If Len(m_FP1File) > 0 Then
            If IO.File.Exists(m_FP1File) Then
                Me.pbFP1.ImageLocation = m_FP1File
                Me.pbFP1.Load()
            End If
        End If
        If Len(m_FP2File) > 0 Then
            If IO.File.Exists(m_FP2File) Then
                Me.pbFP2.ImageLocation = m_FP2File
                Me.pbFP2.Load()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads a whole file into FileData. An empty file yields a one-element array from ReDim
    ''' FileData(0), never Nothing, so callers can take UBound; a 500-byte file gives elements 0 to
    ''' 499. The length is cast to Integer, so a larger file than that type holds fails into the
    ''' error handler.
    ''' </summary>
    Private Function ReadFile(ByRef FileName As String, ByRef FileData() As Byte) As Integer
        Dim oFS As System.IO.FileStream
        Const RETURN_ERROR = 1
        On Error GoTo ErrorHandler

        oFS = IO.File.Open(FileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        If oFS.Length <= 0 Then
            ReDim FileData(oFS.Length)
        Else
            ReDim FileData(oFS.Length - 1)
        End If
        oFS.Read(FileData, 0, CType(oFS.Length, Integer))
        oFS.Close()
        Return 0
        Exit Function
ErrorHandler:
        If Not oFS Is Nothing Then oFS.Close()
        m_LastError = "Unable to read '" & FileName & "' ERROR: " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' File-service path: uploads every .BMP in the queue and then every .REQ, each under its own
    ''' name in m_SubmitDir, deleting each local file once it is sent. In a single pass, all prints
    ''' go up before any request. Each uploaded .REQ becomes a pending message whose id is its name
    ''' without the extension.
    ''' </summary>
    Private Function CheckQueue() As Integer
        Dim aFD() As Byte

        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        ' While paused after a server or file failure, nothing is sent.
        If IsPaused() Then Return 0

        Dim aDir() As String
        aDir = IO.Directory.GetFiles(m_Path & "queue")

        If aDir.Length <= 0 Then Return 0


        If m_FPSURL.Length > 0 Then
            ' With the web service configured, CheckQueueWSQ handles the queue instead.
            Return CheckQueueWSQ()
        End If
        Dim i As Integer
        Dim iRC As Integer
        Dim oFI As IO.FileInfo
        Dim oMessage As clsMessage
        Dim sMessageId As String


        'SEND PRINTS
        For i = LBound(aDir) To UBound(aDir)
            oFI = New IO.FileInfo(aDir(i))
            If oFI.Extension = ".BMP" Then

                iRC = ReadFile(aDir(i), aFD)
                If iRC <> 0 Then
                    Return RETURN_ERROR
                End If

                iRC = SendFile(m_SubmitDir & oFI.Name, aFD)
                If iRC <> 0 Then
                    ' A failed upload ends the pass; the file stays queued and is tried again on a
                    ' later tick.
                    Call ServerDisconnected()
                    Return RETURN_ERROR
                Else
                    Call ServerConnected()
                    On Error Resume Next
                    ' Attributes are reset to Normal before the delete; a file that cannot be
                    ' reset or deleted pauses sending for five minutes, since a file left in the
                    ' queue would be uploaded again on the next pass.
                    IO.File.SetAttributes(aDir(i), IO.FileAttributes.Normal)
                    If Err.Number <> 0 Then
                        m_LastError = "Pausing. Unable to set attributes on a file '" & oFI.Name & "' in the queue directory. " & Err.Description
                        Me.m_Paused = True
                        Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                        Return RETURN_ERROR
                    End If
                    On Error GoTo ErrorHandler

                    On Error Resume Next
                    IO.File.Delete(aDir(i))
                    If Err.Number <> 0 Then
                        m_LastError = "Pausing. Unable to delete a file '" & oFI.Name & "' in the queue directory. " & Err.Description
                        Me.m_Paused = True
                        Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                        Return RETURN_ERROR
                    End If
                    On Error GoTo ErrorHandler
                End If
            End If
        Next i

        'SEND REQUEST
        For i = LBound(aDir) To UBound(aDir)
            oFI = New IO.FileInfo(aDir(i))
            If oFI.Extension = ".REQ" Then

                iRC = ReadFile(aDir(i), aFD)
                If iRC <> 0 Then
                    Return RETURN_ERROR
                End If

                iRC = SendFile(m_SubmitDir & oFI.Name, aFD)
                If iRC <> 0 Then
                    Call ServerDisconnected()
                    Return RETURN_ERROR
                Else
                    Call ServerConnected()
                    On Error Resume Next
                    IO.File.SetAttributes(aDir(i), IO.FileAttributes.Normal)
                    If Err.Number <> 0 Then
                        m_LastError = "Pausing. Unable to set attributes on a file '" & oFI.Name & "' in the queue directory. " & Err.Description
                        Me.m_Paused = True
                        Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                        Return RETURN_ERROR
                    End If
                    On Error GoTo ErrorHandler

                    On Error Resume Next
                    IO.File.Delete(aDir(i))
                    If Err.Number <> 0 Then
                        m_LastError = "Pausing. Unable to delete a file '" & oFI.Name & "' in the queue directory. " & Err.Description
                        Me.m_Paused = True
                        Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                        Return RETURN_ERROR
                    End If
                    On Error GoTo ErrorHandler

                    oMessage = New clsMessage
                    ' Strips the four characters of '.REQ', leaving the capture prefix, so
                    ' CheckForMessages looks for <prefix>.TXT.
                    sMessageId = Mid(oFI.Name, 1, Len(oFI.Name) - 4)
                    oMessage.MessageId = sMessageId
                    m_MessageList.AddRec(oMessage)
                End If
            End If
        Next i
        ' Posted whenever the pass completes, whatever the number of files sent.
        m_ScreenLog.PostMessageToForm("Prints Sent.", Me.lblStatus)
        CheckQueue = 0
        Exit Function
ErrorHandler:
        m_LastError = "CheckQueue failed. " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Web service path: takes one .RQW request per call, submits up to two of its WSQ prints to
    ''' the FPS service, records the returned reference id as a pending message, and deletes the
    ''' request and the submitted files. Nothing is sent while paused, without a serial number, or
    ''' before a required logon.
    ''' </summary>
    Private Function CheckQueueWSQ() As Integer
        Dim aFD() As Byte

        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        If IsPaused() Then Return 0

        ' These gates match PrintsCompleteLl, but here a request waits in the queue rather than
        ' failing.
        If Me.m_SerialNumber.Length <= 0 Then Return 0

        If m_PromptForUserName And Not m_LogonSuccess Then Return 0

        Dim aDir() As String
        aDir = IO.Directory.GetFiles(m_Path & "queue")

        If aDir.Length <= 0 Then Return 0

        Dim i As Integer
        Dim iRC As Integer
        Dim oFI As IO.FileInfo

        'FIND A FILE TO PROCESS
        Dim bFoundRequest As Boolean
        Dim sFileName As String
        Dim sRequestFile As String


        Dim aFinger1() As Byte
        Dim sFinger1File As String = ""
        Dim iFinger1Position As Integer = 0

        Dim aFinger2() As Byte
        Dim sFinger2File As String = ""
        Dim iFinger2Position As Integer = 0


        ReDim aFinger1(0)
        ReDim aFinger2(0)

        i = LBound(aDir)
        bFoundRequest = False
        ' Stops at the first .RQW found; other requests wait for later ticks.
        Do Until i > UBound(aDir) Or bFoundRequest = True
            oFI = New IO.FileInfo(aDir(i))
            If oFI.Extension = ".RQW" Then
                iRC = ReadFile(aDir(i), aFD)
                If iRC <> 0 Then Return RETURN_ERROR
                bFoundRequest = True
                sFileName = oFI.Name
            End If

            i += 1
        Loop

        If Not bFoundRequest Then Return 0

        ' Leaves the capture prefix that names this request's print files.
        sRequestFile = Replace(sFileName, ".RQW", "")

        'GET RIGHT INDEX fp
        sFileName = m_Path & "queue\" & sRequestFile & "." & m_oMUGLSUICommon.GetPrintFileName(MUGLiveScan.Fingers.RFIndex)
        ' Fingers are tried in a fixed order, right index, right middle, left index, left middle,
        ' right thumb, left thumb, whatever was selected for capture; the first found fills finger
        ' 1 and the next fills finger 2.
        sFileName = Replace(sFileName, ".BMP", ".WSQ", 1, , CompareMethod.Text)
        If IO.File.Exists(sFileName) Then
            sFinger1File = sFileName
            iFinger1Position = MUGLiveScan.Fingers.RFIndex

            iRC = ReadFile(sFinger1File, aFinger1)
            If iRC <> 0 Then Return RETURN_ERROR

        End If

        ' Example: with only right middle and left index queued, right index is absent, so right
        ' middle becomes finger 1 and left index finger 2, and the thumb blocks are skipped
        ' because both positions are set.
        If iFinger1Position <= 0 Or iFinger2Position <= 0 Then
            sFileName = m_Path & "queue\" & sRequestFile & "." & m_oMUGLSUICommon.GetPrintFileName(MUGLiveScan.Fingers.RFMiddle)
            sFileName = Replace(sFileName, ".BMP", ".WSQ", 1, , CompareMethod.Text)
            If IO.File.Exists(sFileName) Then
                If iFinger1Position <= 0 Then
                    sFinger1File = sFileName
                    iFinger1Position = MUGLiveScan.Fingers.RFMiddle

                    iRC = ReadFile(sFinger1File, aFinger1)
                    If iRC <> 0 Then Return RETURN_ERROR

                ElseIf iFinger2Position <= 0 Then
                    sFinger2File = sFileName
                    iFinger2Position = MUGLiveScan.Fingers.RFMiddle

                    iRC = ReadFile(sFinger2File, aFinger2)
                    If iRC <> 0 Then Return RETURN_ERROR

                End If
            End If
        End If

        If iFinger1Position <= 0 Or iFinger2Position <= 0 Then
            sFileName = m_Path & "queue\" & sRequestFile & "." & m_oMUGLSUICommon.GetPrintFileName(MUGLiveScan.Fingers.LFIndex)
            sFileName = Replace(sFileName, ".BMP", ".WSQ", 1, , CompareMethod.Text)
            If IO.File.Exists(sFileName) Then
                If iFinger1Position <= 0 Then
                    sFinger1File = sFileName
                    iFinger1Position = MUGLiveScan.Fingers.LFIndex

                    iRC = ReadFile(sFinger1File, aFinger1)
                    If iRC <> 0 Then Return RETURN_ERROR

                ElseIf iFinger2Position <= 0 Then
                    sFinger2File = sFileName
                    iFinger2Position = MUGLiveScan.Fingers.LFIndex

                    iRC = ReadFile(sFinger2File, aFinger2)
                    If iRC <> 0 Then Return RETURN_ERROR

                End If
            End If
        End If

        If iFinger1Position <= 0 Or iFinger2Position <= 0 Then
            sFileName = m_Path & "queue\" & sRequestFile & "." & m_oMUGLSUICommon.GetPrintFileName(MUGLiveScan.Fingers.LFMiddle)
            sFileName = Replace(sFileName, ".BMP", ".WSQ", 1, , CompareMethod.Text)
            If IO.File.Exists(sFileName) Then
                If iFinger1Position <= 0 Then
                    sFinger1File = sFileName
                    iFinger1Position = MUGLiveScan.Fingers.LFMiddle

                    iRC = ReadFile(sFinger1File, aFinger1)
                    If iRC <> 0 Then Return RETURN_ERROR

                ElseIf iFinger2Position <= 0 Then
                    sFinger2File = sFileName
                    iFinger2Position = MUGLiveScan.Fingers.LFMiddle

                    iRC = ReadFile(sFinger2File, aFinger2)
                    If iRC <> 0 Then Return RETURN_ERROR

                End If
            End If
        End If

        If iFinger1Position <= 0 Or iFinger2Position <= 0 Then
            sFileName = m_Path & "queue\" & sRequestFile & "." & m_oMUGLSUICommon.GetPrintFileName(MUGLiveScan.Fingers.RFThumb)
            sFileName = Replace(sFileName, ".BMP", ".WSQ", 1, , CompareMethod.Text)
            If IO.File.Exists(sFileName) Then
                If iFinger1Position <= 0 Then
                    sFinger1File = sFileName
                    iFinger1Position = MUGLiveScan.Fingers.RFThumb

                    iRC = ReadFile(sFinger1File, aFinger1)
                    If iRC <> 0 Then Return RETURN_ERROR

                ElseIf iFinger2Position <= 0 Then
                    sFinger2File = sFileName
                    iFinger2Position = MUGLiveScan.Fingers.RFThumb

                    iRC = ReadFile(sFinger2File, aFinger2)
                    If iRC <> 0 Then Return RETURN_ERROR

                End If
            End If
        End If

        If iFinger1Position <= 0 Or iFinger2Position <= 0 Then
            sFileName = m_Path & "queue\" & sRequestFile & "." & m_oMUGLSUICommon.GetPrintFileName(MUGLiveScan.Fingers.LFThumb)
            sFileName = Replace(sFileName, ".BMP", ".WSQ", 1, , CompareMethod.Text)
            If IO.File.Exists(sFileName) Then
                If iFinger1Position <= 0 Then
                    sFinger1File = sFileName
                    iFinger1Position = MUGLiveScan.Fingers.LFThumb

                    iRC = ReadFile(sFinger1File, aFinger1)
                    If iRC <> 0 Then Return RETURN_ERROR

                ElseIf iFinger2Position <= 0 Then
                    sFinger2File = sFileName
                    iFinger2Position = MUGLiveScan.Fingers.LFThumb

                    iRC = ReadFile(sFinger2File, aFinger2)
                    If iRC <> 0 Then Return RETURN_ERROR

                End If
            End If
        End If

        ' With no WSQ at all the request is discarded by deleting its .RQW, and 1 is returned so
        ' the reason is posted; no search is submitted for it.
        If iFinger1Position <= 0 Then
            '0 processed
            m_LastError = "Did not find WSQ files for request '" & sRequestFile & "' in the queue directory. "
            sFileName = m_Path & "queue\" & sRequestFile & ".RQW"
            On Error Resume Next
            IO.File.SetAttributes(sFileName, IO.FileAttributes.Normal)
            If Err.Number <> 0 Then
                m_LastError = "Pausing. Unable to set attributes on a file '" & sFileName & "'. " & Err.Description
                Me.m_Paused = True
                Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                Return RETURN_ERROR
            End If
            On Error GoTo ErrorHandler

            On Error Resume Next
            IO.File.Delete(sFileName)
            If Err.Number <> 0 Then
                m_LastError = "Pausing. Unable to delete a file '" & sFileName & "'. " & Err.Description
                Me.m_Paused = True
                Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                Return RETURN_ERROR
            End If
            On Error GoTo ErrorHandler
            Return RETURN_ERROR
        End If

        Dim sReferenceId As String
        Dim bSuccess As Boolean
        Dim sErr As String
        Dim oFPS As FPS.FPS = New FPS.FPS
        Dim oMessage As clsMessage

        oFPS.Url = m_FPSURL
        ' With one finger, aFinger2 is still the single zero byte from ReDim, with position 0.
        oFPS.SearchWSQ(aFinger1, iFinger1Position, aFinger2, iFinger2Position, Environment.MachineName, Me.m_SerialNumber, Me.m_SubmitUserName, sReferenceId, bSuccess, sErr)
        ' Any return from SearchWSQ means the server answered; exceptions go to ErrorHandler
        ' instead.
        Call ServerConnected()
        ' A rejected submission keeps the .RQW and prints and pauses five minutes, after which the
        ' same request is submitted again.
        If bSuccess = False Then
            m_LastError = "Pausing. Unable to submit WSQs for '" & sFileName & "'. " & sErr
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
            Return RETURN_ERROR
        End If

        'Search was submitted so delete the request file.
        sFileName = m_Path & "queue\" & sRequestFile & ".RQW"
        ' The .RQW goes before the message is recorded and the prints are removed, so a later
        ' cleanup failure only pauses and cannot make the search be submitted twice.
        On Error Resume Next
        IO.File.SetAttributes(sFileName, IO.FileAttributes.Normal)
        If Err.Number <> 0 Then
            m_LastError = "Pausing. Unable to set attributes on a file '" & sFileName & "'. " & Err.Description
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
            Return RETURN_ERROR
        End If
        On Error GoTo ErrorHandler

        On Error Resume Next
        IO.File.Delete(sFileName)
        If Err.Number <> 0 Then
            m_LastError = "Pausing. Unable to delete a file '" & sFileName & "'. " & Err.Description
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
            Return RETURN_ERROR
        End If
        On Error GoTo ErrorHandler

        'Add to the list that we're waiting on
        oMessage = New clsMessage
        ' The service's reference id, not the file prefix, becomes the message id that
        ' CheckForMessagesWSQ polls.
        oMessage.MessageId = sReferenceId
        Call m_MessageList.AddRec(oMessage)

        'Delete WSQs.
        On Error Resume Next
        IO.File.SetAttributes(sFinger1File, IO.FileAttributes.Normal)
        If Err.Number <> 0 Then
            m_LastError = "Pausing. Unable to set attributes on a file '" & sFinger1File & "'. " & Err.Description
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
            Return RETURN_ERROR
        End If
        On Error GoTo ErrorHandler

        On Error Resume Next
        IO.File.Delete(sFinger1File)
        If Err.Number <> 0 Then
            m_LastError = "Pausing. Unable to delete a file '" & sFinger1File & "'. " & Err.Description
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
            Return RETURN_ERROR
        End If

        'Delete BMPs.
        sFinger1File = Replace(sFinger1File, ".WSQ", ".BMP", 1, , CompareMethod.Text)
        ' The bitmap queued beside each WSQ is deleted too; On Error Resume Next from the WSQ
        ' delete is still in force here.
        IO.File.SetAttributes(sFinger1File, IO.FileAttributes.Normal)
        If Err.Number <> 0 Then
            m_LastError = "Pausing. Unable to set attributes on a file '" & sFinger1File & "'. " & Err.Description
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
            Return RETURN_ERROR
        End If
        On Error GoTo ErrorHandler

        On Error Resume Next
        IO.File.Delete(sFinger1File)
        If Err.Number <> 0 Then
            m_LastError = "Pausing. Unable to delete a file '" & sFinger1File & "'. " & Err.Description
            Me.m_Paused = True
            Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
            Return RETURN_ERROR
        End If
        On Error GoTo ErrorHandler


        ' Finger 2's files are touched only when a second print was submitted.
        If iFinger2Position > 0 Then
            On Error Resume Next
            IO.File.SetAttributes(sFinger2File, IO.FileAttributes.Normal)
            If Err.Number <> 0 Then
                m_LastError = "Pausing. Unable to set attributes on a file '" & sFinger2File & "'. " & Err.Description
                Me.m_Paused = True
                Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                Return RETURN_ERROR
            End If
            On Error GoTo ErrorHandler

            On Error Resume Next
            IO.File.Delete(sFinger2File)
            If Err.Number <> 0 Then
                m_LastError = "Pausing. Unable to delete a file '" & sFinger2File & "'. " & Err.Description
                Me.m_Paused = True
                Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                Return RETURN_ERROR
            End If
            On Error GoTo ErrorHandler

            sFinger2File = Replace(sFinger2File, ".WSQ", ".BMP", 1, , CompareMethod.Text)
            On Error Resume Next
            IO.File.SetAttributes(sFinger2File, IO.FileAttributes.Normal)
            If Err.Number <> 0 Then
                m_LastError = "Pausing. Unable to set attributes on a file '" & sFinger2File & "'. " & Err.Description
                Me.m_Paused = True
                Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                Return RETURN_ERROR
            End If
            On Error GoTo ErrorHandler

            On Error Resume Next
            IO.File.Delete(sFinger2File)
            If Err.Number <> 0 Then
                m_LastError = "Pausing. Unable to delete a file '" & sFinger2File & "'. " & Err.Description
                Me.m_Paused = True
                Me.m_PausedEnd = DateAdd(DateInterval.Minute, 5, Now)
                Return RETURN_ERROR
            End If
            On Error GoTo ErrorHandler


        End If


        m_ScreenLog.PostMessageToForm("Prints Sent.", Me.lblStatus)
        CheckQueueWSQ = 0
        Exit Function

ErrorHandler:
        m_LastError = "CheckQueueWSQ failed. " & Err.Description
        Call ServerDisconnected()
        Return RETURN_ERROR

    End Function

    ''' <summary>
    ''' Clears the pause once m_PausedEnd has passed: a five-minute pause set at 10:00 returns True
    ''' until 10:05, and the first check after that returns False and resumes sending.
    ''' </summary>
    Private Function IsPaused() As Boolean

        If Not m_Paused Then
            Return False
        End If

        If m_PausedEnd <= Now Then
            m_Paused = False
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Removes line breaks and surrounding spaces from a file-service error and rewords the one
    ''' 'cannot locate the resource' message so that it names the server.
    ''' </summary>
    Private Function FIOCError(ByRef sErr As String) As String
        Dim sError As String
        sError = Trim(Replace(sErr, vbCrLf, ""))
        If sError = "The system cannot locate the resource specified." Then
            sError = "The system cannot locate Server specified."
        End If

        Return sError

    End Function
    ''' <summary>
    ''' Alternates fake results: count 0 sets HIT and moves to 1, 1 sets NO HIT and moves to 2, and
    ''' 2 is reset to 0 on the next capture so the cycle repeats. A negative count is set to 0
    ''' first.
    ''' </summary>
    Private Sub TestModeSimulateHits()
        If Me.m_TestModeCount <= 0 Then Me.m_TestModeCount = 0 'JUST IN CASE OF AN OVERFLOW

        If Me.m_TestModeCount >= 2 Then Me.m_TestModeCount = 0

        If Me.m_TestModeCount = 0 Then
            Me.m_bSendHitToDevice = True
        ElseIf Me.m_TestModeCount = 1 Then
            Me.m_bSendNoHitToDevice = True
        End If

        Me.m_TestModeCount = Me.m_TestModeCount + 1

    End Sub
    ''' <summary>
    ''' Asks the user to confirm the serial number read from the connected device, then stores it in
    ''' the local ini and the HTA pages. An empty answer leaves m_SerialNumber empty, so
    ''' TimerProcess asks again on the next tick.
    ''' </summary>
    Private Function ReadAndStoreSerialNumber() As Integer
        Const RETURN_ERROR As Integer = 1
        Dim iRC As Integer
        Dim oCFG As CFG.clsCFG

        If m_SerialNumber.Length > 0 Then Return 0

        If m_oMUGBlueCheck.IsConnected = False Then
            m_LastError = "BlueCheck is not connected."
            Return 0 'We should return a zero so the sending of data occurs
        End If

        Dim sSerialNumber As String

        oCFG = New CFG.clsCFG
        oCFG.OpenCfgFile(m_Path & m_CfgLocalFile)

        sSerialNumber = m_oMUGBlueCheck.GetSerialNumber

        frmSerialNumber.SerialNumber = sSerialNumber
        frmSerialNumber.Display()
        ' The dialog's answer replaces m_SerialNumber whether or not it matches what the device
        ' reported.
        m_SerialNumber = frmSerialNumber.SerialNumber
        If m_SerialNumber.Length <= 0 Then
            m_LastError = "Please enter the Blue Check Serial Number."
            Return RETURN_ERROR
        End If

        oCFG.SetVal("Serial Number", m_SerialNumber)
        oCFG.SaveCfgFile(m_Path & m_CfgLocalFile)
        iRC = SaveSerialNumber(m_SerialNumber)
        If iRC = 0 Then
            iRC = PutBCCNDeviceInHTA(m_SerialNumber)
            If iRC = 0 Then Return 0
        End If
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Scans the current user's Bluetooth stack registry data; an entry's non-empty ENTRYNAME2 is
    ''' taken as the serial number, and a PORTNAME under its SCORIGINAL subkey supplies the port and
    ''' ends the search. A missing key returns 0 with Found False, so Init goes on to ask the user.
    ''' </summary>
    Private Function ReadToshibaRegistry(ByRef Port As String, ByRef SerialNumber As String, ByRef Found As Boolean) As Integer
        Dim oReg As Microsoft.Win32.RegistryKey
        Dim oRegConfig As Microsoft.Win32.RegistryKey
        Dim oRegBCDevice As Microsoft.Win32.RegistryKey
        Dim aPort As Byte()
        Dim sData As String

        Const RETURN_ERROR As Integer = 1

        On Error GoTo ErrorHandler

        Port = ""
        SerialNumber = ""
        Found = False

        oReg = Microsoft.Win32.Registry.CurrentUser
        oRegConfig = oReg.OpenSubKey("Software\Toshiba\BluetoothStack\V1.0\EZC\DATA")
        If oRegConfig Is Nothing Then Return 0

        Dim aEntries() As String

        aEntries = oRegConfig.GetSubKeyNames()
        For Each Entry As String In aEntries
            If Not Found Then
                oRegBCDevice = oRegConfig.OpenSubKey(Entry)
                sData = oRegBCDevice.GetValue("ENTRYNAME2")
                If Len(sData) > 0 Then
                    SerialNumber = sData
                    oRegBCDevice = oRegBCDevice.OpenSubKey("SCORIGINAL")
                    If Not oRegBCDevice Is Nothing Then
                        aPort = oRegBCDevice.GetValue("PORTNAME")
                        If Not aPort Is Nothing Then
                            Dim i As Integer = LBound(aPort)
                            sData = ""
                            Do Until i > UBound(aPort)
                                ' Zero bytes are skipped and the rest read as characters, so a
                                ' port name stored with zero padding reads as plain text; 'COM5'
                                ' then becomes '5'.
                                If aPort(i) > 0 Then
                                    sData = sData & Chr(aPort(i))
                                End If
                                i = i + 1
                            Loop
                            Port = Replace(sData, "COM", "")
                            Found = True
                        End If
                    End If
                End If
            End If
        Next Entry

        Return 0
        Exit Function
ErrorHandler:
        m_LastError = "ReadToshibaRegistry failed. " & Err.Description
        Return RETURN_ERROR

    End Function

    ''' <summary>
    ''' A failed logon clears m_LogonSuccess, which stops captures and WSQ submissions when Prompt
    ''' For User Name is set; success stores the user name that GetSendPrefix and SearchWSQ send.
    ''' </summary>
    Private Sub mnuLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogon.Click
        On Error GoTo ErrorHandler
        Dim form As frmLogon = New frmLogon()
        form.LogonTitle = m_LogonTitle
        form.FPSURL = m_FPSURL
        form.Display()
        If form.LogonSuccess = False Then
            'Start over
            Me.m_LogonSuccess = False
            m_ScreenLog.PostMessageToForm("Logon was NOT successful.", Me.lblStatus)
        Else
            'Start processing queue
            Me.m_LogonSuccess = True
            m_SubmitUserName = form.UserName
            m_ScreenLog.PostMessageToForm("Logon was successful. Welcome '" & m_SubmitUserName & "'.", Me.lblStatus)
        End If
        Exit Sub

ErrorHandler:
        MsgBox("Logon failed. " & Err.Description, MsgBoxStyle.OkOnly, "BlueCheck Logon")


    End Sub
    ''' <summary>
    ''' Lets the user pick a Bluetooth port in frmBlueToothPorts; Found is set only when a numeric
    ''' port is chosen, and the chosen device name becomes the serial number. ContinueIfError is
    ''' passed to the dialog unchanged.
    ''' </summary>
    Private Function ReadListBlueChecks(ByRef Port As String, ByRef SerialNumber As String, ByRef Found As Boolean, ByRef ContinueIfError As Boolean) As Integer
        Const RETURN_ERROR As Integer = 1
        On Error GoTo ErrorHandler
        Port = ""
        SerialNumber = ""
        Found = False
        frmBlueToothPorts.Port = ""
        frmBlueToothPorts.Device = ""
        frmBlueToothPorts.ContinueIfError = ContinueIfError
        frmBlueToothPorts.Display()
        If IsNumeric(frmBlueToothPorts.Port) Then
            Port = frmBlueToothPorts.Port
            SerialNumber = frmBlueToothPorts.Device
            Found = True
        End If

        Return 0
ErrorHandler:
        m_LastError = "ReadListBlueChecks failed. " & Err.Description
        Return RETURN_ERROR

    End Function
    ''' <summary>
    ''' Reports the device connection to the FPS service when that is enabled, the server shows as
    ''' connected and the device is connected with a known serial number. After the first report it
    ''' repeats at most every 15 seconds.
    ''' </summary>
    Private Function NotifyServer() As Integer
        Const RETURN_ERROR As Integer = 1
        On Error GoTo ErrorHandler

        If m_NotifyServerOnConnection = False Then Return 0
        If m_FPSURL.Length <= 0 Then Return 0
        If m_SerialNumber.Length <= 0 Then Return 0
        ' Relies on the exact text that ServerConnected writes to the status strip.
        If Me.tssServerStatus.Text <> "Server: Connected" Then Return 0
        If Me.m_oMUGBlueCheck Is Nothing Then Return 0
        If Me.m_oMUGBlueCheck.IsConnected = False Then Return 0

        If Me.m_Notified Then
            If Me.m_TimeToNotify > Now Then
                Return 0
            End If
        End If

        Dim oFPS As FPS.FPS = New FPS.FPS
        Dim sErr As String
        Dim bSuccess As Boolean
        oFPS.Url = m_FPSURL
        Me.m_Notified = True
        ' The next time is set before the call, so a failed report also waits 15 seconds before it
        ' is tried again.
        Me.m_TimeToNotify = DateAdd(DateInterval.Second, 15, Now)
        oFPS.DeviceConnected(m_SerialNumber, bSuccess, sErr)
        If bSuccess = False Then
            m_LastError = sErr
            Return RETURN_ERROR
        End If

        Return 0

        Exit Function
ErrorHandler:
        m_LastError = "ReadListBlueChecks failed. " & Err.Description
        Return RETURN_ERROR

    End Function
End Class
