' Finds Windows serial ports backed by Bluetooth and returns those whose paired device name starts
' with "BC". It queries WMI Win32_SerialPort for PNP IDs beginning with BTHENUM and takes the
' 12-character device address from each ID. It then reads the device name from the registry
' through GetBluetoothRegistryName and RemoveEndingNulls. Matches go into the caller's paired
' ByRef arrays, and the count goes into NumPorts.
Imports InTheHand.Net.Bluetooth
Imports System.Management
Imports Microsoft.Win32
Imports System.Text

Public Class clsBlueToothPorts
    Private m_LastError As String
    Public ReadOnly Property LastError() As String
        Get
            Return m_LastError
        End Get
    End Property
    Public Function GetBlueToothPorts(ByRef DeviceName() As String, ByRef Ports() As Integer, ByRef NumPorts As Integer) As Integer

        Dim wmi As ManagementObject
        Dim port As Integer
        Dim Output As String
        Dim Address As String
        Dim BlueDeviceName As String

        Dim PortObject As Object
        Dim query As ObjectQuery
        Dim searcher As ManagementObjectSearcher
        Dim queryCollection As ManagementObjectCollection

        ' The result stays 1 on an early exit or an error, so only a full pass of the loop returns
        ' 0.
        GetBlueToothPorts = 1
        NumPorts = 0
        ' Any runtime error jumps to the handler, such as a PNP ID with fewer than five ampersand
        ' fields or a non-numeric port suffix. Entries already added stay in the arrays, and
        ' NumPorts still counts them.
        On Error GoTo GetBlueToothPortsErr

        If BluetoothRadio.IsSupported = False Then
            m_LastError = "Bluetooth Radio is not supported."
            Exit Function
        End If

        ' First we check for the Bluetooth API

        Dim Manager As New ManagementScope("root\cimv2")
        Manager.Connect()
        query = New ObjectQuery("select DeviceId, PNPDeviceID from Win32_SerialPort where PNPDeviceID like 'BTHENUM%'")
        searcher = New ManagementObjectSearcher(Manager, query)
        queryCollection = searcher.Get()

        For Each wmi In queryCollection
            Output = wmi("PNPDeviceID")
            If (Output.Contains("BTHENUM")) Then
                Dim str() As String
                str = Output.Split("&")
                ' The fifth ampersand field may carry an underscore suffix, so only the part
                ' before the first underscore is kept as the address.
                Address = str(4).Split("_")(0)                'sometimes it contains last two digits of address like "0123_02"
                If (Address.Length = 12) Then
                    If (Address <> "000000000000") Then
                        PortObject = wmi("DeviceId")
                        ' A DeviceId such as "COM7" gives "7" from the fourth character on, which
                        ' is implicitly converted to the Integer 7.
                        port = Mid(PortObject, 4)
                        BlueDeviceName = GetBluetoothRegistryName(Address)
                        ' The device name is compared case-insensitively, so "bc..." and "BC..."
                        ' both match. A missing name gives "", which never matches.
                        If (UCase(Left(BlueDeviceName, 2)) = "BC") Then
                            ' Both arrays grow by one per match, so DeviceName(i) and Ports(i)
                            ' stay paired. With no match, neither array is touched.
                            ReDim Preserve DeviceName(NumPorts)
                            DeviceName(NumPorts) = BlueDeviceName
                            ReDim Preserve Ports(NumPorts)
                            Ports(NumPorts) = port
                            NumPorts = NumPorts + 1
                        End If
                    End If
                End If
            End If
        Next

        GetBlueToothPorts = 0
        Exit Function

GetBlueToothPortsErr:
        m_LastError = "GetBlueToothPorts failed. " & Err.Description
        Exit Function    'Ignore Error and do nothing
    End Function
    Private Function GetBluetoothRegistryName(ByRef address As String) As String
        Dim Ret As String = ""
        Dim pRegKey, BluetoothDeviceAddressRegKey As String
        Dim BthKey As Microsoft.Win32.RegistryKey
        Dim bytBuff() As Byte

        pRegKey = "SYSTEM\CurrentControlSet\Services\BTHPORT\Parameters\Devices"
        ' The device key is the BTHPORT Devices key with the bare 12-character address appended as
        ' a subkey name.
        BluetoothDeviceAddressRegKey = String.Format("{0}\{1}", pRegKey, address)

        BthKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(BluetoothDeviceAddressRegKey)
        If Not BthKey Is Nothing Then
            bytBuff = BthKey.GetValue("Name")
            If Not bytBuff Is Nothing Then
                ' The Name value is raw bytes decoded as ASCII. It may carry trailing NUL padding,
                ' which RemoveEndingNulls trims.
                Ret = Encoding.ASCII.GetString(bytBuff)
                RemoveEndingNulls(Ret)
            End If
            BthKey.Close()
        End If

        Return Ret
    End Function

    Private Sub RemoveEndingNulls(ByRef StringVal As String)
        If StringVal Is Nothing Then
            Return
        End If
        If Len(StringVal) <= 0 Then
            Return
        End If

        ' Splitting with a limit of 2 keeps only the text before the first NUL. For example,
        ' "BC-12" followed by two NULs gives "BC-12", and a string with no NUL comes back
        ' unchanged.
        StringVal = Split(StringVal, Chr(0), 2)(0)

    End Sub

End Class
