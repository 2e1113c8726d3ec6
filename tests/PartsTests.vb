''' <summary>
''' Exercises NotesRx packet round trips, udp_listener_class port handling, CountDown colour phases
''' and dbForm's text measuring, each on its own. The listener test binds a port first to make the
''' listener fail, and closes the one box it raises. The listener test and the width test go through
''' Ui's Form1 only to run on its UI thread or to use its display form.
''' </summary>
Public Class PartsTests

    <Fact>
    Public Sub ParsePacket_reads_what_CreatePacket_wrote_and_rejects_bad_packets_unchanged()
        ' The é in the name and the carriage return in the text check the text encoding, and the
        ' carriage return comes back as a line feed.
        Dim sent As New NotesRx With {.Channel = 5, .ShowState = NotesRx.State.Connected_Show, .Position = 7, .Count = 9, .Name = "Déck", .Text = "a" & vbCr & "b"}
        Dim packet As Byte() = sent.CreatePacket()
        Dim got As New NotesRx
        Assert.Equal(NotesRx.ParseResult.Success, got.ParsePacket(packet, Net.IPAddress.Loopback))
        Assert.Equal({5S, 7S, 9S}, {got.Channel, got.Position, got.Count})
        Assert.Equal(NotesRx.State.Connected_Show, got.ShowState)
        Assert.Equal("Déck", got.Name)
        Assert.Equal("a" & vbLf & "b", got.Text)
        Assert.Equal(Net.IPAddress.Loopback, got.RemoteIP)

        ' 29 bytes are too short for a header, one changed first byte makes the header malformed,
        ' and one byte missing makes the length disagree.
        Assert.Equal(NotesRx.ParseResult.Fail_Packet_Header_Missing, got.ParsePacket(packet.Take(29).ToArray(), Net.IPAddress.Any))
        Dim renamed As Byte() = packet.ToArray()
        renamed(0) = AscW("x"c)
        Assert.Equal(NotesRx.ParseResult.Fail_Packet_Header_Malformed, got.ParsePacket(renamed, Net.IPAddress.Any))
        Assert.Equal(NotesRx.ParseResult.Fail_Packet_Length_Incorrectly_Reported, got.ParsePacket(packet.Take(packet.Length - 1).ToArray(), Net.IPAddress.Any))
        Assert.Equal(NotesRx.ParseResult.Fail_Packet_Length_Incorrectly_Reported, got.LastResult)
        ' Failed parses leave the fields from the last good packet as they were and record only
        ' LastResult.
        Assert.Equal("Déck", got.Name)
        Assert.Equal(Net.IPAddress.Loopback, got.RemoteIP)
    End Sub

    <Fact>
    Public Sub The_listener_moves_to_a_new_port_on_ReStart_and_reports_a_taken_port_once()
        Dim received As NotesRx = Nothing
        Dim receive = Sub(port As Integer, text As String)
                          Dim packet As Byte() = New NotesRx With {.Channel = 1, .Text = text}.CreatePacket()
                          Using client As New Net.Sockets.UdpClient()
                              ' Sent on each try, as the listener may not have bound the port yet.
                              WaitFor(Function()
                                          client.Send(packet, packet.Length, "127.0.0.1", port)
                                          Return received IsNot Nothing AndAlso received.Text = text
                                      End Function)
                          End Using
                          Assert.Equal(text, received.Text)
                      End Sub
        ' The listener's reports are windows titled "dNotes Client" that are not Main.
        Dim boxes = Function() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = "dNotes Client" And f IsNot Main).ToArray()
        Dim closeTheOneBox = Sub()
                                 WaitFor(Function() boxes().Any())
                                 Run(Sub() boxes().Single().Close())
                                 ' After a one-second pause a second box must not have opened, so
                                 ' the taken port is reported only once.
                                 Threading.Thread.Sleep(1000)
                                 Assert.Empty(Run(boxes))
                             End Sub
        ' ExclusiveAddressUse on NotesPort + 1 stops the listener from binding that port.
        Using taken As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Dgram, Net.Sockets.ProtocolType.Udp) With {.ExclusiveAddressUse = True}
            taken.Bind(New Net.IPEndPoint(Net.IPAddress.Any, Form1.NotesPort + 1))
            ' The listener is built on the UI thread so its report box has a message loop.
            Dim listener As udp_listener_class = Run(Function() New udp_listener_class(Form1.NotesPort + 1))
            AddHandler listener.NewNote_Rx, Sub(sender, e) received = e.rxNote
            closeTheOneBox()
            Run(Sub() listener.ReStart(Form1.NotesPort + 2))
            receive(Form1.NotesPort + 2, "started")
            Run(Sub() listener.ReStart(Form1.NotesPort + 3))
            receive(Form1.NotesPort + 3, "moved")
            Assert.Equal(Form1.NotesPort + 3, listener.Port)
            ' Moving back onto the taken port also leaves the listener stopped.
            Run(Sub() listener.ReStart(Form1.NotesPort + 1))
            closeTheOneBox()
        End Using
    End Sub

    <Fact>
    Public Sub The_countdown_turns_amber_then_red_and_stops_at_zero()
        Dim cd As New CountDown With {.AmberDuration = TimeSpan.FromSeconds(30), .RedDuration = TimeSpan.FromSeconds(10)}
        ' With amber at 30 s and red at 10 s, 45 s left is green, while just under 30 s left is
        ' amber and just under 10 s left is red.
        cd.Go(TimeSpan.FromSeconds(45))
        Assert.Equal(cd.GreenColor, cd.Color)
        cd.Go(TimeSpan.FromSeconds(30))
        Assert.Equal(cd.AmberColor, cd.Color)
        cd.Go(TimeSpan.FromSeconds(10))
        Assert.Equal(cd.RedColor, cd.Color)
        ' While running, a new duration is refused and the duration stays at 10 s.
        cd.TryNewDuration(TimeSpan.FromMinutes(5))
        Assert.Equal(TimeSpan.FromSeconds(10), cd.Duration)
        cd.Go(TimeSpan.Zero)
        ' After 50 ms past zero, StopAtZero holds the time remaining at zero, and turning it off
        ' lets the count go below zero.
        Threading.Thread.Sleep(50)
        Assert.Equal(TimeSpan.Zero, cd.TimeRemaining())
        cd.StopAtZero = False
        Assert.True(cd.TimeRemaining() < TimeSpan.Zero)
        cd.Reset(New TimeSpan(0, 4, 7))
        ' 4 minutes 7 seconds formats as "04:07".
        Assert.Equal("04:07", cd.TimeRemaining(CountDown.Format.HoursLeadingZeroMinutesSeconds))
    End Sub

    <Fact>
    Public Sub MeasureDisplayStringWidth_grows_with_the_text_until_it_wraps()
        Using bmp As New Bitmap(10, 10), g As Graphics = Graphics.FromImage(bmp), font As New Font("DejaVu Sans", 20)
            Dim one As Integer = Main.d_form.MeasureDisplayStringWidth(g, "word", font)
            Assert.True(one > 1)
            Assert.True(Main.d_form.MeasureDisplayStringWidth(g, "word word", font) > one)
            ' Two hundred words stay between 900 and 1001 pixels wide, so the measure wraps near
            ' 1000 pixels rather than growing without limit.
            Assert.InRange(Main.d_form.MeasureDisplayStringWidth(g, String.Join(" ", Enumerable.Repeat("word", 200)), font), 900, 1001)
        End Using
    End Sub
End Class
