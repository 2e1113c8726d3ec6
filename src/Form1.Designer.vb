<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.flp_channels = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.flp_patterns = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.nud_cd_minutes = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_Go = New dNotesClient.MyButtonNotSelectable()
        Me.btn_Reset = New dNotesClient.MyButtonNotSelectable()
        Me.btn_Message = New dNotesClient.MyButtonNotSelectable()
        Me.btn_Options = New dNotesClient.MyButtonNotSelectable()
        Me.btn_Network = New dNotesClient.MyButtonNotSelectable()
        Me.btn_Diagnostics = New dNotesClient.MyButtonNotSelectable()
        Me.tmr_display = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nud_cd_minutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.flp_channels)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 60)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Channel:"
        '
        'flp_channels
        '
        Me.flp_channels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flp_channels.Name = "flp_channels"
        Me.flp_channels.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.flp_patterns)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 78)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(436, 55)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display:"
        '
        'flp_patterns
        '
        Me.flp_patterns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flp_patterns.Name = "flp_patterns"
        Me.flp_patterns.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.nud_cd_minutes)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btn_Go)
        Me.GroupBox3.Controls.Add(Me.btn_Reset)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 139)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(436, 55)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Countdown:"
        '
        'nud_cd_minutes
        '
        Me.nud_cd_minutes.Location = New System.Drawing.Point(15, 22)
        Me.nud_cd_minutes.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nud_cd_minutes.Name = "nud_cd_minutes"
        Me.nud_cd_minutes.Size = New System.Drawing.Size(60, 20)
        Me.nud_cd_minutes.TabIndex = 0
        Me.nud_cd_minutes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(81, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "minutes"
        '
        'btn_Go
        '
        Me.btn_Go.Location = New System.Drawing.Point(150, 19)
        Me.btn_Go.Name = "btn_Go"
        Me.btn_Go.Size = New System.Drawing.Size(75, 23)
        Me.btn_Go.TabIndex = 1
        Me.btn_Go.Text = "Start"
        '
        'btn_Reset
        '
        Me.btn_Reset.Location = New System.Drawing.Point(231, 19)
        Me.btn_Reset.Name = "btn_Reset"
        Me.btn_Reset.Size = New System.Drawing.Size(75, 23)
        Me.btn_Reset.TabIndex = 2
        Me.btn_Reset.Text = "Reset"
        '
        'btn_Message
        '
        Me.btn_Message.Location = New System.Drawing.Point(12, 205)
        Me.btn_Message.Name = "btn_Message"
        Me.btn_Message.Size = New System.Drawing.Size(100, 23)
        Me.btn_Message.TabIndex = 3
        Me.btn_Message.Text = "Send Message..."
        '
        'btn_Options
        '
        Me.btn_Options.Location = New System.Drawing.Point(118, 205)
        Me.btn_Options.Name = "btn_Options"
        Me.btn_Options.Size = New System.Drawing.Size(100, 23)
        Me.btn_Options.TabIndex = 4
        Me.btn_Options.Text = "Options..."
        '
        'btn_Network
        '
        Me.btn_Network.Location = New System.Drawing.Point(224, 205)
        Me.btn_Network.Name = "btn_Network"
        Me.btn_Network.Size = New System.Drawing.Size(100, 23)
        Me.btn_Network.TabIndex = 5
        Me.btn_Network.Text = "Network..."
        '
        'btn_Diagnostics
        '
        Me.btn_Diagnostics.Location = New System.Drawing.Point(330, 205)
        Me.btn_Diagnostics.Name = "btn_Diagnostics"
        Me.btn_Diagnostics.Size = New System.Drawing.Size(100, 23)
        Me.btn_Diagnostics.TabIndex = 6
        Me.btn_Diagnostics.Text = "Diagnostics..."
        '
        'tmr_display
        '
        Me.tmr_display.Interval = 200
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 240)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btn_Message)
        Me.Controls.Add(Me.btn_Options)
        Me.Controls.Add(Me.btn_Network)
        Me.Controls.Add(Me.btn_Diagnostics)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "dNotes Client"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nud_cd_minutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents flp_channels As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents flp_patterns As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents nud_cd_minutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_Go As dNotesClient.MyButtonNotSelectable
    Friend WithEvents btn_Reset As dNotesClient.MyButtonNotSelectable
    Friend WithEvents btn_Message As dNotesClient.MyButtonNotSelectable
    Friend WithEvents btn_Options As dNotesClient.MyButtonNotSelectable
    Friend WithEvents btn_Network As dNotesClient.MyButtonNotSelectable
    Friend WithEvents btn_Diagnostics As dNotesClient.MyButtonNotSelectable
    Friend WithEvents tmr_display As System.Windows.Forms.Timer
End Class
