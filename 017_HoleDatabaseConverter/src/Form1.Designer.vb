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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.resultLabel = New System.Windows.Forms.Label()
        Me.ViewLogBtn = New System.Windows.Forms.Button()
        Me.RemoveBtn = New System.Windows.Forms.Button()
        Me.Output_Dir_Label = New System.Windows.Forms.Label()
        Me.SaveToBrowseBtn = New System.Windows.Forms.Button()
        Me.Output_Directory_TB = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProcessBtn = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(332, 13)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "This utility converts Solid Edge holes database text files to Excel files."
        '
        'resultLabel
        '
        Me.resultLabel.AutoSize = True
        Me.resultLabel.Location = New System.Drawing.Point(11, 298)
        Me.resultLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.resultLabel.Name = "resultLabel"
        Me.resultLabel.Size = New System.Drawing.Size(0, 13)
        Me.resultLabel.TabIndex = 102
        '
        'ViewLogBtn
        '
        Me.ViewLogBtn.Enabled = False
        Me.ViewLogBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewLogBtn.Location = New System.Drawing.Point(336, 260)
        Me.ViewLogBtn.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ViewLogBtn.Name = "ViewLogBtn"
        Me.ViewLogBtn.Size = New System.Drawing.Size(97, 25)
        Me.ViewLogBtn.TabIndex = 5
        Me.ViewLogBtn.Text = "View Log"
        Me.ViewLogBtn.UseVisualStyleBackColor = True
        '
        'RemoveBtn
        '
        Me.RemoveBtn.Enabled = False
        Me.RemoveBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemoveBtn.Location = New System.Drawing.Point(545, 129)
        Me.RemoveBtn.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RemoveBtn.Name = "RemoveBtn"
        Me.RemoveBtn.Size = New System.Drawing.Size(83, 25)
        Me.RemoveBtn.TabIndex = 2
        Me.RemoveBtn.Text = "Remove"
        Me.RemoveBtn.UseVisualStyleBackColor = True
        '
        'Output_Dir_Label
        '
        Me.Output_Dir_Label.AutoSize = True
        Me.Output_Dir_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output_Dir_Label.Location = New System.Drawing.Point(7, 201)
        Me.Output_Dir_Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Output_Dir_Label.Name = "Output_Dir_Label"
        Me.Output_Dir_Label.Size = New System.Drawing.Size(51, 13)
        Me.Output_Dir_Label.TabIndex = 99
        Me.Output_Dir_Label.Text = "Save To:"
        '
        'SaveToBrowseBtn
        '
        Me.SaveToBrowseBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveToBrowseBtn.Location = New System.Drawing.Point(545, 216)
        Me.SaveToBrowseBtn.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SaveToBrowseBtn.Name = "SaveToBrowseBtn"
        Me.SaveToBrowseBtn.Size = New System.Drawing.Size(83, 25)
        Me.SaveToBrowseBtn.TabIndex = 3
        Me.SaveToBrowseBtn.Text = "Browse"
        Me.SaveToBrowseBtn.UseVisualStyleBackColor = True
        '
        'Output_Directory_TB
        '
        Me.Output_Directory_TB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Output_Directory_TB.Location = New System.Drawing.Point(7, 218)
        Me.Output_Directory_TB.Margin = New System.Windows.Forms.Padding(2)
        Me.Output_Directory_TB.Name = "Output_Directory_TB"
        Me.Output_Directory_TB.ReadOnly = True
        Me.Output_Directory_TB.Size = New System.Drawing.Size(520, 20)
        Me.Output_Directory_TB.TabIndex = 7
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(7, 88)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox1.Size = New System.Drawing.Size(523, 95)
        Me.ListBox1.TabIndex = 6
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseBtn.Location = New System.Drawing.Point(545, 88)
        Me.BrowseBtn.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(83, 25)
        Me.BrowseBtn.TabIndex = 0
        Me.BrowseBtn.Text = "Add"
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 71)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 13)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Text files to be converted:"
        '
        'ProcessBtn
        '
        Me.ProcessBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProcessBtn.Location = New System.Drawing.Point(201, 260)
        Me.ProcessBtn.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ProcessBtn.Name = "ProcessBtn"
        Me.ProcessBtn.Size = New System.Drawing.Size(97, 25)
        Me.ProcessBtn.TabIndex = 4
        Me.ProcessBtn.Text = "Convert"
        Me.ProcessBtn.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 24)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(476, 13)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "-Make sure the decimal symbol of the values in the text file matches with the sys" & _
    "tem decimal symbol."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 42)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(324, 13)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "-The values will be converted incorrectly if the symbols don't match."
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 319)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.resultLabel)
        Me.Controls.Add(Me.ViewLogBtn)
        Me.Controls.Add(Me.RemoveBtn)
        Me.Controls.Add(Me.Output_Dir_Label)
        Me.Controls.Add(Me.SaveToBrowseBtn)
        Me.Controls.Add(Me.Output_Directory_TB)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.BrowseBtn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProcessBtn)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Convert holes database text files to Excel files"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents resultLabel As System.Windows.Forms.Label
    Friend WithEvents ViewLogBtn As System.Windows.Forms.Button
    Friend WithEvents RemoveBtn As System.Windows.Forms.Button
    Friend WithEvents Output_Dir_Label As System.Windows.Forms.Label
    Friend WithEvents SaveToBrowseBtn As System.Windows.Forms.Button
    Friend WithEvents Output_Directory_TB As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProcessBtn As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
