Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the program's private members, pumps its message loop and answers its modal dialogs.
''' A program is started in a new temporary folder holding VelreVan.ini, with the scanner stand-in
''' playing COM1 from the folder "scanner" beside it.
''' </summary>
Friend Module Helpers
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    Public Function CallPrivate(ByVal o As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return o.GetType().GetMethod(Name, Flags).Invoke(o, Args)
    End Function

    Public Function Member(ByVal o As Object, ByVal Name As String) As Object
        Dim oProperty As PropertyInfo = o.GetType().GetProperty(Name, Flags)
        If oProperty IsNot Nothing Then Return oProperty.GetValue(o, Nothing)
        Return o.GetType().GetField(Name, Flags).GetValue(o)
    End Function

    Public Sub SetMember(ByVal o As Object, ByVal Name As String, ByVal Value As Object)
        o.GetType().GetField(Name, Flags).SetValue(o, Value)
    End Sub

    Public Sub Click(ByVal o As Object, ByVal Name As String)
        CType(Member(o, Name), Object).PerformClick()
    End Sub

    ''' False while a file the program or a stand-in is rewriting cannot be read yet.
    Private Function DoneYet(ByVal Done As Func(Of Boolean)) As Boolean
        Try
            Return Done()
        Catch ex As IO.IOException
            Return False
        End Try
    End Function

    Public Function WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Integer = 15) As Boolean
        Dim dEnd As DateTime = Now.AddSeconds(Seconds)
        Do Until DoneYet(Done)
            If Now > dEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Runs Answer on the next form of type T that opens, e.g. a dialog the program shows modally.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal Answer As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms
                                        If TypeOf oForm Is T AndAlso oForm.Visible Then
                                            oTimer.Stop()
                                            Answer(CType(oForm, T))
                                            Exit For
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
    End Sub

    Public Function NewFolder() As String
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    ''' <summary>
    ''' Starts the program's window in a new folder; Ini is the text of its VelreVan.ini, or Nothing
    ''' for none.
    ''' </summary>
    Public Function StartVelreVan(ByVal Ini As String, Optional ByVal SerialNumber As String = "BCII0042") As VelreVan.frmVelreVan
        Dim sDir As String = NewFolder()
        If Ini IsNot Nothing Then IO.File.WriteAllText(IO.Path.Combine(sDir, "VelreVan.ini"), Ini)
        IO.Directory.CreateDirectory(IO.Path.Combine(sDir, "scanner", "COM1", "capture"))
        IO.File.WriteAllText(IO.Path.Combine(sDir, "scanner", "COM1", "serial.txt"), SerialNumber)
        Environment.SetEnvironmentVariable("BLUECHECK_DIR", IO.Path.Combine(sDir, "scanner"))
        Environment.CurrentDirectory = sDir
        Return New VelreVan.frmVelreVan
    End Function

    Public Function ScannerFile(ByVal Name As String, Optional ByVal Port As String = "COM1") As String
        Return IO.Path.Combine(Environment.CurrentDirectory, "scanner", Port, Name)
    End Function

    Public Function Shown(Optional ByVal Port As String = "COM1") As String
        Dim sFile As String = ScannerFile("display.txt", Port)
        Return If(IO.File.Exists(sFile), IO.File.ReadAllText(sFile), "")
    End Function

    Public Function Connected(ByVal oForm As Form) As Boolean
        Return WaitFor(Function() Member(oForm, "tssBlueCheckStatus").Text = "Blue Check: Connected")
    End Function

    ''' <summary>
    ''' Drops a print (and its WSQ) into the scanner's capture folder, where the scanner takes it.
    ''' </summary>
    Public Sub Capture(ByVal Name As String, Optional ByVal Shade As Integer = 0)
        IO.File.WriteAllBytes(ScannerFile(IO.Path.Combine("capture", Name & ".wsq")), New Byte() {1, 2, 3, CByte(Shade)})
        IO.File.WriteAllBytes(ScannerFile(Name & ".bmp"), PrintImage(Shade))
        IO.File.Move(ScannerFile(Name & ".bmp"), ScannerFile(IO.Path.Combine("capture", Name & ".bmp")))
    End Sub

    Public Function PrintImage(ByVal Shade As Integer) As Byte()
        Using oBitmap As New Drawing.Bitmap(8, 8), oStream As New IO.MemoryStream
            oBitmap.SetPixel(0, 0, Drawing.Color.FromArgb(Shade, Shade, Shade))
            oBitmap.Save(oStream, Drawing.Imaging.ImageFormat.Bmp)
            Return oStream.ToArray()
        End Using
    End Function

    Public Function QueueFiles() As String()
        Return IO.Directory.GetFiles(IO.Path.Combine(Environment.CurrentDirectory, "queue")).Select(Function(s) IO.Path.GetFileName(s)).OrderBy(Function(s) s).ToArray()
    End Function

    Public Const Ini As String = "BC COMM Port: 1" & vbLf & "Serial Number: BCII0042" & vbLf & "FIO URL: http://127.0.0.1:1/files/" & vbLf & "Submit Directory: submit\" & vbLf & "Start Minimized: N" & vbLf
End Module
