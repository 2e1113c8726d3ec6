''' <summary>
''' Main window: picks the channel and the test pattern, runs the countdown and opens the dialogs.
''' It owns the display (d_form) and the listener, and holds the state that dbForm draws.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' The UDP port the notes arrive on, on all addresses.
    ''' </summary>
    Public Const NotesPort As Integer = 9134
    ''' <summary>
    ''' A channel with no note for this many seconds shows as Disconnected.
    ''' </summary>
    Public Const NoteTimeoutSeconds As Integer = 5

    Public NoteArray(8) As NotesRx
    Public channel_lbl(8) As MyRadioButton
    Public CurrentChannel As Integer
    Public CurrentText As String = String.Empty
    Public CurrentPosition As Short
    Public CurrentCount As Short
    Public CurrentShowStatus As NotesRx.State = NotesRx.State.Disconnected
    Public state_justloaded As Boolean = True
    Public state_Sending_Message As Boolean = False
    Public Message As String = String.Empty
    Public CD As New CountDown
    Public d_form As dbForm
    Public d_bgimage As Bitmap
    Private WithEvents udp As udp_listener_class

    Public Enum TestPattern
        Notes
        Grid
        Black
        Font
    End Enum
    Public ShowTestPattern As TestPattern = TestPattern.Notes

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For i As Integer = 1 To 8
            NoteArray(i) = New NotesRx
            channel_lbl(i) = New MyRadioButton With {.Text = My.Settings.ch_btn_lbl(i), .Tag = i, .Appearance = Appearance.Button, .AutoSize = True}
            AddHandler channel_lbl(i).CheckedChanged, AddressOf channel_CheckedChanged
            flp_channels.Controls.Add(channel_lbl(i))
        Next
        For Each pattern As TestPattern In [Enum].GetValues(GetType(TestPattern))
            Dim rb As New MyRadioButton With {.Text = pattern.ToString, .Tag = pattern, .Checked = (pattern = ShowTestPattern), .AutoSize = True}
            AddHandler rb.CheckedChanged, AddressOf pattern_CheckedChanged
            flp_patterns.Controls.Add(rb)
        Next
        channel_lbl(My.Settings.channel).Checked = True
        CD.Reset(TimeSpan.FromMinutes(nud_cd_minutes.Value))

        d_form = New dbForm With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .ShowInTaskbar = False, .Text = "dNotes Display"}
        SetDisplay()
        d_form.Show()
        udp = New udp_listener_class(NotesPort)
        tmr_display_Tick(Me, EventArgs.Empty)
        tmr_display.Enabled = True
        state_justloaded = False
    End Sub

    ''' <summary>
    ''' Puts the display over the screen named by d_last_used_display, or the primary screen when
    ''' none matches, and sizes d_bgimage to it.
    ''' </summary>
    Public Sub SetDisplay()
        Dim target As Screen = Screen.PrimaryScreen
        For Each s As Screen In Screen.AllScreens
            If s.DeviceName = My.Settings.d_last_used_display Then target = s
        Next
        d_form.Bounds = target.Bounds
        d_bgimage = New Bitmap(target.Bounds.Width, target.Bounds.Height)
    End Sub

    ''' <summary>
    ''' Copies the note into the channel's own NotesRx, which keeps the clash count and the
    ''' previous sender. A sender other than the channel's last one counts as a clash.
    ''' </summary>
    Private Sub udp_NewNote_Rx(sender As Object, e As NotesEventArgs) Handles udp.NewNote_Rx
        Dim rx As NotesRx = e.rxNote
        If rx.Channel < 1 Or rx.Channel > 8 Then Return
        Dim note As NotesRx = NoteArray(rx.Channel)
        If note.HasReceived AndAlso Not note.RemoteIP.Equals(rx.RemoteIP) Then
            note.IPClashes += 1
            note.PreviousIP = note.RemoteIP
            note.PreviousTimeStamp = note.LastTimeStamp
        End If
        note.Name = rx.Name
        note.Text = rx.Text
        note.Position = rx.Position
        note.Count = rx.Count
        note.ShowState = rx.ShowState
        note.Channel = rx.Channel
        note.RemoteIP = rx.RemoteIP
        note.SetTimeStamp()
        If rx.Channel = CurrentChannel Then ShowChannelNote()
    End Sub

    ''' <summary>
    ''' Copies the selected channel's latest note to what the display draws.
    ''' </summary>
    Private Sub ShowChannelNote()
        Dim note As NotesRx = NoteArray(CurrentChannel)
        CurrentText = note.Text
        CurrentPosition = note.Position
        CurrentCount = note.Count
        CurrentShowStatus = note.ShowState
        If Not note.HasReceived OrElse (Now - note.LastTimeStamp).TotalSeconds > NoteTimeoutSeconds Then
            CurrentShowStatus = NotesRx.State.Disconnected
        End If
    End Sub

    Private Sub channel_CheckedChanged(sender As Object, e As EventArgs)
        If Not sender.Checked Then Return
        CurrentChannel = sender.Tag
        My.Settings.channel = CurrentChannel
        ' Saved at once, as the application framework's save on exit does nothing under Mono.
        My.Settings.Save()
        ShowChannelNote()
    End Sub

    Private Sub pattern_CheckedChanged(sender As Object, e As EventArgs)
        If sender.Checked Then ShowTestPattern = sender.Tag
    End Sub

    ''' <summary>
    ''' Takes the countdown options from My.Settings on every tick, so applied options show
    ''' without a restart, and repaints the display.
    ''' </summary>
    Private Sub tmr_display_Tick(sender As Object, e As EventArgs) Handles tmr_display.Tick
        CD.GreenColor = My.Settings.cd_color
        CD.AmberColor = My.Settings.cd_color_amber
        CD.RedColor = My.Settings.cd_color_red
        CD.AmberDuration = TimeSpan.FromMinutes(My.Settings.cd_duration_amber)
        CD.RedDuration = TimeSpan.FromMinutes(My.Settings.cd_duration_red)
        CD.StopAtZero = My.Settings.option_stop_at_zero
        ShowChannelNote()
        d_form.Invalidate()
    End Sub

    Private Sub btn_Go_Click(sender As Object, e As EventArgs) Handles btn_Go.Click
        CD.Go(TimeSpan.FromMinutes(nud_cd_minutes.Value))
    End Sub

    Private Sub btn_Reset_Click(sender As Object, e As EventArgs) Handles btn_Reset.Click
        CD.Reset(TimeSpan.FromMinutes(nud_cd_minutes.Value))
    End Sub

    Private Sub nud_cd_minutes_ValueChanged(sender As Object, e As EventArgs) Handles nud_cd_minutes.ValueChanged
        CD.TryNewDuration(TimeSpan.FromMinutes(nud_cd_minutes.Value))
    End Sub

    Private Sub ShowDialogOverMe(dlg As Form)
        Using dlg
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btn_Message_Click(sender As Object, e As EventArgs) Handles btn_Message.Click
        ShowDialogOverMe(New dlg_Send_Message)
    End Sub

    Private Sub btn_Options_Click(sender As Object, e As EventArgs) Handles btn_Options.Click
        ShowDialogOverMe(New dlg_options)
    End Sub

    Private Sub btn_Network_Click(sender As Object, e As EventArgs) Handles btn_Network.Click
        ShowDialogOverMe(New dlgNetwork)
    End Sub

    Private Sub btn_Diagnostics_Click(sender As Object, e As EventArgs) Handles btn_Diagnostics.Click
        Form2.Show()
    End Sub
End Class
