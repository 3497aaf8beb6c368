Option Explicit On
Imports System.Text

Namespace PrepStandardPartsPipingComponents
''' <summary>
''' Reads the localized strings of a resource file (.drx) through the Windows resource calls: the file is
''' loaded as a data file, and each string is read by its id from the handle set last.
''' </summary>
Module WinAPI
    Private Declare Function LoadLibraryEx Lib "kernel32" Alias "LoadLibraryExA" (ByVal lpLibFileName As String, ByVal hFile As Integer, ByVal dwFlags As Integer) As Integer
    Private Declare Function LoadString Lib "user32" Alias "LoadStringA" (ByVal hInstance As Integer, ByVal uID As Integer, ByVal lpBuffer As StringBuilder, ByVal nBufferMax As Integer) As Integer
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer

    Private Const LOAD_LIBRARY_AS_DATAFILE As Integer = 2
    Private hResource As Integer

    ''' <summary>The handle of the loaded file, 0 when it cannot be loaded.</summary>
    Public Function LoadResourceFile(ByVal strFile As String) As Integer
        Return LoadLibraryEx(strFile, 0, LOAD_LIBRARY_AS_DATAFILE)
    End Function

    Public Sub SetResourceHandle(ByVal hInstance As Integer)
        hResource = hInstance
    End Sub

    Public Function GetResourceString(ByVal uID As Integer) As String
        Dim buffer As New StringBuilder(1024)
        Dim length As Integer = LoadString(hResource, uID, buffer, buffer.Capacity)
        Return buffer.ToString(0, length)
    End Function
End Module
End Namespace
