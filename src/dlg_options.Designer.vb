<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlg_options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.cb_display = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnl_notes = New System.Windows.Forms.Panel()
        Me.tb_notes_font = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_note_color = New System.Windows.Forms.Button()
        Me.btn_note_font = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnl_bg_color = New System.Windows.Forms.Panel()
        Me.btn_bg_color = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cb_cd_enabled = New System.Windows.Forms.CheckBox()
        Me.pnl_cd = New System.Windows.Forms.Panel()
        Me.pnl_cd_red = New System.Windows.Forms.Panel()
        Me.pnl_cd_amber = New System.Windows.Forms.Panel()
        Me.cb_stop_at_zero = New System.Windows.Forms.CheckBox()
        Me.btn_amber = New System.Windows.Forms.Button()
        Me.btn_red = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tb_red = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tb_amber = New System.Windows.Forms.TextBox()
        Me.tb_cd_font = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_cd_color = New System.Windows.Forms.Button()
        Me.btn_cd_font = New System.Windows.Forms.Button()
        Me.Apply_Button = New System.Windows.Forms.Button()
        Me.btn_Reset = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(241, 501)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(63, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(63, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'cb_display
        '
        Me.cb_display.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_display.FormattingEnabled = True
        Me.cb_display.Location = New System.Drawing.Point(99, 23)
        Me.cb_display.Name = "cb_display"
        Me.cb_display.Size = New System.Drawing.Size(121, 21)
        Me.cb_display.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select display:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.pnl_notes)
        Me.GroupBox1.Controls.Add(Me.tb_notes_font)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btn_note_color)
        Me.GroupBox1.Controls.Add(Me.btn_note_font)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 110)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Notes:"
        '
        'pnl_notes
        '
        Me.pnl_notes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_notes.Location = New System.Drawing.Point(321, 36)
        Me.pnl_notes.Name = "pnl_notes"
        Me.pnl_notes.Size = New System.Drawing.Size(22, 22)
        Me.pnl_notes.TabIndex = 47
        '
        'tb_notes_font
        '
        Me.tb_notes_font.BackColor = System.Drawing.SystemColors.Control
        Me.tb_notes_font.Location = New System.Drawing.Point(54, 37)
        Me.tb_notes_font.Name = "tb_notes_font"
        Me.tb_notes_font.ReadOnly = True
        Me.tb_notes_font.Size = New System.Drawing.Size(200, 20)
        Me.tb_notes_font.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Font:"
        '
        'btn_note_color
        '
        Me.btn_note_color.Location = New System.Drawing.Point(260, 35)
        Me.btn_note_color.Name = "btn_note_color"
        Me.btn_note_color.Size = New System.Drawing.Size(57, 23)
        Me.btn_note_color.TabIndex = 24
        Me.btn_note_color.Text = "Colour..."
        Me.btn_note_color.UseVisualStyleBackColor = True
        '
        'btn_note_font
        '
        Me.btn_note_font.Location = New System.Drawing.Point(52, 63)
        Me.btn_note_font.Name = "btn_note_font"
        Me.btn_note_font.Size = New System.Drawing.Size(57, 23)
        Me.btn_note_font.TabIndex = 23
        Me.btn_note_font.Text = "Font..."
        Me.btn_note_font.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Background:"
        '
        'pnl_bg_color
        '
        Me.pnl_bg_color.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_bg_color.Location = New System.Drawing.Point(161, 57)
        Me.pnl_bg_color.Name = "pnl_bg_color"
        Me.pnl_bg_color.Size = New System.Drawing.Size(22, 22)
        Me.pnl_bg_color.TabIndex = 27
        '
        'btn_bg_color
        '
        Me.btn_bg_color.Location = New System.Drawing.Point(98, 56)
        Me.btn_bg_color.Name = "btn_bg_color"
        Me.btn_bg_color.Size = New System.Drawing.Size(57, 23)
        Me.btn_bg_color.TabIndex = 24
        Me.btn_bg_color.Text = "Colour..."
        Me.btn_bg_color.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.pnl_bg_color)
        Me.GroupBox2.Controls.Add(Me.cb_display)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.btn_bg_color)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(436, 94)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cb_cd_enabled)
        Me.GroupBox3.Controls.Add(Me.pnl_cd)
        Me.GroupBox3.Controls.Add(Me.pnl_cd_red)
        Me.GroupBox3.Controls.Add(Me.pnl_cd_amber)
        Me.GroupBox3.Controls.Add(Me.cb_stop_at_zero)
        Me.GroupBox3.Controls.Add(Me.btn_amber)
        Me.GroupBox3.Controls.Add(Me.btn_red)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.tb_red)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.tb_amber)
        Me.GroupBox3.Controls.Add(Me.tb_cd_font)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.btn_cd_color)
        Me.GroupBox3.Controls.Add(Me.btn_cd_font)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 228)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(436, 167)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Countdown:"
        '
        'cb_cd_enabled
        '
        Me.cb_cd_enabled.AutoSize = True
        Me.cb_cd_enabled.Location = New System.Drawing.Point(52, 20)
        Me.cb_cd_enabled.Name = "cb_cd_enabled"
        Me.cb_cd_enabled.Size = New System.Drawing.Size(195, 17)
        Me.cb_cd_enabled.TabIndex = 47
        Me.cb_cd_enabled.Text = "Enabled (also displays slide number)"
        Me.cb_cd_enabled.UseVisualStyleBackColor = True
        '
        'pnl_cd
        '
        Me.pnl_cd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_cd.Location = New System.Drawing.Point(319, 49)
        Me.pnl_cd.Name = "pnl_cd"
        Me.pnl_cd.Size = New System.Drawing.Size(22, 22)
        Me.pnl_cd.TabIndex = 46
        '
        'pnl_cd_red
        '
        Me.pnl_cd_red.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_cd_red.Location = New System.Drawing.Point(319, 107)
        Me.pnl_cd_red.Name = "pnl_cd_red"
        Me.pnl_cd_red.Size = New System.Drawing.Size(22, 22)
        Me.pnl_cd_red.TabIndex = 45
        '
        'pnl_cd_amber
        '
        Me.pnl_cd_amber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_cd_amber.Location = New System.Drawing.Point(319, 78)
        Me.pnl_cd_amber.Name = "pnl_cd_amber"
        Me.pnl_cd_amber.Size = New System.Drawing.Size(22, 22)
        Me.pnl_cd_amber.TabIndex = 44
        '
        'cb_stop_at_zero
        '
        Me.cb_stop_at_zero.AutoSize = True
        Me.cb_stop_at_zero.Location = New System.Drawing.Point(50, 114)
        Me.cb_stop_at_zero.Name = "cb_stop_at_zero"
        Me.cb_stop_at_zero.Size = New System.Drawing.Size(105, 17)
        Me.cb_stop_at_zero.TabIndex = 43
        Me.cb_stop_at_zero.Text = "Stop at 00:00:00"
        Me.cb_stop_at_zero.UseVisualStyleBackColor = True
        '
        'btn_amber
        '
        Me.btn_amber.Location = New System.Drawing.Point(256, 77)
        Me.btn_amber.Name = "btn_amber"
        Me.btn_amber.Size = New System.Drawing.Size(57, 23)
        Me.btn_amber.TabIndex = 42
        Me.btn_amber.Text = "Colour..."
        Me.btn_amber.UseVisualStyleBackColor = True
        '
        'btn_red
        '
        Me.btn_red.Location = New System.Drawing.Point(256, 106)
        Me.btn_red.Name = "btn_red"
        Me.btn_red.Size = New System.Drawing.Size(57, 23)
        Me.btn_red.TabIndex = 41
        Me.btn_red.Text = "Colour..."
        Me.btn_red.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(377, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "minutes"
        '
        'tb_red
        '
        Me.tb_red.Location = New System.Drawing.Point(347, 108)
        Me.tb_red.Name = "tb_red"
        Me.tb_red.Size = New System.Drawing.Size(28, 20)
        Me.tb_red.TabIndex = 39
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(377, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "minutes"
        '
        'tb_amber
        '
        Me.tb_amber.Location = New System.Drawing.Point(347, 79)
        Me.tb_amber.Name = "tb_amber"
        Me.tb_amber.Size = New System.Drawing.Size(28, 20)
        Me.tb_amber.TabIndex = 34
        '
        'tb_cd_font
        '
        Me.tb_cd_font.BackColor = System.Drawing.SystemColors.Control
        Me.tb_cd_font.Location = New System.Drawing.Point(50, 50)
        Me.tb_cd_font.Name = "tb_cd_font"
        Me.tb_cd_font.ReadOnly = True
        Me.tb_cd_font.Size = New System.Drawing.Size(200, 20)
        Me.tb_cd_font.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Font:"
        '
        'btn_cd_color
        '
        Me.btn_cd_color.Location = New System.Drawing.Point(256, 48)
        Me.btn_cd_color.Name = "btn_cd_color"
        Me.btn_cd_color.Size = New System.Drawing.Size(57, 23)
        Me.btn_cd_color.TabIndex = 29
        Me.btn_cd_color.Text = "Colour..."
        Me.btn_cd_color.UseVisualStyleBackColor = True
        '
        'btn_cd_font
        '
        Me.btn_cd_font.Location = New System.Drawing.Point(50, 76)
        Me.btn_cd_font.Name = "btn_cd_font"
        Me.btn_cd_font.Size = New System.Drawing.Size(57, 23)
        Me.btn_cd_font.TabIndex = 28
        Me.btn_cd_font.Text = "Font..."
        Me.btn_cd_font.UseVisualStyleBackColor = True
        '
        'Apply_Button
        '
        Me.Apply_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Apply_Button.Enabled = False
        Me.Apply_Button.Location = New System.Drawing.Point(386, 504)
        Me.Apply_Button.Name = "Apply_Button"
        Me.Apply_Button.Size = New System.Drawing.Size(63, 23)
        Me.Apply_Button.TabIndex = 30
        Me.Apply_Button.Text = "Apply"
        Me.Apply_Button.UseVisualStyleBackColor = True
        '
        'btn_Reset
        '
        Me.btn_Reset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Reset.Location = New System.Drawing.Point(13, 504)
        Me.btn_Reset.Name = "btn_Reset"
        Me.btn_Reset.Size = New System.Drawing.Size(92, 23)
        Me.btn_Reset.TabIndex = 31
        Me.btn_Reset.Text = "Load Defaults"
        Me.btn_Reset.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(169, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(261, 13)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Font size is automatically reduced to fit where required"
        '
        'dlg_options
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 537)
        Me.Controls.Add(Me.btn_Reset)
        Me.Controls.Add(Me.Apply_Button)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlg_options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents cb_display As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents tb_notes_font As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn_note_color As System.Windows.Forms.Button
    Friend WithEvents btn_note_font As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnl_bg_color As System.Windows.Forms.Panel
    Friend WithEvents btn_bg_color As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tb_cd_font As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_cd_color As System.Windows.Forms.Button
    Friend WithEvents btn_cd_font As System.Windows.Forms.Button
    Friend WithEvents pnl_cd_red As System.Windows.Forms.Panel
    Friend WithEvents pnl_cd_amber As System.Windows.Forms.Panel
    Friend WithEvents cb_stop_at_zero As System.Windows.Forms.CheckBox
    Friend WithEvents btn_amber As System.Windows.Forms.Button
    Friend WithEvents btn_red As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tb_red As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tb_amber As System.Windows.Forms.TextBox
    Friend WithEvents pnl_cd As System.Windows.Forms.Panel
    Friend WithEvents pnl_notes As System.Windows.Forms.Panel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Apply_Button As System.Windows.Forms.Button
    Friend WithEvents btn_Reset As System.Windows.Forms.Button
    Friend WithEvents cb_cd_enabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
