''' <summary>
''' Lets the user pick a Bluetooth device and its COM port, leaving the choice in Port and Device
''' for the caller to read after Display returns. Load starts a timer, and its first tick asks
''' clsBlueToothPorts for the device and port lists. An error or an empty list closes the form, a
''' single device is taken without asking, and several devices fill the combo box for btnOK to split
''' back apart.
''' </summary>
Public Class frmBlueToothPorts

    'Track the state of the operation.
    Private m_Port As String = ""
    Private m_Device As String = ""
    Private m_ContinueIfError As Boolean = False

    Public Property ContinueIfError() As Boolean
        Get
            Return m_ContinueIfError
        End Get
        Set(ByVal Value As Boolean)
            m_ContinueIfError = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the COM port number as text; it keeps its earlier value when the form closes on an
    ''' error, on an empty list or through Cancel.
    ''' </summary>
    Public Property Port() As String
        Get
            Return m_Port
        End Get
        Set(ByVal Value As String)
            m_Port = Value
        End Set
    End Property

    Public Property Device() As String
        Get
            Return m_Device
        End Get
        Set(ByVal Value As String)
            m_Device = Value
        End Set
    End Property

    ''' <summary>
    ''' The form is shown modally, so Port and Device are final once this returns.
    ''' </summary>
    Public Sub Display()

        Me.ShowDialog()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' The Click event automatically sets the DialogResult
        ' property of the form that is assigned to the 
        ' DialogResult property of the button to Cancel.

        Me.Close()

    End Sub


    ''' <summary>
    ''' The lookup is left to the timer's first tick, so it runs from the message loop after Load
    ''' has returned rather than inside it.
    ''' </summary>
    Private Sub frmBlueToothPorts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub


    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick


        Dim Devices() As String
        Dim Ports() As Integer
        Dim ix As Integer
        Dim numdevices As Integer

        ' Disabling the timer before the lookup makes it run only once.
        Timer1.Enabled = False
        Dim oBlueToothPorts As New clsBlueToothPorts
        Dim RetCode As Integer
        RetCode = oBlueToothPorts.GetBlueToothPorts(Devices, Ports, numdevices)

        If RetCode <> 0 Then

            ' The text match ignores case, and the empty branch closes the form without a message.
            If m_ContinueIfError And InStr(oBlueToothPorts.LastError, "Bluetooth Radio is not supported", CompareMethod.Text) > 0 Then

            Else
                MsgBox(oBlueToothPorts.LastError)

            End If
            Me.Close()
            Return

        End If

        If numdevices <= 0 Then
            MsgBox("No BlueChecks found.")
            Me.Close()
            Return
        End If

        If numdevices = 1 Then
            m_Port = Ports(0)
            m_Device = Devices(0)
            Me.Close()
            Return
        End If

        cmbDevices.Items.Clear()
        For ix = 0 To numdevices - 1
            cmbDevices.Items.Add(Devices(ix) & " - " & "COMPORT: " & Ports(ix))
        Next
        cmbDevices.SelectedIndex = 0
        btnOK.Enabled = True

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Port As String, iComPortPos As Integer
        Port = cmbDevices.Text
        If Len(Trim(Port)) <= 0 Then
            MsgBox("Please select a device")
            Return
        End If
        iComPortPos = InStr(Port, "COMPORT: ")
        ' For "Dev - COMPORT: 5" the marker starts at position 7, so the device is the first 3
        ' characters, before the 3-character " - ", and the port is everything after the
        ' 9-character marker, "5".
        m_Device = Mid(Port, 1, iComPortPos - 4)
        Port = Mid(Port, iComPortPos + 9)
        m_Port = Port
        Me.Close()
    End Sub
End Class
