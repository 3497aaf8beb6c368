''' <summary>
''' Gathers the Win32 declarations, constants, enums and shared state used across the tool, plus
''' helpers for temporary files, keeping a window above others and reading a document's status.
''' GetStatus opens a file's property sets through the Solid Edge file-properties library and finds
''' the status property. It maps the property's numeric value to display text with GetStatusByID. It
''' then releases each COM object it obtained and calls GarbageCollection so their runtime wrappers
''' are freed before it returns.
''' </summary>
Module modOpenSave

    Declare Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Const HWND_TOPMOST As Short = -1
    Public Const SWP_NOMOVE As Short = &H2
    Public Const SWP_NOSIZE As Short = &H1

    Public Const SYNCHRONIZE As Integer = &H100000
    Public Const KEY_NOTIFY As Integer = &H10
    Public Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
    Public Const KEY_QUERY_VALUE As Integer = &H1
    Public Const READ_CONTROL As Integer = &H20000
    Public Const STANDARD_RIGHTS_READ As Integer = (READ_CONTROL)
    ''' <summary>
    ''' Works out as &amp;H20000 Or &amp;H1 Or &amp;H8 Or &amp;H10 = &amp;H20019; masking with Not
    ''' SYNCHRONIZE leaves it unchanged because bit &amp;H100000 was never set.
    ''' </summary>
    Public Const KEY_READ As Integer = ((STANDARD_RIGHTS_READ _
                                Or KEY_QUERY_VALUE _
                                Or KEY_ENUMERATE_SUB_KEYS _
                                Or KEY_NOTIFY) And Not SYNCHRONIZE)
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002

    Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
    ''' <summary>
    ''' The A alias selects the ANSI entry point, so string arguments are marshalled as single-byte
    ''' text; the opened key comes back through phkResult and is closed with RegCloseKey.
    ''' </summary>
    Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    Public Const ERROR_SUCCESS As Short = 0

    Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    ''' <summary>
    ''' Returns the low 32 bits of the file size and writes the high 32 bits into lpFileSizeHigh.
    ''' </summary>
    Declare Function GetFileSize Lib "kernel32" (ByVal hFile As Integer, ByRef lpFileSizeHigh As Integer) As Integer
    ''' <summary>
    ''' Passing INFINITE (-1) as dwMilliseconds makes the wait block until the handle is signalled.
    ''' </summary>
    Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Declare Function GetExitCodeProcess Lib "kernel32" (ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
    Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    Public Const FILE_ATTRIBUTE_ARCHIVE As Short = &H20
    Public Const FILE_ATTRIBUTE_COMPRESSED As Short = &H800
    Public Const FILE_ATTRIBUTE_DIRECTORY As Short = &H10
    Public Const FILE_ATTRIBUTE_HIDDEN As Short = &H2
    Public Const FILE_ATTRIBUTE_NORMAL As Short = &H80
    Public Const FILE_ATTRIBUTE_READONLY As Short = &H1
    Public Const FILE_ATTRIBUTE_SYSTEM As Short = &H4
    ''' <summary>
    ''' As an Integer this literal is negative, because &amp;H80000000 sets the sign bit; the API
    ''' reads the same bit pattern.
    ''' </summary>
    Public Const GENERIC_READ As Integer = &H80000000
    Public Const OPEN_EXISTING As Short = 3
    Public Const INVALID_HANDLE_VALUE As Short = -1

    Declare Function GetFileAttributes Lib "kernel32.dll" Alias "GetFileAttributesA" (ByVal lpFileName As String) As Integer
    Declare Function SetFileAttributes Lib "kernel32.dll" Alias "SetFileAttributesA" (ByVal lpFileName As String, ByVal dwFileAttributes As Integer) As Integer

    Declare Function GetTempFileName Lib "kernel32" Alias "GetTempFileNameA" (ByVal lpszPath As String, ByVal lpPrefixString As String, ByVal wUnique As Integer, ByVal lpTempFileName As String) As Integer
    Declare Function GetTempPath Lib "kernel32" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    Declare Function lstrlen Lib "kernel32" Alias "lstrlenA" (ByVal lpString As String) As Integer


    ''' <summary>
    ''' Size of the buffer GetTempDir hands to GetTempPath, in characters.
    ''' </summary>
    Private Const MAX_PATH As Short = 260

    Public newFilePath As String
    Public ret0 As Short


    Declare Function GetFullPathName Lib "kernel32" Alias "GetFullPathNameA" (ByVal lpFileName As String, ByVal nBufferLength As Integer, ByVal lpBuffer As String, ByVal lpFilePart As String) As Integer
    Declare Function GetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer



    Public MsgString As String
    Public Const NORMAL_PRIORITY_CLASS As Integer = &H20
    Public Const INFINITE As Short = -1
    Public Const CREATE_NO_WINDOW As Integer = &H8000000

    Public blnChangedStatus As Boolean
    Public lngStatus As Integer
    Public blnChangedAccess As Boolean
    Public lngPermanentAccess As Integer
    Public strSEStatus As String
    Public strSEInstalledPath As String
    Public strSEVersion As String
    Public strRegistryBase As String

    Public Enum DocumentTypes
        typPartDocument = 1
        typAssemblyDocument = 2
        typDraftDocument = 3
        typBadDocument = 4
        typWeldmentDocument = 5
    End Enum

    ''' <summary>
    ''' Field order and 32-bit widths follow the Win32 PROCESS_INFORMATION layout.
    ''' </summary>
    Public Structure PROCESS_INFORMATION
        Public hProcess As Integer
        Public hThread As Integer
        Public dwProcessId As Integer
        Public dwThreadId As Integer
    End Structure

    ' This will move the specified window to the top of the z-order 
    Public Sub WindowToTop(ByRef hWnd As Integer)
        ' SWP_NOMOVE Or SWP_NOSIZE is 2 Or 1 = 3, which makes the call ignore the four zero
        ' position and size arguments, so only the z-order changes to HWND_TOPMOST.
        SetWindowPos(hWnd, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
    End Sub

    Public Function GetTempFile() As String
        ' Path.GetTempFileName creates an empty file with a unique name in the user's temp folder
        ' and returns its full path, so each call leaves a file on disk for the caller to use or
        ' delete.
        GetTempFile = System.IO.Path.GetTempFileName
    End Function

    Public Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure

    Private Function GetTempDir() As String
        Dim nBufferLength As Integer
        Dim lpBuffer As String
        Dim nLengthOfPathReturned As Integer
        ' GetTempPath writes into this preallocated string, so it is first filled with MAX_PATH
        ' NUL characters to give the call room to write.
        lpBuffer = New String(Chr(0), MAX_PATH)
        nBufferLength = MAX_PATH
        nLengthOfPathReturned = GetTempPath(nBufferLength, lpBuffer)
        ' The return value is the number of characters written, so Left trims the unused NULs; a
        ' return of 0 on failure yields an empty string.
        GetTempDir = Left(lpBuffer, nLengthOfPathReturned)
    End Function

    Public Structure STARTUPINFO
        Dim cb As Integer
        Dim lpReserved As String
        Dim lpDesktop As String
        Dim lpTitle As String
        Dim dwX As Integer
        Dim dwY As Integer
        Dim dwXSize As Integer
        Dim dwYSize As Integer
        Dim dwXCountChars As Integer
        Dim dwYCountChars As Integer
        Dim dwFillAttribute As Integer
        Dim dwFlags As Integer
        ''' <summary>
        ''' wShowWindow and cbReserved2 are 16-bit, matching the WORD fields of the Win32
        ''' STARTUPINFO so the fields after them line up.
        ''' </summary>
        Dim wShowWindow As Short
        Dim cbReserved2 As Short
        Dim lpReserved2 As Integer
        Dim hStdInput As Integer
        Dim hStdOutput As Integer
        Dim hStdError As Integer
    End Structure
    Public Function GetStatus(ByRef File As String) As String
        ' Starts as Nothing so the release steps at the end can test each object even when an
        ' earlier step did not obtain it.
        Dim propertySets As SolidEdgeFileProperties.PropertySets = Nothing
        Dim propSEDocInfo As SolidEdgeFileProperties.Properties = Nothing
        Dim oProp As SolidEdgeFileProperties.Property = Nothing

        ' Stays empty when the property set or the status property cannot be found.
        GetStatus = ""
        Dim pval As Object = "False"

        propertySets = New SolidEdgeFileProperties.PropertySets

        If propertySets IsNot Nothing Then
            propertySets.Open(File)

            ' The status is read from this property set: the lookup by name is tried first and, if
            ' it throws, the property is fetched by numeric ID instead.
            propSEDocInfo = propertySets.Item("ExtendedSummaryInformation")

            If propSEDocInfo IsNot Nothing Then
                Try
                    oProp = propSEDocInfo.Item("Status")
                Catch ex As Exception
                    oProp = propSEDocInfo.PropertyByID(7)
                End Try
            End If

            If oProp IsNot Nothing Then
                ' The value is narrowed to Short before mapping, and CShort throws if the value
                ' lies outside the Short range.
                GetStatus = GetStatusByID(CShort(oProp.Value))
            End If
        End If

        ' COM objects are released in reverse order of acquisition: the property first, then its
        ' property set, then the set collection.
        If oProp IsNot Nothing Then
            'Release the property COM 
            Marshal.FinalReleaseComObject(oProp)
        End If

        If propSEDocInfo IsNot Nothing Then
            'Release the properties  COM 
            Marshal.FinalReleaseComObject(propSEDocInfo)
        End If


        If propertySets IsNot Nothing Then
            'Release the propertysets  COM 
            Marshal.FinalReleaseComObject(propertySets)
        End If


        propertySets = Nothing
        propSEDocInfo = Nothing
        oProp = Nothing
        ' Forces collection so any runtime wrappers still waiting on finalizers are freed before
        ' the function returns.
        GarbageCollection()
    End Function

    Public Function GetStatusByID(ByVal StatusID As Short) As String

        GetStatusByID = ""

        Dim sReturnValue As String = ""

        ' Any ID not listed below, including 0, matches no case and leaves the empty string as the
        ' result.
        Select Case StatusID

            Case SolidEdgeFileProperties.Statuses.igStatusAvailable

                sReturnValue = "Available"

            Case SolidEdgeFileProperties.Statuses.igStatusInWork

                sReturnValue = "In Work"

            Case SolidEdgeFileProperties.Statuses.igStatusInReview

                sReturnValue = "In Review"

            Case SolidEdgeFileProperties.Statuses.igStatusReleased

                sReturnValue = "Released"

            Case SolidEdgeFileProperties.Statuses.igStatusBaselined

                sReturnValue = "Baselined"

            Case SolidEdgeFileProperties.Statuses.igStatusObsolete

                sReturnValue = "Obsolete"
        End Select

        GetStatusByID = sReturnValue
    End Function

    Public Sub GarbageCollection()
        ' Collect, wait for finalizers, then collect again: the second pass reclaims objects whose
        ' finalizers ran during the wait, such as released COM wrappers.
        System.GC.Collect(System.GC.MaxGeneration)
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect(System.GC.MaxGeneration)
    End Sub

End Module
