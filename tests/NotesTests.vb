<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class NotesTests

    <Fact>
    Public Sub A_note_for_the_selected_channel_shows_on_the_display_and_others_do_not()
        ShowNote(1, "first note")
        ' A note for another channel and a three-byte packet that is not a note are both sent
        ' after the channel 1 note.
        Send(2, NotesRx.State.Connected_Show, "other channel")
        SendBytes(New Byte() {1, 2, 3})
        WaitFor(Function() Main.NoteArray(2).Text = "other channel")
        ' Channel 2's note was stored, but the display must still hold channel 1's text.
        Assert.Equal("first note", Run(Function() Main.CurrentText))
        Dim bmp As Bitmap = Shot()
        ' The bottom-right pixel is the status corner: green here with a show, orange without one,
        ' red when disconnected.
        Assert.Equal(Color.Green.ToArgb(), bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).ToArgb())
        ' Send always sets Position 3 and Count 12, and these are looked for in yellow at the top
        ' left.
        Assert.True(Has(bmp, Color.Yellow, New Rectangle(0, 0, 300, 100)), "position / count")
        Assert.True(Has(bmp, Color.White, New Rectangle(0, 100, bmp.Width, 200)), "note text")
    End Sub

    <Fact>
    Public Sub The_corner_turns_orange_without_a_show_and_red_after_silence()
        ' No other test sends to channel 6, so it has no note yet and starts Disconnected, shown
        ' in red.
        Run(Sub() Main.channel_lbl(6).PerformClick())
        Dim corner = Function() Shot().GetPixel(Main.d_form.Width - 1, Main.d_form.Height - 1).ToArgb()
        Assert.Equal(Color.Red.ToArgb(), corner())
        Send(6, NotesRx.State.Connected_No_Show, "no show")
        WaitFor(Function() Main.CurrentText = "no show")
        Assert.Equal(Color.Orange.ToArgb(), corner())
        ' Sleeping 6 seconds passes the 5-second NoteTimeoutSeconds with no new note, so
        ' ShowChannelNote reports Disconnected on a later tick.
        Threading.Thread.Sleep((Form1.NoteTimeoutSeconds + 1) * 1000)
        WaitFor(Function() Main.CurrentShowStatus = NotesRx.State.Disconnected)
        Assert.Equal(Color.Red.ToArgb(), corner())
    End Sub

    <Fact>
    Public Sub Picking_a_channel_shows_its_latest_note_and_is_saved()
        Send(4, NotesRx.State.Connected_Show, "four")
        Send(5, NotesRx.State.Connected_Show, "five")
        WaitFor(Function() Main.NoteArray(4).Text = "four" And Main.NoteArray(5).Text = "five")
        Run(Sub() Main.channel_lbl(4).PerformClick())
        Assert.Equal("four", Run(Function() Main.CurrentText))
        ' channel_CheckedChanged saves the choice at once, so a fresh MySettings reads back 4.
        Assert.Equal(4, New dNotesClient.My.MySettings().channel)
        For i As Integer = 1 To 8
            Assert.Equal(dNotesClient.My.Settings.ch_btn_lbl(i), Run(Function() Main.channel_lbl(i).Text))
        Next
    End Sub

    <Fact>
    Public Sub A_second_sender_on_a_channel_counts_a_clash_in_the_diagnostics()
        Send(3, NotesRx.State.Connected_Show, "from one")
        WaitFor(Function() Main.NoteArray(3).Text = "from one")
        Send(3, NotesRx.State.Connected_Show, "from one again")
        WaitFor(Function() Main.NoteArray(3).Text = "from one again")
        Assert.Equal(0, Run(Function() Main.NoteArray(3).IPClashes))
        Send(3, NotesRx.State.Connected_Show, "from two", "127.0.0.2")
        WaitFor(Function() Main.NoteArray(3).Text = "from two")
        Dim diagnostics As Form2 = Nothing
        Run(Sub()
                Main.btn_Diagnostics.PerformClick()
                diagnostics = Application.OpenForms.OfType(Of Form2).First()
            End Sub)
        ' The test reads channel 3 from row 2, and waits because the table may not be filled when
        ' Form2 first shows.
        WaitFor(Function() diagnostics.dt.Rows(2)("IP2").ToString() = "127.0.0.1")
        Assert.Equal(1, Run(Function() diagnostics.dt.Rows(2)("Clash Count")))
        Assert.Equal("127.0.0.2", Run(Function() diagnostics.dt.Rows(2)("IP1")))
        Run(Sub() diagnostics.Close())
    End Sub

    <Fact>
    Public Sub A_long_note_is_drawn_with_a_reduced_font()
        Dim sizes As New List(Of dbForm.ResizedFontEventArgs)
        Dim handler As dbForm.ResizedFontEventHandler = Sub(sender, e) sizes.Add(e)
        Run(Sub()
                AddHandler Main.d_form.ResizedFont, handler
                Main.channel_lbl(7).PerformClick()
            End Sub)
        ' Sixty copies of a 28-character sentence joined by spaces make 1,739 characters, too long
        ' to fit at the full note font.
        Send(7, NotesRx.State.Connected_Show, String.Join(" ", Enumerable.Repeat("A long note that cannot fit.", 60)))
        WaitFor(Function() Main.CurrentText.StartsWith("A long"))
        ' Shot makes the display paint, which raises ResizedFont for the text now shown.
        Shot()
        Send(7, NotesRx.State.Connected_Show, "short")
        WaitFor(Function() Main.CurrentText = "short")
        Shot()
        Run(Sub() RemoveHandler Main.d_form.ResizedFont, handler)
        Dim fitted = sizes.First(Function(e) e.Enabled)
        Assert.InRange(fitted.FontSize, 1, dNotesClient.My.Settings.note_font.Size - 1)
        ' After the short note, the last event must report the font unreduced, at note_font's full
        ' size.
        Assert.False(sizes.Last().Enabled)
        Assert.Equal(dNotesClient.My.Settings.note_font.Size, sizes.Last().FontSize)
    End Sub

    <Fact>
    Public Sub Test_patterns_replace_the_notes_until_notes_are_picked_again()
        ShowNote(1, "pattern note")
        ' pick clicks the pattern button whose text matches, and those texts come from the
        ' TestPattern names.
        Dim pick = Sub(pattern As String) Run(Sub() Main.flp_patterns.Controls.Cast(Of RadioButton).First(Function(rb) rb.Text = pattern).PerformClick())
        Dim noteArea As New Rectangle(0, 100, 1000, 200)
        pick("Grid")
        Dim bmp As Bitmap = Shot()
        Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(0, bmp.Height \ 2).ToArgb())
        Assert.True(Has(bmp, Color.Yellow, New Rectangle(0, 0, 400, 80)), "caption")
        pick("Black")
        ' Under Black, no white may show where the note would be, even though a note is set.
        Assert.False(Has(Shot(), Color.White, noteArea))
        pick("Font")
        Assert.True(Has(Shot(), Color.White, New Rectangle(0, 0, 300, 100)))
        pick("Notes")
        Assert.True(Has(Shot(), Color.White, noteArea))
    End Sub
End Class
