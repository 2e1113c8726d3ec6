''' <summary>
''' Drives Form1's dialogs through the Ui helpers and checks their effects on the display bitmap, on
''' Form1's fields and on a freshly constructed MySettings, which reads what was saved. Each test
''' opens its dialog with OpenDialog, which posts the button click so this thread stays free while
''' the modal dialog runs. The test then works the dialog's controls through Run on the UI thread.
''' Settings and Form1 are shared by every test, so values a test changes are written back in
''' Finally blocks.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Accepts the modal window (colour picker or message box) that the click opens.
    ''' </summary>
    Private Sub AcceptWindowOpenedBy(button As Button, Optional prepare As Action = Nothing)
        ' The forms already open are recorded so the window the click opens can be told apart from
        ' Form1 and from the dialog that owns the button.
        Dim before As Form() = Run(Function() Application.OpenForms.Cast(Of Form).ToArray())
        ' BeginInvoke is used rather than Run because the click opens a modal window, and an
        ' Invoke would not return until that window closed.
        Main.BeginInvoke(New Action(AddressOf button.PerformClick))
        WaitFor(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) Not before.Contains(f) AndAlso f.Visible))
        Run(Sub()
                ' prepare runs on the UI thread before OK is pressed, so a caller can set the
                ' window's result first.
                If prepare IsNot Nothing Then prepare()
                Dim window As Form = Application.OpenForms.Cast(Of Form).First(Function(f) Not before.Contains(f))
                ' First throws if the new window has no button labelled OK, so the test fails
                ' there rather than hanging.
                window.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Cancel must leave the stored amber duration at 2, while Apply must reach the display,
    ''' Form1's countdown and a fresh read of the saved settings.
    ''' </summary>
    <Fact>
    Public Sub Options_applied_reach_the_display_and_a_restart_and_Cancel_drops_them()
        Dim settings = dNotesClient.My.Settings
        Dim options As dlg_options = OpenDialog(Of dlg_options)(Main.btn_Options)
        Run(Sub()
                options.tb_amber.Text = "7"
                options.Cancel_Button.PerformClick()
            End Sub)
        ' 2 is the value the Finally block restores, so an edit that leaked through Cancel would
        ' show here as 7.
        Assert.Equal(2, settings.cd_duration_amber)
        Try
            options = OpenDialog(Of dlg_options)(Main.btn_Options)
            ' The colour window's result is set to Navy before its OK is pressed, so the
            ' background button receives Navy.
            AcceptWindowOpenedBy(options.btn_bg_color, Sub() options.ColorDialog1.Color = Color.Navy)
            Run(Sub()
                    options.tb_amber.Text = "7"
                    options.Apply_Button.PerformClick()
                End Sub)
            ' Pixel (600, 650) is sampled as a point of the display's background, which must
            ' already be navy after Apply.
            Assert.Equal(Color.Navy.ToArgb(), Shot().GetPixel(600, 650).ToArgb())
            ' Form1 copies cd_duration_amber into CD only on its next timer tick, so the test
            ' polls for the 7 minutes rather than checking at once.
            WaitFor(Function() Main.CD.AmberDuration = TimeSpan.FromMinutes(7))
            ' A new MySettings instance reads from storage, so these checks show that Apply saved
            ' the values and did not only change them in memory.
            Dim reread As New dNotesClient.My.MySettings()
            Assert.Equal(Color.Navy, reread.bg_color)
            Assert.Equal(7, reread.cd_duration_amber)
            ' OK closes the dialog, so the next test starts with no modal window open.
            Run(Sub() options.OK_Button.PerformClick())
        Finally
            settings.bg_color = Color.Black
            settings.cd_duration_amber = 2
        End Try
    End Sub

    ''' <summary>
    ''' The changed colour and label are saved first, so the defaults must win both in memory and in
    ''' a fresh read.
    ''' </summary>
    <Fact>
    Public Sub Load_Defaults_brings_back_the_defaults_and_the_channel_labels()
        Dim settings = dNotesClient.My.Settings
        settings.note_color = Color.Navy
        settings.ch_btn_lbl(3) = "Stage"
        settings.Save()
        Dim options As dlg_options = OpenDialog(Of dlg_options)(Main.btn_Options)
        ' btn_Reset opens a window that is accepted with its OK button before the defaults are
        ' loaded.
        AcceptWindowOpenedBy(options.btn_Reset)
        WaitFor(Function() Not options.Visible)
        Assert.Equal(Color.White, settings.note_color)
        Assert.Equal(Color.White, New dNotesClient.My.MySettings().note_color)
        ' Channel 3's button text goes back to "3", so the label "Stage" is undone on Form1 as
        ' well as in the settings.
        Assert.Equal("3", Run(Function() Main.channel_lbl(3).Text))
    End Sub

    <Fact>
    Public Sub The_countdown_started_from_Form1_is_drawn_in_the_settings_colours()
        Dim settings = dNotesClient.My.Settings
        ' The countdown is searched for in a 300 by 100 pixel box at the display's top right
        ' corner.
        Dim area As New Rectangle(Main.d_form.Width - 300, 0, 300, 100)
        Run(Sub() Main.channel_lbl(1).PerformClick())
        Try
            ' The settings are assigned without Save, and Form1's timer copies them into CD on
            ' each tick, so each change is awaited through CD before a screenshot.
            settings.cd_duration_amber = 1
            settings.cd_duration_red = 0
            Run(Sub()
                    ' With 2 minutes on the clock just after Go, about 2:00 remains, which is
                    ' above the 1-minute amber limit, so green is expected.
                    Main.nud_cd_minutes.Value = 2
                    Main.btn_Go.PerformClick()
                End Sub)
            WaitFor(Function() Main.CD.AmberDuration = TimeSpan.FromMinutes(1))
            Assert.True(Has(Shot(), settings.cd_color, area), "green")
            ' Raising the amber limit to 3 minutes puts the roughly 2 minutes left inside it, so
            ' amber is expected.
            settings.cd_duration_amber = 3
            WaitFor(Function() Main.CD.AmberDuration = TimeSpan.FromMinutes(3))
            Assert.True(Has(Shot(), settings.cd_color_amber, area), "amber")
            ' A 3-minute red limit covers the time left as well, and red is expected over amber.
            settings.cd_duration_red = 3
            WaitFor(Function() Main.CD.RedDuration = TimeSpan.FromMinutes(3))
            Assert.True(Has(Shot(), settings.cd_color_red, area), "red")
            settings.option_stop_at_zero = False
            WaitFor(Function() Not Main.CD.StopAtZero)
            ' After Reset, changing the minutes goes through TryNewDuration, so the stopped
            ' countdown takes the new 4 minutes.
            Run(Sub() Main.btn_Reset.PerformClick())
            Assert.False(Run(Function() Main.CD.IsRunning))
            Run(Sub() Main.nud_cd_minutes.Value = 4)
            Assert.Equal(TimeSpan.FromMinutes(4), Run(Function() Main.CD.TimeRemaining()))
        Finally
            ' These values are restored to the amber, red and stop-at-zero settings the other
            ' tests expect.
            settings.cd_duration_amber = 2
            settings.cd_duration_red = 1
            settings.option_stop_at_zero = True
        End Try
    End Sub

    <Fact>
    Public Sub A_message_replaces_the_note_until_its_dialog_is_closed()
        ShowNote(1, "the note under the message")
        Dim noteArea As New Rectangle(0, 100, Main.d_form.Width, 300)
        ' The white pixel count of the note text is the baseline that the message and the restored
        ' note are measured against.
        Dim withNote As Integer = Count(Shot(), Color.White, noteArea)
        Dim dialog As dlg_Send_Message = OpenDialog(Of dlg_Send_Message)(Main.btn_Message)
        Run(Sub()
                dialog.tb_New_Message.Text = "Break"
                dialog.btn_Send.PerformClick()
            End Sub)
        Assert.Equal("Break", Run(Function() Main.Message))
        Dim withMessage As Integer = Count(Shot(), Color.White, noteArea)
        ' "Break" is shorter than the note, so if it replaces the note there must be at least one
        ' white pixel but fewer than before.
        Assert.InRange(withMessage, 1, withNote - 1)
        Run(Sub() dialog.btn_Close.PerformClick())
        WaitFor(Function() Not dialog.Visible)
        ' Once the dialog closes, the count must match the baseline exactly, so the note is fully
        ' back.
        Assert.Equal(withNote, Count(Shot(), Color.White, noteArea))

        ' The title bar's close box closes the window without the Close button.
        dialog = OpenDialog(Of dlg_Send_Message)(Main.btn_Message)
        ' Send is clicked without setting any text, and state_Sending_Message must still be set.
        Run(Sub() dialog.btn_Send.PerformClick())
        Assert.True(Run(Function() Main.state_Sending_Message))
        ' Close bypasses btn_Close, yet the display must still return to the note.
        Run(Sub() dialog.Close())
        WaitFor(Function() Not dialog.Visible)
        Assert.Equal(withNote, Count(Shot(), Color.White, noteArea))
    End Sub

    <Fact>
    Public Sub The_network_dialog_shows_each_IPv4_address_of_this_machine()
        Dim dialog As dlgNetwork = OpenDialog(Of dlgNetwork)(Main.btn_Network)
        ' Collects the text of every control on every tab page of the TabControls in Panel1.
        Dim shown As String() = Run(Function() dialog.Panel1.Controls.OfType(Of TabControl).SelectMany(Function(tc) tc.TabPages.Cast(Of TabPage)).SelectMany(Function(p) p.Controls.Cast(Of Control)).Select(Function(c) c.Text).ToArray())
        ' These are the machine's IPv4 addresses on interfaces that are up and are not loopback.
        Dim addresses = From nic In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                        Where nic.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up And nic.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback
                        From ip In nic.GetIPProperties().UnicastAddresses
                        Where ip.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork
                        Select text = ip.Address.ToString()
        ' This guards against a pass with nothing to check, since an empty set is a subset of any
        ' set.
        Assert.NotEmpty(addresses)
        ' Every address must appear among the shown texts, and the dialog may show other text as
        ' well.
        Assert.Subset(shown.ToHashSet(), addresses.ToHashSet())
        Run(Sub() dialog.btn_Close.PerformClick())
    End Sub
End Class
