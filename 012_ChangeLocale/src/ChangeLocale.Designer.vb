<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeLocale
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
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpFiles = New System.Windows.Forms.GroupBox()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.txtOneFile = New System.Windows.Forms.TextBox()
        Me.optOneFile = New System.Windows.Forms.RadioButton()
        Me.chkSubFolders = New System.Windows.Forms.CheckBox()
        Me.btnLogFile = New System.Windows.Forms.Button()
        Me.txtLogFile = New System.Windows.Forms.TextBox()
        Me.optAllFiles = New System.Windows.Forms.RadioButton()
        Me.lblLocale = New System.Windows.Forms.Label()
        Me.cboLocale = New System.Windows.Forms.ComboBox()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.lblProcess = New System.Windows.Forms.Label()
        Me.grpFiles.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFiles
        '
        Me.grpFiles.Controls.Add(Me.lstFiles)
        Me.grpFiles.Controls.Add(Me.btnFolder)
        Me.grpFiles.Controls.Add(Me.lblFolder)
        Me.grpFiles.Location = New System.Drawing.Point(7, 12)
        Me.grpFiles.Name = "grpFiles"
        Me.grpFiles.Size = New System.Drawing.Size(385, 244)
        Me.grpFiles.TabIndex = 0
        Me.grpFiles.TabStop = False
        Me.grpFiles.Text = "Look in:"
        '
        'lstFiles
        '
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.Location = New System.Drawing.Point(9, 67)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(365, 160)
        Me.lstFiles.TabIndex = 2
        '
        'btnFolder
        '
        Me.btnFolder.Location = New System.Drawing.Point(9, 37)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(75, 23)
        Me.btnFolder.TabIndex = 1
        Me.btnFolder.Text = "Browse"
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(6, 20)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(42, 13)
        Me.lblFolder.TabIndex = 0
        Me.lblFolder.Text = "Folder: "
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.txtOneFile)
        Me.grpOptions.Controls.Add(Me.optOneFile)
        Me.grpOptions.Controls.Add(Me.chkSubFolders)
        Me.grpOptions.Controls.Add(Me.btnLogFile)
        Me.grpOptions.Controls.Add(Me.txtLogFile)
        Me.grpOptions.Controls.Add(Me.optAllFiles)
        Me.grpOptions.Location = New System.Drawing.Point(5, 262)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(385, 151)
        Me.grpOptions.TabIndex = 1
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Files"
        '
        'txtOneFile
        '
        Me.txtOneFile.Location = New System.Drawing.Point(22, 119)
        Me.txtOneFile.Name = "txtOneFile"
        Me.txtOneFile.Size = New System.Drawing.Size(337, 20)
        Me.txtOneFile.TabIndex = 5
        '
        'optOneFile
        '
        Me.optOneFile.AutoSize = True
        Me.optOneFile.Checked = True
        Me.optOneFile.Location = New System.Drawing.Point(7, 95)
        Me.optOneFile.Name = "optOneFile"
        Me.optOneFile.Size = New System.Drawing.Size(141, 17)
        Me.optOneFile.TabIndex = 4
        Me.optOneFile.TabStop = True
        Me.optOneFile.Text = "Process only this one file"
        Me.optOneFile.UseVisualStyleBackColor = True
        '
        'chkSubFolders
        '
        Me.chkSubFolders.Checked = True
        Me.chkSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubFolders.Enabled = False
        Me.chkSubFolders.Location = New System.Drawing.Point(22, 72)
        Me.chkSubFolders.Name = "chkSubFolders"
        Me.chkSubFolders.Size = New System.Drawing.Size(150, 17)
        Me.chkSubFolders.TabIndex = 3
        Me.chkSubFolders.Text = "Process files in sub-folders"
        Me.chkSubFolders.UseVisualStyleBackColor = True
        '
        'btnLogFile
        '
        Me.btnLogFile.Enabled = False
        Me.btnLogFile.Location = New System.Drawing.Point(302, 42)
        Me.btnLogFile.Name = "btnLogFile"
        Me.btnLogFile.Size = New System.Drawing.Size(75, 23)
        Me.btnLogFile.TabIndex = 2
        Me.btnLogFile.Text = "Browse"
        Me.btnLogFile.UseVisualStyleBackColor = True
        '
        'txtLogFile
        '
        Me.txtLogFile.Enabled = False
        Me.txtLogFile.Location = New System.Drawing.Point(22, 44)
        Me.txtLogFile.Name = "txtLogFile"
        Me.txtLogFile.Size = New System.Drawing.Size(262, 20)
        Me.txtLogFile.TabIndex = 1
        Me.txtLogFile.Text = "ChamgeLocale.txt"
        '
        'optAllFiles
        '
        Me.optAllFiles.AutoSize = True
        Me.optAllFiles.Location = New System.Drawing.Point(7, 20)
        Me.optAllFiles.Name = "optAllFiles"
        Me.optAllFiles.Size = New System.Drawing.Size(373, 17)
        Me.optAllFiles.TabIndex = 0
        Me.optAllFiles.Text = "Process all Solid Edge files in the selected folder and log results to this file" & _
    ":"
        Me.optAllFiles.UseVisualStyleBackColor = True
        '
        'lblLocale
        '
        Me.lblLocale.AutoSize = True
        Me.lblLocale.Location = New System.Drawing.Point(13, 425)
        Me.lblLocale.Name = "lblLocale"
        Me.lblLocale.Size = New System.Drawing.Size(192, 13)
        Me.lblLocale.TabIndex = 2
        Me.lblLocale.Text = "New CreationLocale for the document :"
        '
        'cboLocale
        '
        Me.cboLocale.FormattingEnabled = True
        Me.cboLocale.Location = New System.Drawing.Point(8, 441)
        Me.cboLocale.Name = "cboLocale"
        Me.cboLocale.Size = New System.Drawing.Size(385, 21)
        Me.cboLocale.TabIndex = 3
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(198, 468)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnProcess.TabIndex = 4
        Me.btnProcess.Text = "Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(279, 468)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblProcess
        '
        Me.lblProcess.AutoSize = True
        Me.lblProcess.Location = New System.Drawing.Point(13, 473)
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.Size = New System.Drawing.Size(81, 13)
        Me.lblProcess.TabIndex = 6
        Me.lblProcess.Text = "Processing File "
        '
        'ChangeLocale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 524)
        Me.Controls.Add(Me.lblProcess)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.cboLocale)
        Me.Controls.Add(Me.lblLocale)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.grpFiles)
        Me.Name = "ChangeLocale"
        Me.Text = "Set Document Creation Locale"
        Me.grpFiles.ResumeLayout(False)
        Me.grpFiles.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents grpFiles As System.Windows.Forms.GroupBox
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents btnFolder As System.Windows.Forms.Button
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Public WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents btnLogFile As System.Windows.Forms.Button
    Friend WithEvents txtLogFile As System.Windows.Forms.TextBox
    Friend WithEvents optAllFiles As System.Windows.Forms.RadioButton
    Public WithEvents txtOneFile As System.Windows.Forms.TextBox
    Friend WithEvents optOneFile As System.Windows.Forms.RadioButton
    Friend WithEvents lblLocale As System.Windows.Forms.Label
    Public WithEvents cboLocale As System.Windows.Forms.ComboBox
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblProcess As System.Windows.Forms.Label

End Class
