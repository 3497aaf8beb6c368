<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegister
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
        Me.GrpRegister = New System.Windows.Forms.GroupBox
        Me.radRegister = New System.Windows.Forms.RadioButton
        Me.radUnregister = New System.Windows.Forms.RadioButton
        Me.btnExecute = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GrpRegister.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpRegister
        '
        Me.GrpRegister.Controls.Add(Me.radUnregister)
        Me.GrpRegister.Controls.Add(Me.radRegister)
        Me.GrpRegister.Location = New System.Drawing.Point(13, 13)
        Me.GrpRegister.Name = "GrpRegister"
        Me.GrpRegister.Size = New System.Drawing.Size(155, 81)
        Me.GrpRegister.TabIndex = 0
        Me.GrpRegister.TabStop = False
        Me.GrpRegister.Text = "Register / Unregister"
        '
        'radRegister
        '
        Me.radRegister.AutoSize = True
        Me.radRegister.Location = New System.Drawing.Point(7, 20)
        Me.radRegister.Name = "radRegister"
        Me.radRegister.Size = New System.Drawing.Size(64, 17)
        Me.radRegister.TabIndex = 0
        Me.radRegister.TabStop = True
        Me.radRegister.Text = "Register"
        Me.radRegister.UseVisualStyleBackColor = True
        '
        'radUnregister
        '
        Me.radUnregister.AutoSize = True
        Me.radUnregister.Location = New System.Drawing.Point(7, 44)
        Me.radUnregister.Name = "radUnregister"
        Me.radUnregister.Size = New System.Drawing.Size(73, 17)
        Me.radUnregister.TabIndex = 1
        Me.radUnregister.TabStop = True
        Me.radUnregister.Text = "Unregister"
        Me.radUnregister.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Location = New System.Drawing.Point(13, 101)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(70, 23)
        Me.btnExecute.TabIndex = 1
        Me.btnExecute.Text = "Execute"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(98, 101)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(181, 137)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.GrpRegister)
        Me.Name = "frmRegister"
        Me.Text = "Register Sample"
        Me.GrpRegister.ResumeLayout(False)
        Me.GrpRegister.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpRegister As System.Windows.Forms.GroupBox
    Friend WithEvents radUnregister As System.Windows.Forms.RadioButton
    Friend WithEvents radRegister As System.Windows.Forms.RadioButton
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
