<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlg_Send_Message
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
		Me.btn_Close = New System.Windows.Forms.Button()
		Me.btn_Send = New System.Windows.Forms.Button()
		Me.tb_New_Message = New System.Windows.Forms.TextBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.tb_Current_Message = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.btn_Close, 1, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 219)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'btn_Close
		'
		Me.btn_Close.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btn_Close.Location = New System.Drawing.Point(76, 3)
		Me.btn_Close.Name = "btn_Close"
		Me.btn_Close.Size = New System.Drawing.Size(67, 23)
		Me.btn_Close.TabIndex = 0
		Me.btn_Close.Text = "Close"
		'
		'btn_Send
		'
		Me.btn_Send.Location = New System.Drawing.Point(15, 69)
		Me.btn_Send.Name = "btn_Send"
		Me.btn_Send.Size = New System.Drawing.Size(75, 23)
		Me.btn_Send.TabIndex = 1
		Me.btn_Send.Text = "Send"
		Me.btn_Send.UseVisualStyleBackColor = True
		'
		'tb_New_Message
		'
		Me.tb_New_Message.Location = New System.Drawing.Point(15, 23)
		Me.tb_New_Message.Multiline = True
		Me.tb_New_Message.Name = "tb_New_Message"
		Me.tb_New_Message.Size = New System.Drawing.Size(355, 40)
		Me.tb_New_Message.TabIndex = 2
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.tb_New_Message)
		Me.GroupBox1.Controls.Add(Me.btn_Send)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(387, 100)
		Me.GroupBox1.TabIndex = 3
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Enter Message and click send / press enter"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.tb_Current_Message)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 119)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(387, 87)
		Me.GroupBox2.TabIndex = 4
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Current Message"
		'
		'tb_Current_Message
		'
		Me.tb_Current_Message.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tb_Current_Message.Location = New System.Drawing.Point(3, 16)
		Me.tb_Current_Message.Multiline = True
		Me.tb_Current_Message.Name = "tb_Current_Message"
		Me.tb_Current_Message.ReadOnly = True
		Me.tb_Current_Message.Size = New System.Drawing.Size(381, 68)
		Me.tb_Current_Message.TabIndex = 3
		Me.tb_Current_Message.Text = "<none>"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(180, 227)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(167, 13)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Close window to remove message"
		'
		'dlg_Send_Message
		'
		Me.AcceptButton = Me.btn_Send
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(435, 260)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dlg_Send_Message"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Send Message"
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents btn_Close As System.Windows.Forms.Button
	Friend WithEvents btn_Send As System.Windows.Forms.Button
	Friend WithEvents tb_New_Message As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents tb_Current_Message As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
