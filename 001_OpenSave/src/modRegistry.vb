Imports Microsoft.Win32

''' <summary>
''' The project's registry module: values under HKEY_CURRENT_USER (or HKEY_LOCAL_MACHINE) by key and name,
''' the CAD's path and version from its install data, and the CAD options this utility switches.
''' </summary>
Module modRegistry

    Private Function Hive(ByVal hKey As Integer) As RegistryKey
        If hKey = HKEY_LOCAL_MACHINE Then Return Registry.LocalMachine
        Return Registry.CurrentUser
    End Function

    ''' <summary>The value as text, "" when missing; a string value keeps its terminating NUL as the API hands it over.</summary>
    Public Function QueryValue(ByVal hKey As Integer, ByVal sKeyName As String, ByVal sValueName As String) As String
        Using key As RegistryKey = Hive(hKey).OpenSubKey(sKeyName)
            If key Is Nothing OrElse key.GetValue(sValueName) Is Nothing Then Return ""
            If key.GetValueKind(sValueName) = RegistryValueKind.String Then Return CStr(key.GetValue(sValueName)) & vbNullChar
            Return CStr(key.GetValue(sValueName))
        End Using
    End Function

    ''' <summary>lType 4 is REG_DWORD, else REG_SZ.</summary>
    Public Sub SetKeyValue(ByVal hKey As Integer, ByVal sKeyName As String, ByVal sValueName As String, ByVal vValueSetting As Object, ByVal lValueType As Integer)
        Using key As RegistryKey = Hive(hKey).CreateSubKey(sKeyName)
            If lValueType = 4 Then
                key.SetValue(sValueName, CInt(vValueSetting), RegistryValueKind.DWord)
            Else
                key.SetValue(sValueName, CStr(vValueSetting), RegistryValueKind.String)
            End If
        End Using
    End Sub

    Public Sub DeleteValue(ByVal hKey As Integer, ByVal sKeyName As String, ByVal sValueName As String)
        Using key As RegistryKey = Hive(hKey).OpenSubKey(sKeyName, True)
            If key IsNot Nothing Then key.DeleteValue(sValueName, False)
        End Using
    End Sub

    ''' <summary>The CAD's program folder and version from its install data (016's GetSEPath does the same); False when it is not installed.</summary>
    Public Function GetSolidEdgePath(ByRef strPath As String) As Boolean
        Try
            Dim objInstallData As Object = CreateObject("SolidEdge.InstallData", "")
            strSEInstalledPath = objInstallData.GetInstalledPath()
            strSEVersion = objInstallData.GetVersion()
            strPath = strSEInstalledPath
            Return strPath <> ""
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>How the CAD opens assemblies: 1 = parts as saved, 2 = parts loaded active (their positions solved again).</summary>
    Public Sub GetAssemblyMode(ByRef Mode As Integer)
        Dim strMode As String = QueryValue(&H80000001, strRegistryBase & "\Assembly", "OpenMode")
        If strMode = "" Then Mode = 2 Else Mode = CInt(strMode)
    End Sub

    Public Sub SetAssemblyMode(ByVal Mode As Integer)
        SetKeyValue(&H80000001, strRegistryBase & "\Assembly", "OpenMode", Mode, 4)
    End Sub

    ''' <summary>1 while this utility opens and saves an assembly, 0 after.</summary>
    Public Sub SetOpenSaveMacroFlag(ByVal Flag As Integer)
        SetKeyValue(&H80000001, strRegistryBase & "\Debug", "OpenSaveMacro", Flag, 4)
    End Sub

End Module
