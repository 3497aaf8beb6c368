<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SEAssemblyRelationshipBrowser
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SEAssemblyRelationshipBrowser))
        Me.RefreshButton = New System.Windows.Forms.Button
        Me.Finish = New System.Windows.Forms.Button
        Me.RelationshipList = New System.Windows.Forms.ListView
        Me.Relationship = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.RelationshipContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckAll = New System.Windows.Forms.ToolStripMenuItem
        Me.UncheckAll = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectComponentsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuppressUnsuppressMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FlipMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckedItemContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckAllMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UncheckAllMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FoundRelationshipCountLabel = New System.Windows.Forms.Label
        Me.ForceRecomputeButton = New System.Windows.Forms.Button
        Me.TooltipCheckBox = New System.Windows.Forms.CheckBox
        Me.StatusCheckedListBox = New System.Windows.Forms.CheckedListBox
        Me.RelationshipTypesLabel = New System.Windows.Forms.Label
        Me.RelationshipTypeListBox = New System.Windows.Forms.CheckedListBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.RelationshipContextMenuStrip.SuspendLayout()
        Me.CheckedItemContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'RefreshButton
        '
        Me.RefreshButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RefreshButton.Location = New System.Drawing.Point(12, 462)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(130, 31)
        Me.RefreshButton.TabIndex = 0
        Me.RefreshButton.Text = "&Refresh"
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'Finish
        '
        Me.Finish.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Finish.Location = New System.Drawing.Point(274, 462)
        Me.Finish.Name = "Finish"
        Me.Finish.Size = New System.Drawing.Size(128, 31)
        Me.Finish.TabIndex = 3
        Me.Finish.Text = "&Close"
        Me.Finish.UseVisualStyleBackColor = True
        '
        'RelationshipList
        '
        Me.RelationshipList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.RelationshipList.AutoArrange = False
        Me.RelationshipList.CheckBoxes = True
        Me.RelationshipList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Relationship})
        Me.RelationshipList.ContextMenuStrip = Me.RelationshipContextMenuStrip
        Me.RelationshipList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.RelationshipList.HideSelection = False
        Me.RelationshipList.HotTracking = True
        Me.RelationshipList.HoverSelection = True
        Me.RelationshipList.Location = New System.Drawing.Point(12, 153)
        Me.RelationshipList.Name = "RelationshipList"
        Me.RelationshipList.ShowItemToolTips = True
        Me.RelationshipList.Size = New System.Drawing.Size(390, 276)
        Me.RelationshipList.TabIndex = 4
        Me.RelationshipList.UseCompatibleStateImageBehavior = False
        Me.RelationshipList.View = System.Windows.Forms.View.Details
        '
        'Relationship
        '
        Me.Relationship.Text = "Relationship (Click to Check or Uncheck All Items)"
        Me.Relationship.Width = 340
        '
        'RelationshipContextMenuStrip
        '
        Me.RelationshipContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAll, Me.UncheckAll, Me.SelectComponentsMenuItem, Me.SuppressUnsuppressMenuItem, Me.DeleteMenuItem, Me.FlipMenuItem})
        Me.RelationshipContextMenuStrip.Name = "CheckedItemContextMenu"
        Me.RelationshipContextMenuStrip.ShowImageMargin = False
        Me.RelationshipContextMenuStrip.Size = New System.Drawing.Size(169, 158)
        '
        'CheckAll
        '
        Me.CheckAll.Name = "CheckAll"
        Me.CheckAll.Size = New System.Drawing.Size(168, 22)
        Me.CheckAll.Text = "Select All"
        Me.CheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UncheckAll
        '
        Me.UncheckAll.Name = "UncheckAll"
        Me.UncheckAll.Size = New System.Drawing.Size(168, 22)
        Me.UncheckAll.Text = "Deselect All"
        '
        'SelectComponentsMenuItem
        '
        Me.SelectComponentsMenuItem.Name = "SelectComponentsMenuItem"
        Me.SelectComponentsMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SelectComponentsMenuItem.Text = "Select Components"
        '
        'SuppressUnsuppressMenuItem
        '
        Me.SuppressUnsuppressMenuItem.Name = "SuppressUnsuppressMenuItem"
        Me.SuppressUnsuppressMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SuppressUnsuppressMenuItem.Text = "Suppress / Unsuppress"
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "DeleteMenuItem"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DeleteMenuItem.Text = "Delete"
        '
        'FlipMenuItem
        '
        Me.FlipMenuItem.Name = "FlipMenuItem"
        Me.FlipMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.FlipMenuItem.Text = "Flip"
        '
        'CheckedItemContextMenu
        '
        Me.CheckedItemContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAllMenuItem, Me.UncheckAllMenuItem})
        Me.CheckedItemContextMenu.Name = "CheckedItemContextMenu"
        Me.CheckedItemContextMenu.ShowImageMargin = False
        Me.CheckedItemContextMenu.Size = New System.Drawing.Size(111, 48)
        '
        'CheckAllMenuItem
        '
        Me.CheckAllMenuItem.Name = "CheckAllMenuItem"
        Me.CheckAllMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.CheckAllMenuItem.Text = "Select All"
        Me.CheckAllMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UncheckAllMenuItem
        '
        Me.UncheckAllMenuItem.Name = "UncheckAllMenuItem"
        Me.UncheckAllMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.UncheckAllMenuItem.Text = "Deselect All"
        '
        'FoundRelationshipCountLabel
        '
        Me.FoundRelationshipCountLabel.AutoSize = True
        Me.FoundRelationshipCountLabel.Location = New System.Drawing.Point(158, 137)
        Me.FoundRelationshipCountLabel.Name = "FoundRelationshipCountLabel"
        Me.FoundRelationshipCountLabel.Size = New System.Drawing.Size(98, 13)
        Me.FoundRelationshipCountLabel.TabIndex = 5
        Me.FoundRelationshipCountLabel.Text = "Push Find to begin."
        '
        'ForceRecomputeButton
        '
        Me.ForceRecomputeButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ForceRecomputeButton.Location = New System.Drawing.Point(144, 462)
        Me.ForceRecomputeButton.Name = "ForceRecomputeButton"
        Me.ForceRecomputeButton.Size = New System.Drawing.Size(128, 31)
        Me.ForceRecomputeButton.TabIndex = 11
        Me.ForceRecomputeButton.Text = "&Force Recompute"
        Me.ForceRecomputeButton.UseVisualStyleBackColor = True
        '
        'TooltipCheckBox
        '
        Me.TooltipCheckBox.AutoSize = True
        Me.TooltipCheckBox.Location = New System.Drawing.Point(12, 435)
        Me.TooltipCheckBox.Name = "TooltipCheckBox"
        Me.TooltipCheckBox.Size = New System.Drawing.Size(364, 17)
        Me.TooltipCheckBox.TabIndex = 13
        Me.TooltipCheckBox.Text = "Show Detailed Item &Tooltips (*Warning* - This will activate occurrences)"
        Me.TooltipCheckBox.UseVisualStyleBackColor = True
        '
        'StatusCheckedListBox
        '
        Me.StatusCheckedListBox.CheckOnClick = True
        Me.StatusCheckedListBox.ContextMenuStrip = Me.CheckedItemContextMenu
        Me.StatusCheckedListBox.FormattingEnabled = True
        Me.StatusCheckedListBox.Items.AddRange(New Object() {"Solved", "Unsolved", "Suppressed", "Unsatisfied", "Missing Geometry", "Between Set Members", "Between Fixed", "Unknown"})
        Me.StatusCheckedListBox.Location = New System.Drawing.Point(210, 24)
        Me.StatusCheckedListBox.Name = "StatusCheckedListBox"
        Me.StatusCheckedListBox.Size = New System.Drawing.Size(192, 109)
        Me.StatusCheckedListBox.TabIndex = 20
        '
        'RelationshipTypesLabel
        '
        Me.RelationshipTypesLabel.AutoSize = True
        Me.RelationshipTypesLabel.Location = New System.Drawing.Point(9, 8)
        Me.RelationshipTypesLabel.Name = "RelationshipTypesLabel"
        Me.RelationshipTypesLabel.Size = New System.Drawing.Size(150, 13)
        Me.RelationshipTypesLabel.TabIndex = 19
        Me.RelationshipTypesLabel.Text = "Show these relationship types:"
        '
        'RelationshipTypeListBox
        '
        Me.RelationshipTypeListBox.CheckOnClick = True
        Me.RelationshipTypeListBox.ContextMenuStrip = Me.CheckedItemContextMenu
        Me.RelationshipTypeListBox.FormattingEnabled = True
        Me.RelationshipTypeListBox.Items.AddRange(New Object() {"Ground", "Mate", "Planar Align", "Axial Align", "Connect", "Angle", "Tangent", "Cam", "Path", "Gear", "Center-Plane", "Rigid Set"})
        Me.RelationshipTypeListBox.Location = New System.Drawing.Point(12, 24)
        Me.RelationshipTypeListBox.Name = "RelationshipTypeListBox"
        Me.RelationshipTypeListBox.Size = New System.Drawing.Size(192, 109)
        Me.RelationshipTypeListBox.TabIndex = 18
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(207, 8)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(125, 13)
        Me.StatusLabel.TabIndex = 17
        Me.StatusLabel.Text = "Show these status types:"
        '
        'SEAssemblyRelationshipBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.ClientSize = New System.Drawing.Size(415, 501)
        Me.Controls.Add(Me.StatusCheckedListBox)
        Me.Controls.Add(Me.RelationshipTypesLabel)
        Me.Controls.Add(Me.RelationshipTypeListBox)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.TooltipCheckBox)
        Me.Controls.Add(Me.RelationshipList)
        Me.Controls.Add(Me.FoundRelationshipCountLabel)
        Me.Controls.Add(Me.Finish)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.ForceRecomputeButton)
        Me.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SEAssemblyRelationshipBrowser"
        Me.Text = "Assembly Relationships"
        Me.RelationshipContextMenuStrip.ResumeLayout(False)
        Me.CheckedItemContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents Finish As System.Windows.Forms.Button
    Friend WithEvents RelationshipList As System.Windows.Forms.ListView
    Friend WithEvents FoundRelationshipCountLabel As System.Windows.Forms.Label
    Friend WithEvents Relationship As System.Windows.Forms.ColumnHeader
    Friend WithEvents ForceRecomputeButton As System.Windows.Forms.Button
    Friend WithEvents TooltipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StatusCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents RelationshipTypesLabel As System.Windows.Forms.Label
    Friend WithEvents RelationshipTypeListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CheckedItemContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelationshipContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuppressUnsuppressMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectComponentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlipMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
