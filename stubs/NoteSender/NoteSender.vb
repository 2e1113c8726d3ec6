''' <summary>
''' Stand-in for the presentation program's add-in that sends the notes, which is not to be had
''' here. It builds one note with the client's own NotesRx from its command line and sends it to
''' this machine on Form1's port, once, or once a second until stopped with --repeat.
''' Usage: NoteSender channel state position count name text [--repeat]
''' (state: 0 Disconnected, 1 Connected_No_Show, 2 Connected_Show)
''' </summary>
Module NoteSender

    Sub Main(ByVal args As String())
        Dim note As New dNotesClient.NotesRx With {.Channel = args(0), .ShowState = args(1), .Position = args(2), .Count = args(3), .Name = args(4), .Text = args(5)}
        Using client As New System.Net.Sockets.UdpClient
            Do
                Dim packet As Byte() = note.CreatePacket()
                client.Send(packet, packet.Length, "127.0.0.1", dNotesClient.Form1.NotesPort)
                If Not args.Contains("--repeat") Then Exit Do
                System.Threading.Thread.Sleep(1000)
            Loop
        End Using
    End Sub
End Module
