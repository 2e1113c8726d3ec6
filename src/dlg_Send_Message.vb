''' <summary>
''' Dialog for composing a message for the main form. Send copies the typed text into Form1.Message,
''' sets Form1.state_Sending_Message and echoes the text in the current-message box, while closing
''' clears that flag. Escape is mapped to the Close button through ProcessCmdKey.
''' </summary>
Public Class dlg_Send_Message
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If ((msg.Msg = &H100) Or (msg.Msg = &H104)) Then
            Select Case keyData
                Case Keys.Escape
                    btn_Close.PerformClick()
                    Return True
            End Select
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' Clearing state_Sending_Message is what withdraws the message. Escape and Close both end
    ''' here; the close box and Alt+F4 skip it, so FormClosed clears it too.
    ''' </summary>
    Private Sub Do_Close()
        Form1.state_Sending_Message = False
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    ''' <summary>
    ''' Also runs after the Close call in Do_Close, so on that path the flag is cleared twice.
    ''' </summary>
    Private Sub dlg_Send_Message_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.state_Sending_Message = False
    End Sub
    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Do_Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub dlg_Send_Message_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Puts the caret in the new-message box so typing can start as soon as the dialog opens.
        tb_New_Message.Select()
    End Sub

    Private Sub btn_Send_Click(sender As System.Object, e As System.EventArgs) Handles btn_Send.Click
        Form1.Message = tb_New_Message.Text
        ' Pressing Send again overwrites Message and leaves the flag True; the new-message box is
        ' not cleared.
        Form1.state_Sending_Message = True
        tb_Current_Message.Text = tb_New_Message.Text
    End Sub
End Class
