Partial Class OpenSave
    Inherits System.Windows.Forms.Form

    Friend WithEvents optAllFiles As System.Windows.Forms.RadioButton
    Friend WithEvents optAllInDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents grpMsgDialogs As System.Windows.Forms.GroupBox
    Friend WithEvents OptShowDialogs As System.Windows.Forms.RadioButton
    Friend WithEvents OptSuppressDialogs As System.Windows.Forms.RadioButton
    Friend WithEvents grpDocStatus As System.Windows.Forms.GroupBox
    Friend WithEvents chkProcessReleased As System.Windows.Forms.CheckBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtLogFile As System.Windows.Forms.TextBox
    Friend WithEvents lblLogfile As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtSubAsm As System.Windows.Forms.TextBox
    Friend WithEvents chkInsight As System.Windows.Forms.CheckBox
    Friend WithEvents lstPath As System.Windows.Forms.ListBox
    Friend WithEvents lblFileList As System.Windows.Forms.Label
    Friend WithEvents lblPaths As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblFilesFound As System.Windows.Forms.Label
    Friend WithEvents txtFilesFound As System.Windows.Forms.TextBox
    Friend WithEvents btnUpdateFiles As System.Windows.Forms.Button
    Friend WithEvents chkUpdate3DStyles As System.Windows.Forms.CheckBox
    Friend WithEvents lblStyles As System.Windows.Forms.Label
End Class
