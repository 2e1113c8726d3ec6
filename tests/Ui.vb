''' <summary>
''' Starts Form1 as the program does, through its default instance on a UI thread of its own, and
''' lets each test act on it there.
''' </summary>
Public Module Ui
    Public ReadOnly Main As Form1 = Start()

    Private Function Start() As Form1
        Dim ready As New Threading.ManualResetEvent(False)
        Dim form As Form1 = Nothing
        Dim thread As New Threading.Thread(Sub()
                                               ' Under Mono, Reset restores only the settings read so far, so all are read first.
                                               For Each setting As Configuration.SettingsProperty In dNotesClient.My.Settings.Properties
                                                   Dim value As Object = dNotesClient.My.Settings(setting.Name)
                                               Next
                                               dNotesClient.My.Settings.Reset()
                                               form = dNotesClient.My.MyProject.Forms.Form1
                                               AddHandler form.Shown, Sub() ready.Set()
                                               Application.Run(form)
                                           End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        ready.WaitOne()
        Return form
    End Function

    Public Function Run(work As Func(Of Object)) As Object
        Return Main.Invoke(work)
    End Function

    Public Sub Run(work As Action)
        Main.Invoke(work)
    End Sub

    Public Sub WaitFor(done As Func(Of Object))
        Dim deadline As DateTime = Now.AddSeconds(10)
        Do Until Run(done)
            If Now > deadline Then Throw New TimeoutException()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Sub Send(channel As Short, state As NotesRx.State, text As String, Optional from As String = "127.0.0.1")
        Dim note As New NotesRx With {.Channel = channel, .ShowState = state, .Position = 3, .Count = 12, .Name = "Deck", .Text = text}
        SendBytes(note.CreatePacket(), from)
    End Sub

    ''' <summary>
    ''' Picks the channel in Form1 and sends it a note, and returns once Form1 shows it.
    ''' </summary>
    Public Sub ShowNote(channel As Short, text As String)
        Run(Sub() Main.channel_lbl(channel).PerformClick())
        Send(channel, NotesRx.State.Connected_Show, text)
        WaitFor(Function() Main.CurrentText = text)
    End Sub

    Public Sub SendBytes(packet As Byte(), Optional from As String = "127.0.0.1")
        Using client As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Parse(from), 0))
            client.Send(packet, packet.Length, "127.0.0.1", Form1.NotesPort)
        End Using
    End Sub

    ''' <summary>
    ''' What the display shows after its next paint.
    ''' </summary>
    Public Function Shot() As Bitmap
        Return Run(Function()
                       Dim bmp As New Bitmap(Main.d_form.Width, Main.d_form.Height)
                       Main.d_form.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                       Return bmp
                   End Function)
    End Function

    Public Function Count(bmp As Bitmap, color As Color, area As Rectangle) As Integer
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                If bmp.GetPixel(x, y).ToArgb() = color.ToArgb() Then Count += 1
            Next
        Next
    End Function

    Public Function Has(bmp As Bitmap, color As Color, area As Rectangle) As Boolean
        Return Count(bmp, color, area) > 0
    End Function

    ''' <summary>
    ''' Clicks a button that opens a modal dialog and returns the dialog once it is open.
    ''' </summary>
    Public Function OpenDialog(Of T As Form)(button As Button) As T
        Main.BeginInvoke(New Action(AddressOf button.PerformClick))
        WaitFor(Function() Application.OpenForms.OfType(Of T).Any(Function(f) f.Visible))
        Return Run(Function() Application.OpenForms.OfType(Of T).First())
    End Function
End Module
