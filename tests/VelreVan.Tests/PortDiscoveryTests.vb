Imports Microsoft.Win32

''' <summary>
''' Init finding the scanner's port when VelreVan.ini names none.
''' </summary>
Public Class PortDiscoveryTests
    ''' <summary>
    ''' Registry key under HKCU that Init reads when the ini names no port. The test writes a
    ''' numbered entry beneath it holding the device name and the port.
    ''' </summary>
    Private Const ToshibaKey As String = "Software\Toshiba\BluetoothStack\V1.0\EZC\DATA"

    <Fact>
    Public Sub ToshibaKeyGivesThePortAndSerialNumber()
        Using oEntry As RegistryKey = Registry.CurrentUser.CreateSubKey(ToshibaKey & "\0001")
            oEntry.SetValue("ENTRYNAME2", "BCII0042")
            ' PORTNAME is stored as UTF-16 bytes rather than a string, and ENTRYNAME2 holds the
            ' serial number that ends up in the ini.
            oEntry.CreateSubKey("SCORIGINAL").SetValue("PORTNAME", Text.Encoding.Unicode.GetBytes("COM1"))
        End Using
        Try
            Dim oForm = StartVelreVan("Start Minimized: N" & vbLf)
            Assert.True(Connected(oForm))
            Dim sIni As String = IO.File.ReadAllText("VelreVan.ini")
            ' Init writes the port number and the serial it found back into VelreVan.ini in the
            ' temp folder.
            Assert.Contains("BC COMM Port: 1", sIni)
            Assert.Contains("Serial Number: BCII0042", sIni)
            oForm.Dispose()
        Finally
            ' The registry subtree is removed even when an assert fails, so no key is left behind
            ' for later tests.
            Registry.CurrentUser.DeleteSubKeyTree("Software\Toshiba")
        End Try
    End Sub

    <Fact>
    Public Sub WithoutKeyOrRadioInitFailsWithTheReason()
        Dim oForm = StartVelreVan("Start Minimized: N" & vbLf)
        ' The timer is stopped so that Init runs only through the direct call below.
        Member(oForm, "TimerProcess").Enabled = False
        SetMember(oForm, "m_InitFailureCount", 2)
        Assert.Equal(1, CallPrivate(oForm, "Init"))
        Assert.Contains("port was not found", Member(oForm, "m_LastError"))
        Dim oPorts As New VelreVan.clsBlueToothPorts
        ' Without a Bluetooth radio, GetBlueToothPorts returns 1 and gives the reason in
        ' LastError.
        Assert.Equal(1, oPorts.GetBlueToothPorts(Nothing, Nothing, 0))
        Assert.Equal("Bluetooth Radio is not supported.", oPorts.LastError)
        oForm.Dispose()
    End Sub

    <Fact>
    Public Sub ChosenDeviceIsParsedFromTheList()
        Dim oList As New VelreVan.frmBlueToothPorts
        Member(oList, "cmbDevices").Items.Add("BCII0042 - COMPORT: 12")
        Member(oList, "cmbDevices").SelectedIndex = 0
        ' OK splits "BCII0042 - COMPORT: 12" into the device before " - " and the port after
        ' "COMPORT: ".
        CallPrivate(oList, "btnOK_Click", Nothing, EventArgs.Empty)
        Assert.Equal("BCII0042", oList.Device)
        Assert.Equal("12", oList.Port)
        ' The argument is passed ByRef, so the trimmed text is read back from the array. It is cut
        ' at the first null, which drops the trailing x too.
        Dim aArgs() As Object = {"BC01" & Chr(0) & Chr(0) & "x"}
        CallPrivate(New VelreVan.clsBlueToothPorts, "RemoveEndingNulls", aArgs)
        Assert.Equal("BC01", aArgs(0))
    End Sub
End Class
