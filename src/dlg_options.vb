''' <summary>
''' Edits the application's settings through a buffer: Load copies each setting into a new_ field
''' and fills the controls, the control handlers update those fields and enable Apply, and Apply
''' writes them back to My.Settings, saves, and pushes display, channel and stop-at-zero changes to
''' Form1. OK applies and closes. Cancel and Escape close without writing pending edits, though
''' values from an earlier Apply stay saved. Reset restores defaults and closes. The
''' state_updating_rb flag must stay True until Load finishes so the checkbox and combo handlers
''' ignore the values Load sets.
''' </summary>
Public Class dlg_options
    Private new_display As String
    Private new_bgcolor As Color
    Private new_notes_font As Font
    Private new_notes_color As Color
    Private new_cd_font As Font
    Private new_cd_color As Color
    Private new_cd_color_amber As Color
    Private new_cd_color_red As Color
    Private new_cd_duration_amber As Integer
    Private new_cd_duration_red As Integer
    Private new_option_stop_at_zero As Boolean
    Private new_option_cd_enabled As Boolean
    Private new_channel As Integer
    ''' <summary>
    ''' Starts True so the CheckedChanged and SelectedIndexChanged events raised while Load fills
    ''' the controls are not taken as user edits. Load clears it as its last step.
    ''' </summary>
    Private state_updating_rb As Boolean = True

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' &H100 and &H104 are the Windows key-down and system key-down messages, so Escape is
        ' caught whether or not Alt is held. It is routed through Cancel_Button so it closes
        ' exactly as a Cancel click does.
        If msg.Msg = &H100 Or msg.Msg = &H104 Then ' Key down
            Select Case keyData
                Case Keys.Escape
                    Cancel_Button.PerformClick()
                    Return True
            End Select
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub dlg_options_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub dlg_options_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Every new_ field starts equal to its setting, so Apply writes back unchanged values for
        ' anything the user did not touch.
        new_display = My.Settings.d_last_used_display
        new_bgcolor = My.Settings.bg_color
        new_notes_font = My.Settings.note_font
        new_notes_color = My.Settings.note_color
        new_cd_font = My.Settings.cd_font
        new_cd_color = My.Settings.cd_color
        new_cd_color_amber = My.Settings.cd_color_amber
        new_cd_color_red = My.Settings.cd_color_red
        new_cd_duration_amber = My.Settings.cd_duration_amber
        new_cd_duration_red = My.Settings.cd_duration_red
        new_option_stop_at_zero = My.Settings.option_stop_at_zero
        new_option_cd_enabled = My.Settings.option_cd_enabled
        new_channel = My.Settings.channel

        ' Produces text such as "Arial, 12 Bold". A combined style shows as "Bold, Italic".
        tb_notes_font.Text = My.Settings.note_font.Name & ", " & My.Settings.note_font.Size.ToString & " " & My.Settings.note_font.Style.ToString
        pnl_notes.BackColor = My.Settings.note_color

        tb_cd_font.Text = My.Settings.cd_font.Name & ", " & My.Settings.cd_font.Size.ToString & " " & My.Settings.cd_font.Style.ToString
        pnl_bg_color.BackColor = My.Settings.bg_color
        pnl_cd_amber.BackColor = My.Settings.cd_color_amber
        pnl_cd_red.BackColor = My.Settings.cd_color_red
        pnl_cd.BackColor = My.Settings.cd_color
        ' These TextChanged handlers do not check state_updating_rb, so this assignment enables
        ' Apply. The later line that disables it covers this case.
        tb_amber.Text = My.Settings.cd_duration_amber
        tb_red.Text = My.Settings.cd_duration_red
        cb_stop_at_zero.Checked = My.Settings.option_stop_at_zero

        cb_display.Items.Clear()
        ' Items are added in Screen.AllScreens order, so a combo index is also an index into
        ' AllScreens, which Apply relies on. If the stored name matches no screen, nothing is
        ' selected and new_display keeps the stored name.
        For Each Display As Screen In Screen.AllScreens
            cb_display.Items.Add(Display.DeviceName)
            If (My.Settings.d_last_used_display = Display.DeviceName) Then
                cb_display.SelectedIndex = (cb_display.Items.Count - 1)
            End If
        Next

        cb_cd_enabled.Checked = My.Settings.option_cd_enabled

        ' Must come after the text boxes are filled, because their TextChanged handlers have
        ' already enabled the button.
        Apply_Button.Enabled = False
        state_updating_rb = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Apply()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pressed via OK or Apply. Writes every buffered value, then saves once at the end and
    ''' disables Apply until the next edit.
    ''' </summary>
    Private Sub Apply()
        My.Settings.bg_color = new_bgcolor
        My.Settings.note_font = new_notes_font
        My.Settings.note_color = new_notes_color
        My.Settings.cd_font = new_cd_font
        My.Settings.cd_color = new_cd_color
        My.Settings.cd_color_amber = new_cd_color_amber
        My.Settings.cd_color_red = new_cd_color_red
        My.Settings.cd_duration_amber = new_cd_duration_amber
        My.Settings.cd_duration_red = new_cd_duration_red
        My.Settings.option_stop_at_zero = new_option_stop_at_zero
        My.Settings.option_cd_enabled = new_option_cd_enabled

        ' Apply changes to Form1
        If (My.Settings.d_last_used_display <> new_display) Then ' Reset display to new screen
            My.Settings.d_last_used_display = new_display

            ' Move window to new screen
            Form1.d_form.WindowState = FormWindowState.Normal
            Form1.d_form.Location = Screen.AllScreens(cb_display.SelectedIndex).Bounds.Location
            Form1.d_form.WindowState = FormWindowState.Maximized

            ' Reload display
            Form1.SetDisplay()
            ' Keeps the dialog above Form1 after the form has been moved and reloaded.
            Me.BringToFront()
        End If

        ' new_channel is only loaded from settings in this class, so this writes back the value
        ' read at Load.
        My.Settings.channel = new_channel
        Form1.CurrentChannel = new_channel
        Form1.CD.StopAtZero = new_option_stop_at_zero

        My.Settings.Save()
        Apply_Button.Enabled = False
    End Sub

    Private Sub Apply_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apply_Button.Click
        Apply()
    End Sub

    Private Sub dlg_options_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closes only when no edits are pending.
        If e.KeyCode = Keys.Escape And Not Apply_Button.Enabled Then
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Pending buffered edits are dropped. Anything already written by Apply stays saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cb_display_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_display.SelectedIndexChanged
        ' Stores the device name shown in the combo, which Apply compares against the stored
        ' display name.
        If state_updating_rb Then Return

        new_display = cb_display.Text
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_bg_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnl_bg_color.Click, btn_bg_color.Click
        ' The dialog is seeded with the buffered colour so it opens on the current choice. The
        ' panel and the button share this handler, and the colour handlers below follow the same
        ' pattern.
        ColorDialog1.Color = new_bgcolor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            new_bgcolor = ColorDialog1.Color
            pnl_bg_color.BackColor = new_bgcolor
        End If
        ' Apply is enabled whether or not the dialog returned OK.
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_notes_color_Click(sender As Object, e As System.EventArgs) Handles pnl_notes.Click, btn_note_color.Click
        ColorDialog1.Color = new_notes_color
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            new_notes_color = ColorDialog1.Color
            pnl_notes.BackColor = new_notes_color
        End If
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_font_Click(sender As Object, e As System.EventArgs) Handles btn_note_font.Click
        ' Seeded with the buffered font. On OK, the text box is rebuilt in the same "Name, Size
        ' Style" form that Load uses.
        FontDialog1.Font = new_notes_font
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            new_notes_font = FontDialog1.Font
            tb_notes_font.Text = new_notes_font.Name & ", " & new_notes_font.Size.ToString & " " & new_notes_font.Style.ToString
        End If
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_cd_font_Click(sender As Object, e As System.EventArgs) Handles btn_cd_font.Click
        FontDialog1.Font = new_cd_font
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            new_cd_font = FontDialog1.Font
            tb_cd_font.Text = new_cd_font.Name & ", " & new_cd_font.Size.ToString & " " & new_cd_font.Style.ToString
        End If
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_cd_color_Click(sender As Object, e As System.EventArgs) Handles pnl_cd.Click, btn_cd_color.Click
        ColorDialog1.Color = new_cd_color
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            new_cd_color = ColorDialog1.Color
            pnl_cd.BackColor = new_cd_color
        End If
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_amber_Click(sender As Object, e As System.EventArgs) Handles pnl_cd_amber.Click, btn_amber.Click
        ColorDialog1.Color = new_cd_color_amber
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            new_cd_color_amber = ColorDialog1.Color
            pnl_cd_amber.BackColor = new_cd_color_amber
        End If
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_red_Click(sender As Object, e As System.EventArgs) Handles pnl_cd_red.Click, btn_red.Click
        ColorDialog1.Color = new_cd_color_red
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            new_cd_color_red = ColorDialog1.Color
            pnl_cd_red.BackColor = new_cd_color_red
        End If
        Apply_Button.Enabled = True
    End Sub

    Private Sub tb_amber_TextChanged(sender As Object, e As System.EventArgs) Handles tb_amber.TextChanged
        ' The IsNumeric check comes before CDbl, so CDbl never sees non-numeric text. The
        ' magnitude test keeps the later Integer assignment within range.
        If IsNumeric(sender.Text) AndAlso Math.Abs(CDbl(sender.Text)) < Integer.MaxValue Then
            ' IsNumeric also accepts decimals, and assigning to an Integer rounds, so "2.5" gives
            ' 2 and "3.5" gives 4. Empty, non-numeric or out of range text is ignored and the last
            ' valid value is kept.
            new_cd_duration_amber = sender.text
            Apply_Button.Enabled = True
        End If
    End Sub

    Private Sub tb_red_TextChanged(sender As Object, e As System.EventArgs) Handles tb_red.TextChanged
        If IsNumeric(sender.Text) AndAlso Math.Abs(CDbl(sender.Text)) < Integer.MaxValue Then
            ' Same rules as tb_amber: empty, non-numeric or out of range text keeps the last valid value.
            new_cd_duration_red = sender.text
            Apply_Button.Enabled = True
        End If
    End Sub

    Private Sub cb_stop_at_zero_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_stop_at_zero.CheckedChanged
        ' Reads Checked late-bound through sender, which is always cb_stop_at_zero for this
        ' handler.
        If state_updating_rb Then Return

        new_option_stop_at_zero = sender.checked
        Apply_Button.Enabled = True
    End Sub

    Private Sub btn_Reset_Click(sender As System.Object, e As System.EventArgs) Handles btn_Reset.Click
        ' Reset cannot be undone by Cancel, because My.Settings.Reset changes the stored settings
        ' directly.
        Dim ans As DialogResult = MessageBox.Show("Reset options to default?", "Warning: Cannot undo", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
        If ans = Windows.Forms.DialogResult.OK Then
            My.Settings.Reset()

            ' Closes with OK without calling Apply, so buffered edits are discarded and the
            ' defaults stand.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

        ' Update channel button labels
        For i As Integer = 1 To 8
            Form1.channel_lbl(i).Text = My.Settings.ch_btn_lbl(i)
        Next

    End Sub

    Private Sub cb_cd_enabled_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_cd_enabled.CheckedChanged
        If state_updating_rb Then Return

        ' Only buffered here. It takes effect in settings on Apply, with no call to Form1.
        new_option_cd_enabled = sender.checked
        Apply_Button.Enabled = True
    End Sub
End Class
