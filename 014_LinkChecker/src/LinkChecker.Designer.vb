<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinkChecker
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
        Me.filFiles = New System.Windows.Forms.ListBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.chkParPsm = New System.Windows.Forms.CheckBox()
        Me.chkAsm = New System.Windows.Forms.CheckBox()
        Me.chkDft = New System.Windows.Forms.CheckBox()
        Me.chkPwd = New System.Windows.Forms.CheckBox()
        Me.chkLogFile = New System.Windows.Forms.CheckBox()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblBottomNotes = New System.Windows.Forms.Label()
        Me.lblFileProcessing = New System.Windows.Forms.Label()
        Me.lblProcessing = New System.Windows.Forms.Label()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.optAllFiles = New System.Windows.Forms.RadioButton()
        Me.optAllInDirectory = New System.Windows.Forms.RadioButton()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.grpOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'filFiles
        '
        Me.filFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filFiles.FormattingEnabled = True
        Me.filFiles.ItemHeight = 14
        Me.filFiles.Location = New System.Drawing.Point(13, 13)
        Me.filFiles.Name = "filFiles"
        Me.filFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.filFiles.Size = New System.Drawing.Size(187, 214)
        Me.filFiles.TabIndex = 0
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Location = New System.Drawing.Point(13, 232)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(29, 13)
        Me.lblPath.TabIndex = 1
        Me.lblPath.Text = "Path"
        '
        'chkParPsm
        '
        Me.chkParPsm.AutoSize = True
        Me.chkParPsm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkParPsm.Location = New System.Drawing.Point(207, 13)
        Me.chkParPsm.Name = "chkParPsm"
        Me.chkParPsm.Size = New System.Drawing.Size(71, 18)
        Me.chkParPsm.TabIndex = 2
        Me.chkParPsm.Text = "Par / Psm"
        Me.chkParPsm.UseVisualStyleBackColor = True
        '
        'chkAsm
        '
        Me.chkAsm.AutoSize = True
        Me.chkAsm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAsm.Location = New System.Drawing.Point(207, 37)
        Me.chkAsm.Name = "chkAsm"
        Me.chkAsm.Size = New System.Drawing.Size(48, 18)
        Me.chkAsm.TabIndex = 3
        Me.chkAsm.Text = "Asm"
        Me.chkAsm.UseVisualStyleBackColor = True
        '
        'chkDft
        '
        Me.chkDft.AutoSize = True
        Me.chkDft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDft.Location = New System.Drawing.Point(207, 61)
        Me.chkDft.Name = "chkDft"
        Me.chkDft.Size = New System.Drawing.Size(40, 18)
        Me.chkDft.TabIndex = 4
        Me.chkDft.Text = "Dft"
        Me.chkDft.UseVisualStyleBackColor = True
        '
        'chkPwd
        '
        Me.chkPwd.AutoSize = True
        Me.chkPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPwd.Location = New System.Drawing.Point(207, 85)
        Me.chkPwd.Name = "chkPwd"
        Me.chkPwd.Size = New System.Drawing.Size(48, 18)
        Me.chkPwd.TabIndex = 5
        Me.chkPwd.Text = "Pwd"
        Me.chkPwd.UseVisualStyleBackColor = True
        '
        'chkLogFile
        '
        Me.chkLogFile.AutoSize = True
        Me.chkLogFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLogFile.Location = New System.Drawing.Point(207, 109)
        Me.chkLogFile.Name = "chkLogFile"
        Me.chkLogFile.Size = New System.Drawing.Size(112, 18)
        Me.chkLogFile.TabIndex = 6
        Me.chkLogFile.Text = "Open from Logfile"
        Me.chkLogFile.UseVisualStyleBackColor = True
        '
        'lblInstructions
        '
        Me.lblInstructions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstructions.Location = New System.Drawing.Point(329, 13)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(203, 90)
        Me.lblInstructions.TabIndex = 7
        Me.lblInstructions.Text = "Notes - "
        '
        'btnBrowse
        '
        Me.btnBrowse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(13, 249)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(120, 23)
        Me.btnBrowse.TabIndex = 8
        Me.btnBrowse.Text = "Browse to Folder"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblBottomNotes
        '
        Me.lblBottomNotes.AutoSize = True
        Me.lblBottomNotes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottomNotes.Location = New System.Drawing.Point(13, 296)
        Me.lblBottomNotes.Name = "lblBottomNotes"
        Me.lblBottomNotes.Size = New System.Drawing.Size(283, 14)
        Me.lblBottomNotes.TabIndex = 9
        Me.lblBottomNotes.Text = "Results posted in 4 files, Batch*.txt in system temp folder."
        '
        'lblFileProcessing
        '
        Me.lblFileProcessing.AutoSize = True
        Me.lblFileProcessing.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileProcessing.Location = New System.Drawing.Point(13, 332)
        Me.lblFileProcessing.Name = "lblFileProcessing"
        Me.lblFileProcessing.Size = New System.Drawing.Size(87, 14)
        Me.lblFileProcessing.TabIndex = 10
        Me.lblFileProcessing.Text = "lblFileProcessing"
        '
        'lblProcessing
        '
        Me.lblProcessing.AutoSize = True
        Me.lblProcessing.Location = New System.Drawing.Point(13, 350)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(69, 13)
        Me.lblProcessing.TabIndex = 11
        Me.lblProcessing.Text = "lblProcessing"
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.optAllFiles)
        Me.grpOptions.Controls.Add(Me.optAllInDirectory)
        Me.grpOptions.Controls.Add(Me.optSelected)
        Me.grpOptions.Location = New System.Drawing.Point(332, 109)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(200, 108)
        Me.grpOptions.TabIndex = 12
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Files to Process"
        '
        'optAllFiles
        '
        Me.optAllFiles.Location = New System.Drawing.Point(7, 68)
        Me.optAllFiles.Name = "optAllFiles"
        Me.optAllFiles.Size = New System.Drawing.Size(157, 32)
        Me.optAllFiles.TabIndex = 2
        Me.optAllFiles.Text = "All files in selected directory and subdirectories."
        Me.optAllFiles.UseVisualStyleBackColor = True
        '
        'optAllInDirectory
        '
        Me.optAllInDirectory.AutoSize = True
        Me.optAllInDirectory.Checked = True
        Me.optAllInDirectory.Location = New System.Drawing.Point(7, 44)
        Me.optAllInDirectory.Name = "optAllInDirectory"
        Me.optAllInDirectory.Size = New System.Drawing.Size(157, 17)
        Me.optAllInDirectory.TabIndex = 1
        Me.optAllInDirectory.TabStop = True
        Me.optAllInDirectory.Text = "All files in selected directory."
        Me.optAllInDirectory.UseVisualStyleBackColor = True
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(7, 20)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(91, 17)
        Me.optSelected.TabIndex = 0
        Me.optSelected.Text = "Selected Files"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(332, 278)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnProcess.TabIndex = 13
        Me.btnProcess.Text = "Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(332, 308)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Exit"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'LinkChecker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(575, 425)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.lblFileProcessing)
        Me.Controls.Add(Me.lblBottomNotes)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.chkLogFile)
        Me.Controls.Add(Me.chkPwd)
        Me.Controls.Add(Me.chkDft)
        Me.Controls.Add(Me.chkAsm)
        Me.Controls.Add(Me.chkParPsm)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.filFiles)
        Me.Name = "LinkChecker"
        Me.Text = "File Link Checker"
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents filFiles As System.Windows.Forms.ListBox
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents chkParPsm As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsm As System.Windows.Forms.CheckBox
    Friend WithEvents chkDft As System.Windows.Forms.CheckBox
    Friend WithEvents chkPwd As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogFile As System.Windows.Forms.CheckBox
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblBottomNotes As System.Windows.Forms.Label
    Friend WithEvents lblFileProcessing As System.Windows.Forms.Label
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents optAllFiles As System.Windows.Forms.RadioButton
    Friend WithEvents optAllInDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
