' Holds module-wide state for the program (message strings, font settings, a mode flag and Solid
' Edge version fields) plus helpers that query Solid Edge. GetLanguageFolder attaches to a running
' Solid Edge, follows its registry path to the installed language LCID, sets the thread culture
' from it and returns the parent culture's LCID as four hex digits. GetSEPath reads install
' details from the Solid Edge install-data COM object into the version fields, returns the
' installed path and hands the object to Garbage_Collect for release.
Option Explicit On
Imports System
Imports Microsoft.Win32
Imports System.Globalization
Imports SolidEdge.Constant.Interop

Namespace PrepStandardPartsPipingComponents
Module Module1
    '******************************************************************************
    ' Module Variables

    Public strFontName As String
    Public strFontSize As String
    ''' <summary>
    ''' GetLanguageFolder joins string2 and string1 with the error description for its failure
    ''' message, so these should hold text before it runs.
    ''' </summary>
    Public string1 As String
    Public string2 As String
    Public string3 As String
    Public string4 As String
    Public string5 As String
    Public string6 As String
    Public string7 As String
    Public string8 As String
    Public string9 As String
    Public string10 As String
    Public string11 As String
    Public string12 As String
    Public string13 As String
    Public string14 As String
    Public string15 As String
    Public string16 As String
    Public string17 As String
    Public string18 As String
    Public string19 As String
    Public string20 As String
    Public string21 As String
    Public string22 As String
    Public string23 As String
    Public string24 As String
    Public string25 As String
    Public string26 As String
    Public string27 As String
    Public string28 As String
    Public string29 As String
    Public string30 As String
    Public string31 As String
    Public string32 As String
    Public string33 As String
    Public string34 As String
    Public string35 As String

    Public blnSynchronousMode As Boolean = False

    '*******************************************************************************
    Public strLangId As String
    '*******************************************************************************
    Public strSEBuildNumber As String
    ''' <summary>
    ''' These stay Nothing until GetSEPath has run.
    ''' </summary>
    Public strSEInstalledPath As String
    Public strSEMajorVersion As String
    Public strSEMinorVersion As String
    Public strSESPVersion As String
    Public strSEVersion As String
    '*******************************************************************************

    Public Function GetLanguageFolder() As String

        Dim oSEAppObj As SolidEdge.Framework.Interop.Application

        ' GetGlobalParameter overwrites this through its ByRef Value argument, so 1033 matters
        ' only if the call leaves it untouched.
        Dim iFlag As Integer = 1033

        Dim iLCID As Integer

        Try

            ' GetObject with no path attaches to an already running instance and throws when none
            ' is running; the Catch below handles that.
            oSEAppObj = GetObject(, "SolidEdge.Application")

            ' Get global parameter from oSEAppObj
            oSEAppObj.GetGlobalParameter(SolidEdge.Framework.Interop.ApplicationGlobalConstants.seInstalledLanguageMenuID, iFlag)

            ' A zero flag skips the lookup and the function returns Nothing.
            If iFlag Then

                System.Threading.Thread.Sleep(10)

                ' 64 bit os...
                Dim rootKey64 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)

                Dim strseInstalledLanguage As String

                Dim strRegBase = oSEAppObj.RegistryPath

                Dim strSubKey As String

                ' The key read is the application's RegistryPath followed by "\CurrentVersion",
                ' opened under HKEY_LOCAL_MACHINE.
                strSubKey = strRegBase & "\CurrentVersion"

                strseInstalledLanguage = strSubKey & "\InstalledLanguage"

                ' OpenSubKey gives Nothing for an absent key; the language is that key's
                ' InstalledLanguage value.
                Dim RegKey64 As RegistryKey = rootKey64.OpenSubKey(strSubKey, RegistryKeyPermissionCheck.ReadSubTree)
                ' Closing the base key does not close RegKey64, which holds its own handle.
                rootKey64.Close()

                ' Check registry key existence
                If RegKey64 IsNot Nothing Then

                    ' Get value specified by registry key - set to default if not found
                    iLCID = RegKey64.GetValue("InstalledLanguage", 1033)
                    RegKey64.Close()

                    ' Instantiate new CultureInfo object from registry key value
                    Dim cultureInfo = New CultureInfo(iLCID)

                    ' Set culture info
                    System.Threading.Thread.CurrentThread.CurrentCulture = cultureInfo

                    Dim ParentCultureInfo = cultureInfo.Parent

                    iLCID = ParentCultureInfo.LCID

                    ' "x4" gives lowercase hexadecimal padded to four digits.
                    strLangId = (iLCID.ToString("x4"))

                    Return strLangId

                End If

            End If

        Catch Exception As Exception
            ' After the message the function returns Nothing, so callers receive no language id on
            ' any failure.
            MsgBox(string2 + " " + string1 + ":" + Err.Description)
        End Try

    End Function
    Public Function GetSEPath() As String
        Dim objSEinstalldata As SEInstallDataLib.SEInstallData

        ' Each Get call below reads from this one object before it is released.
        objSEinstalldata = CreateObject("SolidEdge.InstallData", "")

        strSEBuildNumber = objSEinstalldata.GetBuildNumber()
        strSEInstalledPath = objSEinstalldata.GetInstalledPath()
        strSEMajorVersion = objSEinstalldata.GetMajorVersion()
        strSEMinorVersion = objSEinstalldata.GetMinorVersion()
        strSESPVersion = objSEinstalldata.GetServicePackVersion()
        strSEVersion = objSEinstalldata.GetVersion()

        ' The result is assigned before Garbage_Collect so it does not depend on the released
        ' object.
        GetSEPath = strSEInstalledPath
        Call Garbage_Collect(objSEinstalldata)

    End Function
    ' **************************************************************************************
    '    Subroutine Name: Garbage_Collect
    '    Input:
    '           obj - Variable representing the object to be properly disposed of
    '    Keywords:      GC
    '    Description:   Releases the COM object and collects unused objects out of memory
    ' **************************************************************************************
    Public Sub Garbage_Collect(ByVal obj As Object)
        If Not (obj Is Nothing) Then
            Marshal.ReleaseComObject(obj)
        End If
        ' The second collect reclaims objects whose finalizers ran during the first wait.
        System.GC.Collect(System.GC.MaxGeneration)
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect(System.GC.MaxGeneration)
        System.GC.WaitForPendingFinalizers()
    End Sub
End Module
End Namespace
