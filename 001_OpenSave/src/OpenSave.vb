Imports System.IO
Imports SolidEdgeFileProperties
Imports System.Runtime.InteropServices
Imports SolidEdgeFramework
Imports SolidEdgeFrameworkSupport
Imports SolidEdgeAssembly
Imports SolidEdgeConstants
Imports System.Runtime.InteropServices.Marshal
Imports SolidEdgeCommunity.Extensions
Imports DesignManager


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OpenSave
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent has run, so form code
    ''' must not touch the controls before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component list throws, so the
        ' form's own window handle is still released.
        Try
            ' components stays Nothing when the designer adds no components. When disposing is
            ' False the call comes from the finalizer, and other managed objects must not be
            ' touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim StopProcess As Boolean
    Dim LastLogFilename As String
    Dim Waiting As Boolean

    Dim ProcessedAssemblies() As String
    Dim ProcessedAssemblyCount As Integer

    Dim UserSelectedMode As Boolean


    Dim FolderPath As String

    Dim Filter As String
    ''' <summary>
    ''' A VB array bound is the last index, so Filters(5) and FilterSet(5) each hold six slots (0 to
    ''' 5), while strSEFileType below holds five (0 to 4).
    ''' </summary>
    Dim Filters(5) As String
    ''' <summary>
    ''' Each (1) array here has two slots, index 0 and 1.
    ''' </summary>
    Dim strFolders(1) As String
    Dim StrUnMngdFolders(1) As String
    Dim StrMngdFolder As String
    Dim StrMngdFolders(1) As String

    Dim FilterSet(5) As Boolean
    Dim nFilters As Integer
    Dim AssemblyMode As Integer

    ''' <summary>
    ''' The five patterns are the assembly, draft, part, sheet metal and weldment extensions, one
    ''' per document type in grpDocumentTypes.
    ''' </summary>
    Dim strSEFileType() As String = {"*.asm", "*.dft", "*.par", "*.psm", "*.pwd"}
    Dim strUpdateFileList As String
    Dim strProcessFiles As String

    Dim Quote As String

    Dim SolidEdgePath As String = ""

    Dim objApp As SolidEdgeFramework.Application

    Dim strSearchScopeFile As String

    Dim objDesignManager As DesignManager.Application

    Public strCacheLocation As String

    Dim strDate As String
    Dim strTempFilenames() As String
    Dim intFileNameCount As Integer
    Dim intTempFilenameCount As Integer
    Dim maxlen As Integer
    Dim intTotFileNameCount As Integer
    Dim Slash As String

    Public TopLevelFolder As Boolean
    Public bolFolder As Boolean = False

    '------------------------------------------------------------------
    ' functions needed for NetSendMessage
    'http://www.codeguru.com/forum/archive/index.php/t-352697.html
    '------------------------------------------------------------------
    ''' <summary>
    ''' As a DWORD, -1 is 0xFFFFFFFF. Passed to WaitForSingleObject, it waits with no timeout until
    ''' the handle is signalled.
    ''' </summary>
    Private Const INFINITE = -1
    ''' <summary>
    ''' CreateProcess reads the window show mode from STARTUPINFO only when this flag is set.
    ''' Without it, SW_HIDE below is ignored.
    ''' </summary>
    Private Const STARTF_USESHOWWINDOW = &H1
    Private Const SW_HIDE = 0

    ''' <summary>
    ''' Waits for Sync
    ''' </summary>
    ''' <param name="hHandle">id of process</param>
    ''' <param name="dwMilliseconds">time to wait</param>
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer

    ''' <summary>
    ''' Runs a command line
    ''' </summary>
    ''' <param name="lpApplicationName">name of application</param>
    ''' <param name="lpCommandLine">command line</param>
    ''' <param name="lpCurrentDirectory">command path</param>
    Private Declare Function CreateProcessA Lib "kernel32" (ByVal lpApplicationName _
    As Integer, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes _
    As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, _
    ByVal lpCurrentDirectory As Integer, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer

    ''' <summary>
    ''' Closes a process
    ''' </summary>
    ''' <param name="hObject">process to close</param>
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' Opens a process
    ''' </summary>
    ''' <param name="dwAccess">Access level</param>
    ''' <param name="hObject">Handle to open</param>
    Private Declare Function OpenProcess Lib "kernel32.dll" (ByVal dwAccess As Integer, ByVal fInherit As Integer, ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' Forces a process to sleep
    ''' </summary>
    ''' <param name="dwMilliseconds">time to sleep</param>
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

End Class
