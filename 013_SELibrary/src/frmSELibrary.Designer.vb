<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSELibrary
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSELibrary))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnReplace = New System.Windows.Forms.Button()
        Me.chkPlaceAtOrigin = New System.Windows.Forms.CheckBox()
        Me.chkProperties = New System.Windows.Forms.CheckBox()
        Me.tabData = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.frmData = New System.Windows.Forms.Panel()
        Me.lblNoGraphic = New System.Windows.Forms.Label()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.btnViewer = New System.Windows.Forms.Button()
        Me.cboClasses = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.vwrFile = New AxSEPreviewLib.AxSEPreview()
        Me.MainMenu1.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.frmData.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vwrFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(632, 24)
        Me.MainMenu1.TabIndex = 0
        Me.MainMenu1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(140, 22)
        Me.mnuOpen.Text = "Open-Code"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(140, 22)
        Me.mnuExit.Text = "Exit-Code"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpHelp, Me.mnuAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "Help"
        '
        'mnuHelpHelp
        '
        Me.mnuHelpHelp.Name = "mnuHelpHelp"
        Me.mnuHelpHelp.Size = New System.Drawing.Size(143, 22)
        Me.mnuHelpHelp.Text = "Help-Code"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(143, 22)
        Me.mnuAbout.Text = "About-Code"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(13, 28)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Done-Code"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(95, 28)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add-Code"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnReplace
        '
        Me.btnReplace.Location = New System.Drawing.Point(177, 28)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(75, 23)
        Me.btnReplace.TabIndex = 3
        Me.btnReplace.Text = "Replace-Code"
        Me.btnReplace.UseVisualStyleBackColor = True
        '
        'chkPlaceAtOrigin
        '
        Me.chkPlaceAtOrigin.AutoSize = True
        Me.chkPlaceAtOrigin.Location = New System.Drawing.Point(282, 31)
        Me.chkPlaceAtOrigin.Name = "chkPlaceAtOrigin"
        Me.chkPlaceAtOrigin.Size = New System.Drawing.Size(142, 18)
        Me.chkPlaceAtOrigin.TabIndex = 4
        Me.chkPlaceAtOrigin.Text = "Place at assembly origin"
        Me.chkPlaceAtOrigin.UseVisualStyleBackColor = True
        '
        'chkProperties
        '
        Me.chkProperties.AutoSize = True
        Me.chkProperties.Location = New System.Drawing.Point(460, 31)
        Me.chkProperties.Name = "chkProperties"
        Me.chkProperties.Size = New System.Drawing.Size(151, 18)
        Me.chkProperties.TabIndex = 5
        Me.chkProperties.Text = "Edit part properties - code"
        Me.chkProperties.UseVisualStyleBackColor = True
        '
        'tabData
        '
        Me.tabData.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabData.Controls.Add(Me.TabPage1)
        Me.tabData.Location = New System.Drawing.Point(13, 77)
        Me.tabData.Name = "tabData"
        Me.tabData.SelectedIndex = 0
        Me.tabData.Size = New System.Drawing.Size(575, 28)
        Me.tabData.TabIndex = 6
        Me.tabData.Tag = "1"
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(567, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(0, 0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(200, 100)
        Me.TabPage2.TabIndex = 0
        '
        'frmData
        '
        Me.frmData.Controls.Add(Me.lblNoGraphic)
        Me.frmData.Controls.Add(Me.vwrFile)
        Me.frmData.Controls.Add(Me.grdData)
        Me.frmData.Controls.Add(Me.btnViewer)
        Me.frmData.Controls.Add(Me.cboClasses)
        Me.frmData.Location = New System.Drawing.Point(13, 108)
        Me.frmData.Name = "frmData"
        Me.frmData.Size = New System.Drawing.Size(607, 280)
        Me.frmData.TabIndex = 7
        '
        'lblNoGraphic
        '
        Me.lblNoGraphic.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoGraphic.Location = New System.Drawing.Point(392, 116)
        Me.lblNoGraphic.Name = "lblNoGraphic"
        Me.lblNoGraphic.Size = New System.Drawing.Size(120, 55)
        Me.lblNoGraphic.TabIndex = 5
        Me.lblNoGraphic.Text = "Graphic not found-code"
        '
        'grdData
        '
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdData.Location = New System.Drawing.Point(3, 31)
        Me.grdData.Name = "grdData"
        Me.grdData.Size = New System.Drawing.Size(322, 240)
        Me.grdData.TabIndex = 2
        '
        'btnViewer
        '
        Me.btnViewer.Location = New System.Drawing.Point(494, 3)
        Me.btnViewer.Name = "btnViewer"
        Me.btnViewer.Size = New System.Drawing.Size(101, 23)
        Me.btnViewer.TabIndex = 1
        Me.btnViewer.Text = "View Part-code"
        Me.btnViewer.UseVisualStyleBackColor = True
        '
        'cboClasses
        '
        Me.cboClasses.FormattingEnabled = True
        Me.cboClasses.Location = New System.Drawing.Point(3, 3)
        Me.cboClasses.Name = "cboClasses"
        Me.cboClasses.Size = New System.Drawing.Size(322, 22)
        Me.cboClasses.TabIndex = 0
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(13, 402)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(32, 14)
        Me.lblMessage.TabIndex = 8
        Me.lblMessage.Text = "Code"
        '
        'vwrFile
        '
        Me.vwrFile.Enabled = True
        Me.vwrFile.Location = New System.Drawing.Point(331, 32)
        Me.vwrFile.Name = "vwrFile"
        Me.vwrFile.OcxState = CType(resources.GetObject("vwrFile.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vwrFile.Size = New System.Drawing.Size(273, 239)
        Me.vwrFile.TabIndex = 3
        '
        'frmSELibrary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 446)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.frmData)
        Me.Controls.Add(Me.tabData)
        Me.Controls.Add(Me.chkProperties)
        Me.Controls.Add(Me.chkPlaceAtOrigin)
        Me.Controls.Add(Me.btnReplace)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmSELibrary"
        Me.Text = "Solid Edge Library"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.tabData.ResumeLayout(False)
        Me.frmData.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vwrFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents chkPlaceAtOrigin As System.Windows.Forms.CheckBox
    Friend WithEvents chkProperties As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents tabData As System.Windows.Forms.TabControl
    Public WithEvents frmData As System.Windows.Forms.Panel
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents btnViewer As System.Windows.Forms.Button
    Friend WithEvents cboClasses As System.Windows.Forms.ComboBox
    Friend WithEvents vwrFile As AxSEPreviewLib.AxSEPreview
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblNoGraphic As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
#End Region
End Class
