Partial Class OpenSave
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.grpDocumentTypes = New System.Windows.Forms.GroupBox()
        Me.chkWeldment = New System.Windows.Forms.CheckBox()
        Me.chkUpdateDV = New System.Windows.Forms.CheckBox()
        Me.chkDraft = New System.Windows.Forms.CheckBox()
        Me.chkGroundParts = New System.Windows.Forms.CheckBox()
        Me.chkAssemblyDifference = New System.Windows.Forms.CheckBox()
        Me.chkAssembly = New System.Windows.Forms.CheckBox()
        Me.chkSheetmetal = New System.Windows.Forms.CheckBox()
        Me.chkPart = New System.Windows.Forms.CheckBox()
        Me.grpDocsToPRocess = New System.Windows.Forms.GroupBox()
        Me.optAllFiles = New System.Windows.Forms.RadioButton()
        Me.optAllInDirectory = New System.Windows.Forms.RadioButton()
        Me.grpMsgDialogs = New System.Windows.Forms.GroupBox()
        Me.OptShowDialogs = New System.Windows.Forms.RadioButton()
        Me.OptSuppressDialogs = New System.Windows.Forms.RadioButton()
        Me.grpDocStatus = New System.Windows.Forms.GroupBox()
        Me.chkProcessReleased = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtLogFile = New System.Windows.Forms.TextBox()
        Me.lblLogfile = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.txtSubAsm = New System.Windows.Forms.TextBox()
        Me.lstPath = New System.Windows.Forms.ListBox()
        Me.chkInsight = New System.Windows.Forms.CheckBox()
        Me.lblFileList = New System.Windows.Forms.Label()
        Me.lblPaths = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblFilesFound = New System.Windows.Forms.Label()
        Me.txtFilesFound = New System.Windows.Forms.TextBox()
        Me.btnUpdateFiles = New System.Windows.Forms.Button()
        Me.chkUpdate3DStyles = New System.Windows.Forms.CheckBox()
        Me.lblStyles = New System.Windows.Forms.Label()
        Me.grpDocumentTypes.SuspendLayout()
        Me.grpDocsToPRocess.SuspendLayout()
        Me.grpMsgDialogs.SuspendLayout()
        Me.grpDocStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnProcess
        '
        Me.btnProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProcess.Location = New System.Drawing.Point(492, 524)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnProcess.TabIndex = 0
        Me.btnProcess.Text = "&Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'grpDocumentTypes
        '
        Me.grpDocumentTypes.Controls.Add(Me.chkWeldment)
        Me.grpDocumentTypes.Controls.Add(Me.chkUpdateDV)
        Me.grpDocumentTypes.Controls.Add(Me.chkDraft)
        Me.grpDocumentTypes.Controls.Add(Me.chkGroundParts)
        Me.grpDocumentTypes.Controls.Add(Me.chkAssemblyDifference)
        Me.grpDocumentTypes.Controls.Add(Me.chkAssembly)
        Me.grpDocumentTypes.Controls.Add(Me.chkSheetmetal)
        Me.grpDocumentTypes.Controls.Add(Me.chkPart)
        Me.grpDocumentTypes.Location = New System.Drawing.Point(12, 12)
        Me.grpDocumentTypes.Name = "grpDocumentTypes"
        Me.grpDocumentTypes.Size = New System.Drawing.Size(170, 193)
        Me.grpDocumentTypes.TabIndex = 1
        Me.grpDocumentTypes.TabStop = False
        Me.grpDocumentTypes.Text = "Document Types"
        '
        'chkWeldment
        '
        Me.chkWeldment.AutoSize = True
        Me.chkWeldment.Location = New System.Drawing.Point(6, 159)
        Me.chkWeldment.Name = "chkWeldment"
        Me.chkWeldment.Size = New System.Drawing.Size(131, 17)
        Me.chkWeldment.TabIndex = 7
        Me.chkWeldment.Text = "&Weldment Documents"
        Me.chkWeldment.UseVisualStyleBackColor = True
        '
        'chkUpdateDV
        '
        Me.chkUpdateDV.AutoSize = True
        Me.chkUpdateDV.Location = New System.Drawing.Point(26, 140)
        Me.chkUpdateDV.Name = "chkUpdateDV"
        Me.chkUpdateDV.Size = New System.Drawing.Size(134, 17)
        Me.chkUpdateDV.TabIndex = 6
        Me.chkUpdateDV.Text = "Update Drawing &Views"
        Me.chkUpdateDV.UseVisualStyleBackColor = True
        '
        'chkDraft
        '
        Me.chkDraft.AutoSize = True
        Me.chkDraft.Location = New System.Drawing.Point(6, 119)
        Me.chkDraft.Name = "chkDraft"
        Me.chkDraft.Size = New System.Drawing.Size(104, 17)
        Me.chkDraft.TabIndex = 5
        Me.chkDraft.Text = "D&raft documents"
        Me.chkDraft.UseVisualStyleBackColor = True
        '
        'chkGroundParts
        '
        Me.chkGroundParts.AutoSize = True
        Me.chkGroundParts.Location = New System.Drawing.Point(26, 99)
        Me.chkGroundParts.Name = "chkGroundParts"
        Me.chkGroundParts.Size = New System.Drawing.Size(137, 17)
        Me.chkGroundParts.TabIndex = 4
        Me.chkGroundParts.Text = "&Ground reoriented parts"
        Me.chkGroundParts.UseVisualStyleBackColor = True
        '
        'chkAssemblyDifference
        '
        Me.chkAssemblyDifference.AutoSize = True
        Me.chkAssemblyDifference.Checked = True
        Me.chkAssemblyDifference.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAssemblyDifference.Location = New System.Drawing.Point(26, 80)
        Me.chkAssemblyDifference.Name = "chkAssemblyDifference"
        Me.chkAssemblyDifference.Size = New System.Drawing.Size(99, 17)
        Me.chkAssemblyDifference.TabIndex = 3
        Me.chkAssemblyDifference.Text = "L&og differences"
        Me.chkAssemblyDifference.UseVisualStyleBackColor = True
        '
        'chkAssembly
        '
        Me.chkAssembly.AutoSize = True
        Me.chkAssembly.Location = New System.Drawing.Point(6, 59)
        Me.chkAssembly.Name = "chkAssembly"
        Me.chkAssembly.Size = New System.Drawing.Size(125, 17)
        Me.chkAssembly.TabIndex = 2
        Me.chkAssembly.Text = "Assem&bly documents"
        Me.chkAssembly.UseVisualStyleBackColor = True
        '
        'chkSheetmetal
        '
        Me.chkSheetmetal.AutoSize = True
        Me.chkSheetmetal.Location = New System.Drawing.Point(6, 39)
        Me.chkSheetmetal.Name = "chkSheetmetal"
        Me.chkSheetmetal.Size = New System.Drawing.Size(138, 17)
        Me.chkSheetmetal.TabIndex = 1
        Me.chkSheetmetal.Text = "Sheet &Metal documents"
        Me.chkSheetmetal.UseVisualStyleBackColor = True
        '
        'chkPart
        '
        Me.chkPart.AutoSize = True
        Me.chkPart.Location = New System.Drawing.Point(6, 19)
        Me.chkPart.Name = "chkPart"
        Me.chkPart.Size = New System.Drawing.Size(100, 17)
        Me.chkPart.TabIndex = 0
        Me.chkPart.Text = "Par&t documents"
        Me.chkPart.UseVisualStyleBackColor = True
        '
        'grpDocsToPRocess
        '
        Me.grpDocsToPRocess.Controls.Add(Me.optAllFiles)
        Me.grpDocsToPRocess.Controls.Add(Me.optAllInDirectory)
        Me.grpDocsToPRocess.Location = New System.Drawing.Point(12, 211)
        Me.grpDocsToPRocess.Name = "grpDocsToPRocess"
        Me.grpDocsToPRocess.Size = New System.Drawing.Size(170, 88)
        Me.grpDocsToPRocess.TabIndex = 2
        Me.grpDocsToPRocess.TabStop = False
        Me.grpDocsToPRocess.Text = "Documents to Process"
        '
        'optAllFiles
        '
        Me.optAllFiles.Location = New System.Drawing.Point(5, 42)
        Me.optAllFiles.Name = "optAllFiles"
        Me.optAllFiles.Size = New System.Drawing.Size(155, 35)
        Me.optAllFiles.TabIndex = 2
        Me.optAllFiles.Text = "&All files in selected directory and subdirectories"
        Me.optAllFiles.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.optAllFiles.UseVisualStyleBackColor = True
        '
        'optAllInDirectory
        '
        Me.optAllInDirectory.AutoSize = True
        Me.optAllInDirectory.Checked = True
        Me.optAllInDirectory.Location = New System.Drawing.Point(6, 19)
        Me.optAllInDirectory.Name = "optAllInDirectory"
        Me.optAllInDirectory.Size = New System.Drawing.Size(154, 17)
        Me.optAllInDirectory.TabIndex = 0
        Me.optAllInDirectory.TabStop = True
        Me.optAllInDirectory.Text = "All &files in selected directory"
        Me.optAllInDirectory.UseVisualStyleBackColor = True
        '
        'grpMsgDialogs
        '
        Me.grpMsgDialogs.Controls.Add(Me.OptShowDialogs)
        Me.grpMsgDialogs.Controls.Add(Me.OptSuppressDialogs)
        Me.grpMsgDialogs.Location = New System.Drawing.Point(12, 305)
        Me.grpMsgDialogs.Name = "grpMsgDialogs"
        Me.grpMsgDialogs.Size = New System.Drawing.Size(170, 100)
        Me.grpMsgDialogs.TabIndex = 3
        Me.grpMsgDialogs.TabStop = False
        Me.grpMsgDialogs.Text = "Message Dialogs"
        '
        'OptShowDialogs
        '
        Me.OptShowDialogs.Location = New System.Drawing.Point(6, 61)
        Me.OptShowDialogs.Name = "OptShowDialogs"
        Me.OptShowDialogs.Size = New System.Drawing.Size(152, 33)
        Me.OptShowDialogs.TabIndex = 1
        Me.OptShowDialogs.Text = "Show message dialogs while processing"
        Me.OptShowDialogs.UseVisualStyleBackColor = True
        '
        'OptSuppressDialogs
        '
        Me.OptSuppressDialogs.Checked = True
        Me.OptSuppressDialogs.Location = New System.Drawing.Point(5, 19)
        Me.OptSuppressDialogs.Name = "OptSuppressDialogs"
        Me.OptSuppressDialogs.Size = New System.Drawing.Size(153, 36)
        Me.OptSuppressDialogs.TabIndex = 0
        Me.OptSuppressDialogs.TabStop = True
        Me.OptSuppressDialogs.Text = "Suppress &message dialogs while processing"
        Me.OptSuppressDialogs.UseVisualStyleBackColor = True
        '
        'grpDocStatus
        '
        Me.grpDocStatus.Controls.Add(Me.chkProcessReleased)
        Me.grpDocStatus.Location = New System.Drawing.Point(12, 411)
        Me.grpDocStatus.Name = "grpDocStatus"
        Me.grpDocStatus.Size = New System.Drawing.Size(170, 76)
        Me.grpDocStatus.TabIndex = 4
        Me.grpDocStatus.TabStop = False
        Me.grpDocStatus.Text = "Document Status"
        '
        'chkProcessReleased
        '
        Me.chkProcessReleased.Checked = True
        Me.chkProcessReleased.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProcessReleased.Location = New System.Drawing.Point(6, 19)
        Me.chkProcessReleased.Name = "chkProcessReleased"
        Me.chkProcessReleased.Size = New System.Drawing.Size(151, 50)
        Me.chkProcessReleased.TabIndex = 0
        Me.chkProcessReleased.Text = "&Update released, baselined, obsolete,  in work  documents"
        Me.chkProcessReleased.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(573, 525)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "&Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtStatus
        '
        Me.txtStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStatus.Location = New System.Drawing.Point(12, 560)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(636, 20)
        Me.txtStatus.TabIndex = 6
        '
        'txtLogFile
        '
        Me.txtLogFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLogFile.Location = New System.Drawing.Point(67, 527)
        Me.txtLogFile.Name = "txtLogFile"
        Me.txtLogFile.Size = New System.Drawing.Size(419, 20)
        Me.txtLogFile.TabIndex = 7
        '
        'lblLogfile
        '
        Me.lblLogfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLogfile.Location = New System.Drawing.Point(12, 524)
        Me.lblLogfile.Name = "lblLogfile"
        Me.lblLogfile.Size = New System.Drawing.Size(49, 33)
        Me.lblLogfile.TabIndex = 8
        Me.lblLogfile.Text = "&Log file name:"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(498, 5)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(150, 27)
        Me.btnBrowse.TabIndex = 10
        Me.btnBrowse.Text = "Browse to Folder"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lstFiles
        '
        Me.lstFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFiles.ColumnWidth = 372
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.Location = New System.Drawing.Point(206, 153)
        Me.lstFiles.MultiColumn = True
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFiles.Size = New System.Drawing.Size(442, 368)
        Me.lstFiles.TabIndex = 11
        '
        'txtSubAsm
        '
        Me.txtSubAsm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubAsm.BackColor = System.Drawing.SystemColors.Control
        Me.txtSubAsm.Location = New System.Drawing.Point(12, 587)
        Me.txtSubAsm.Name = "txtSubAsm"
        Me.txtSubAsm.Size = New System.Drawing.Size(636, 20)
        Me.txtSubAsm.TabIndex = 12
        '
        'lstPath
        '
        Me.lstPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPath.FormattingEnabled = True
        Me.lstPath.HorizontalScrollbar = True
        Me.lstPath.Location = New System.Drawing.Point(206, 65)
        Me.lstPath.Name = "lstPath"
        Me.lstPath.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstPath.Size = New System.Drawing.Size(442, 69)
        Me.lstPath.Sorted = True
        Me.lstPath.TabIndex = 14
        '
        'chkInsight
        '
        Me.chkInsight.AutoSize = True
        Me.chkInsight.Location = New System.Drawing.Point(370, 11)
        Me.chkInsight.Name = "chkInsight"
        Me.chkInsight.Size = New System.Drawing.Size(122, 17)
        Me.chkInsight.TabIndex = 15
        Me.chkInsight.Text = "Process Insight Files"
        Me.chkInsight.UseVisualStyleBackColor = True
        '
        'lblFileList
        '
        Me.lblFileList.AutoSize = True
        Me.lblFileList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileList.Location = New System.Drawing.Point(203, 137)
        Me.lblFileList.Name = "lblFileList"
        Me.lblFileList.Size = New System.Drawing.Size(128, 13)
        Me.lblFileList.TabIndex = 16
        Me.lblFileList.Text = "Files to be processed"
        '
        'lblPaths
        '
        Me.lblPaths.AutoSize = True
        Me.lblPaths.Location = New System.Drawing.Point(206, 46)
        Me.lblPaths.Name = "lblPaths"
        Me.lblPaths.Size = New System.Drawing.Size(59, 13)
        Me.lblPaths.TabIndex = 17
        Me.lblPaths.Text = "File Path(s)"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lblFilesFound
        '
        Me.lblFilesFound.AutoSize = True
        Me.lblFilesFound.Location = New System.Drawing.Point(295, 46)
        Me.lblFilesFound.Name = "lblFilesFound"
        Me.lblFilesFound.Size = New System.Drawing.Size(110, 13)
        Me.lblFilesFound.TabIndex = 18
        Me.lblFilesFound.Text = "Number of files found:"
        '
        'txtFilesFound
        '
        Me.txtFilesFound.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtFilesFound.Location = New System.Drawing.Point(411, 42)
        Me.txtFilesFound.Name = "txtFilesFound"
        Me.txtFilesFound.ReadOnly = True
        Me.txtFilesFound.Size = New System.Drawing.Size(74, 20)
        Me.txtFilesFound.TabIndex = 19
        '
        'btnUpdateFiles
        '
        Me.btnUpdateFiles.Location = New System.Drawing.Point(515, 39)
        Me.btnUpdateFiles.Name = "btnUpdateFiles"
        Me.btnUpdateFiles.Size = New System.Drawing.Size(112, 23)
        Me.btnUpdateFiles.TabIndex = 20
        Me.btnUpdateFiles.Text = "Update File List"
        Me.btnUpdateFiles.UseVisualStyleBackColor = True
        '
        'chkUpdate3DStyles
        '
        Me.chkUpdate3DStyles.AutoSize = True
        Me.chkUpdate3DStyles.Location = New System.Drawing.Point(209, 11)
        Me.chkUpdate3DStyles.Name = "chkUpdate3DStyles"
        Me.chkUpdate3DStyles.Size = New System.Drawing.Size(109, 17)
        Me.chkUpdate3DStyles.TabIndex = 21
        Me.chkUpdate3DStyles.Text = "Update 3D Styles"
        Me.chkUpdate3DStyles.UseVisualStyleBackColor = True
        '
        'lblStyles
        '
        Me.lblStyles.AutoSize = True
        Me.lblStyles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStyles.Location = New System.Drawing.Point(197, 31)
        Me.lblStyles.Name = "lblStyles"
        Me.lblStyles.Size = New System.Drawing.Size(208, 13)
        Me.lblStyles.TabIndex = 22
        Me.lblStyles.Text = "Sub-Assemblies will be fully opened"
        '
        'OpenSave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 616)
        Me.Controls.Add(Me.lblStyles)
        Me.Controls.Add(Me.chkUpdate3DStyles)
        Me.Controls.Add(Me.btnUpdateFiles)
        Me.Controls.Add(Me.txtFilesFound)
        Me.Controls.Add(Me.lblFilesFound)
        Me.Controls.Add(Me.lblPaths)
        Me.Controls.Add(Me.lblFileList)
        Me.Controls.Add(Me.chkInsight)
        Me.Controls.Add(Me.lstPath)
        Me.Controls.Add(Me.txtSubAsm)
        Me.Controls.Add(Me.lstFiles)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblLogfile)
        Me.Controls.Add(Me.txtLogFile)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.grpDocStatus)
        Me.Controls.Add(Me.grpMsgDialogs)
        Me.Controls.Add(Me.grpDocsToPRocess)
        Me.Controls.Add(Me.grpDocumentTypes)
        Me.Controls.Add(Me.btnProcess)
        Me.Name = "OpenSave"
        Me.Text = "Open & Save"
        Me.grpDocumentTypes.ResumeLayout(False)
        Me.grpDocumentTypes.PerformLayout()
        Me.grpDocsToPRocess.ResumeLayout(False)
        Me.grpDocsToPRocess.PerformLayout()
        Me.grpMsgDialogs.ResumeLayout(False)
        Me.grpDocStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents grpDocumentTypes As System.Windows.Forms.GroupBox
    Friend WithEvents chkWeldment As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateDV As System.Windows.Forms.CheckBox
    Friend WithEvents chkDraft As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroundParts As System.Windows.Forms.CheckBox
    Friend WithEvents chkAssemblyDifference As System.Windows.Forms.CheckBox
    Friend WithEvents chkAssembly As System.Windows.Forms.CheckBox
    Friend WithEvents chkSheetmetal As System.Windows.Forms.CheckBox
    Friend WithEvents chkPart As System.Windows.Forms.CheckBox
    Friend WithEvents grpDocsToPRocess As System.Windows.Forms.GroupBox

End Class
