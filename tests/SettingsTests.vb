''' <summary>
''' Saves one changed setting, then checks that a fresh MySettings reads back both that setting and
''' ones not assigned in this run, which MySettings_SettingsSaving reassigns before each save.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub Saved_settings_read_back_whether_assigned_in_this_run_or_not()
        Run(Sub() Main.channel_lbl(2).PerformClick())
        dNotesClient.My.Settings.bg_color = Color.Navy
        dNotesClient.My.Settings.Save()
        Dim reread As New dNotesClient.My.MySettings()
        Assert.Equal(Color.Navy, reread.bg_color)
        Assert.Equal(2, reread.channel)
        Assert.Equal(Color.White, reread.note_color)
        Assert.Equal(Color.Orange, reread.cd_color_amber)
        Assert.Equal(48.0F, reread.note_font.Size)
        Assert.Equal("8", reread.ch_btn_lbl(8))
    End Sub
End Class
