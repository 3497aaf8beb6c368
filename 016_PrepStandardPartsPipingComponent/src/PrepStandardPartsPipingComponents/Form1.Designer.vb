Namespace PrepStandardPartsPipingComponents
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
        Me.RB_Elbow = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RBValve = New System.Windows.Forms.RadioButton()
        Me.RBTee = New System.Windows.Forms.RadioButton()
        Me.RBDummy = New System.Windows.Forms.RadioButton()
        Me.RBCross = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkBxFlange = New System.Windows.Forms.CheckBox()
        Me.RBPipe = New System.Windows.Forms.RadioButton()
        Me.CBxCommonDiameter2Angled = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TxtDiameter4 = New System.Windows.Forms.TextBox()
        Me.TxtDiameter3 = New System.Windows.Forms.TextBox()
        Me.CBx2AngledDiffDiameter = New System.Windows.Forms.CheckBox()
        Me.TxtDiameter2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtDiameter1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'RB_Elbow
        '
        Me.RB_Elbow.AutoSize = True
        Me.RB_Elbow.Location = New System.Drawing.Point(6, 19)
        Me.RB_Elbow.Name = "RB_Elbow"
        Me.RB_Elbow.Size = New System.Drawing.Size(58, 17)
        Me.RB_Elbow.TabIndex = 0
        Me.RB_Elbow.Text = "elbows"
        Me.RB_Elbow.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(12, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(361, 354)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Cc"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RBValve
        '
        Me.RBValve.AutoSize = True
        Me.RBValve.Location = New System.Drawing.Point(6, 42)
        Me.RBValve.Name = "RBValve"
        Me.RBValve.Size = New System.Drawing.Size(56, 17)
        Me.RBValve.TabIndex = 4
        Me.RBValve.Text = "valves"
        Me.RBValve.UseVisualStyleBackColor = True
        '
        'RBTee
        '
        Me.RBTee.AutoSize = True
        Me.RBTee.Location = New System.Drawing.Point(6, 86)
        Me.RBTee.Name = "RBTee"
        Me.RBTee.Size = New System.Drawing.Size(49, 17)
        Me.RBTee.TabIndex = 5
        Me.RBTee.Text = "Tees"
        Me.RBTee.UseVisualStyleBackColor = True
        '
        'RBDummy
        '
        Me.RBDummy.AutoSize = True
        Me.RBDummy.Checked = True
        Me.RBDummy.Location = New System.Drawing.Point(189, 141)
        Me.RBDummy.Name = "RBDummy"
        Me.RBDummy.Size = New System.Drawing.Size(140, 17)
        Me.RBDummy.TabIndex = 6
        Me.RBDummy.TabStop = True
        Me.RBDummy.Text = "Dummy Do not DELETE"
        Me.RBDummy.UseVisualStyleBackColor = True
        Me.RBDummy.Visible = False
        '
        'RBCross
        '
        Me.RBCross.AutoSize = True
        Me.RBCross.Location = New System.Drawing.Point(6, 109)
        Me.RBCross.Name = "RBCross"
        Me.RBCross.Size = New System.Drawing.Size(51, 17)
        Me.RBCross.TabIndex = 7
        Me.RBCross.TabStop = True
        Me.RBCross.Text = "Cross"
        Me.RBCross.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.ChkBxFlange)
        Me.GroupBox1.Controls.Add(Me.RBPipe)
        Me.GroupBox1.Controls.Add(Me.RBCross)
        Me.GroupBox1.Controls.Add(Me.RBTee)
        Me.GroupBox1.Controls.Add(Me.RBDummy)
        Me.GroupBox1.Controls.Add(Me.RB_Elbow)
        Me.GroupBox1.Controls.Add(Me.RBValve)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 177)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "name"
        '
        'ChkBxFlange
        '
        Me.ChkBxFlange.AutoSize = True
        Me.ChkBxFlange.Enabled = False
        Me.ChkBxFlange.Location = New System.Drawing.Point(45, 63)
        Me.ChkBxFlange.Name = "ChkBxFlange"
        Me.ChkBxFlange.Size = New System.Drawing.Size(100, 17)
        Me.ChkBxFlange.TabIndex = 9
        Me.ChkBxFlange.Text = "This is a Flange"
        Me.ChkBxFlange.UseVisualStyleBackColor = True
        '
        'RBPipe
        '
        Me.RBPipe.AutoSize = True
        Me.RBPipe.Location = New System.Drawing.Point(6, 132)
        Me.RBPipe.Name = "RBPipe"
        Me.RBPipe.Size = New System.Drawing.Size(48, 17)
        Me.RBPipe.TabIndex = 8
        Me.RBPipe.TabStop = True
        Me.RBPipe.Text = " pipe"
        Me.RBPipe.UseVisualStyleBackColor = True
        '
        'CBxCommonDiameter2Angled
        '
        Me.CBxCommonDiameter2Angled.AutoSize = True
        Me.CBxCommonDiameter2Angled.Location = New System.Drawing.Point(11, 19)
        Me.CBxCommonDiameter2Angled.Name = "CBxCommonDiameter2Angled"
        Me.CBxCommonDiameter2Angled.Size = New System.Drawing.Size(66, 17)
        Me.CBxCommonDiameter2Angled.TabIndex = 1
        Me.CBxCommonDiameter2Angled.Text = "common"
        Me.CBxCommonDiameter2Angled.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox2.Controls.Add(Me.TxtDiameter4)
        Me.GroupBox2.Controls.Add(Me.TxtDiameter3)
        Me.GroupBox2.Controls.Add(Me.CBx2AngledDiffDiameter)
        Me.GroupBox2.Controls.Add(Me.TxtDiameter2)
        Me.GroupBox2.Controls.Add(Me.CBxCommonDiameter2Angled)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TxtDiameter1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 194)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(413, 132)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "name"
        '
        'TxtDiameter4
        '
        Me.TxtDiameter4.Enabled = False
        Me.TxtDiameter4.Location = New System.Drawing.Point(304, 93)
        Me.TxtDiameter4.Name = "TxtDiameter4"
        Me.TxtDiameter4.Size = New System.Drawing.Size(71, 20)
        Me.TxtDiameter4.TabIndex = 7
        '
        'TxtDiameter3
        '
        Me.TxtDiameter3.Enabled = False
        Me.TxtDiameter3.Location = New System.Drawing.Point(98, 93)
        Me.TxtDiameter3.Name = "TxtDiameter3"
        Me.TxtDiameter3.Size = New System.Drawing.Size(71, 20)
        Me.TxtDiameter3.TabIndex = 6
        '
        'CBx2AngledDiffDiameter
        '
        Me.CBx2AngledDiffDiameter.AutoSize = True
        Me.CBx2AngledDiffDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.CBx2AngledDiffDiameter.CausesValidation = False
        Me.CBx2AngledDiffDiameter.Location = New System.Drawing.Point(239, 19)
        Me.CBx2AngledDiffDiameter.Name = "CBx2AngledDiffDiameter"
        Me.CBx2AngledDiffDiameter.Size = New System.Drawing.Size(168, 17)
        Me.CBx2AngledDiffDiameter.TabIndex = 2
        Me.CBx2AngledDiffDiameter.Text = "dummy multiple diameter string"
        Me.CBx2AngledDiffDiameter.UseVisualStyleBackColor = False
        '
        'TxtDiameter2
        '
        Me.TxtDiameter2.Enabled = False
        Me.TxtDiameter2.Location = New System.Drawing.Point(304, 52)
        Me.TxtDiameter2.Name = "TxtDiameter2"
        Me.TxtDiameter2.Size = New System.Drawing.Size(71, 20)
        Me.TxtDiameter2.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(224, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "4"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(222, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "2"
        '
        'TxtDiameter1
        '
        Me.TxtDiameter1.Enabled = False
        Me.TxtDiameter1.Location = New System.Drawing.Point(98, 52)
        Me.TxtDiameter1.Name = "TxtDiameter1"
        Me.TxtDiameter1.Size = New System.Drawing.Size(71, 20)
        Me.TxtDiameter1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = " 1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 386)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "title"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RB_Elbow As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RBValve As System.Windows.Forms.RadioButton
    Friend WithEvents RBTee As System.Windows.Forms.RadioButton
    Friend WithEvents RBDummy As System.Windows.Forms.RadioButton
    Friend WithEvents RBCross As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CBxCommonDiameter2Angled As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtDiameter1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBx2AngledDiffDiameter As System.Windows.Forms.CheckBox
    Friend WithEvents TxtDiameter4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDiameter3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDiameter2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RBPipe As System.Windows.Forms.RadioButton
    Friend WithEvents ChkBxFlange As System.Windows.Forms.CheckBox

End Class
End Namespace
