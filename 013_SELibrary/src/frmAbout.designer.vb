<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents labAbout2 As System.Windows.Forms.Label
	Public WithEvents labAbout1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.labAbout2 = New System.Windows.Forms.Label()
		Me.labAbout1 = New System.Windows.Forms.Label()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "code"
		Me.ClientSize = New System.Drawing.Size(302, 209)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.Icon = CType(resources.GetObject("frmAbout.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmAbout"
		Me.Frame1.Size = New System.Drawing.Size(280, 190)
		Me.Frame1.Location = New System.Drawing.Point(9, 9)
		Me.Frame1.TabIndex = 0
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Enabled = True
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Visible = True
		Me.Frame1.Name = "Frame1"
		Me.labAbout2.Text = "code"
		Me.labAbout2.Size = New System.Drawing.Size(262, 103)
		Me.labAbout2.Location = New System.Drawing.Point(9, 78)
		Me.labAbout2.TabIndex = 2
		Me.labAbout2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labAbout2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.labAbout2.BackColor = System.Drawing.SystemColors.Control
		Me.labAbout2.Enabled = True
		Me.labAbout2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labAbout2.Cursor = System.Windows.Forms.Cursors.Default
		Me.labAbout2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labAbout2.UseMnemonic = True
		Me.labAbout2.Visible = True
		Me.labAbout2.AutoSize = False
		Me.labAbout2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labAbout2.Name = "labAbout2"
		Me.labAbout1.Text = "code"
		Me.labAbout1.Size = New System.Drawing.Size(256, 46)
		Me.labAbout1.Location = New System.Drawing.Point(12, 15)
		Me.labAbout1.TabIndex = 1
		Me.labAbout1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labAbout1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.labAbout1.BackColor = System.Drawing.SystemColors.Control
		Me.labAbout1.Enabled = True
		Me.labAbout1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labAbout1.Cursor = System.Windows.Forms.Cursors.Default
		Me.labAbout1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labAbout1.UseMnemonic = True
		Me.labAbout1.Visible = True
		Me.labAbout1.AutoSize = False
		Me.labAbout1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labAbout1.Name = "labAbout1"
		Me.Controls.Add(Frame1)
		Me.Frame1.Controls.Add(labAbout2)
		Me.Frame1.Controls.Add(labAbout1)
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
