' Declares the private value types and the part-state enum that the OpenSave form uses as records.
' They cover named dimension values, references from a parent document to a missing document,
' per-part occurrence data grouped into per-assembly records, and copies of the Win32
' process-start structures.
Partial Public Class OpenSave
    Inherits System.Windows.Forms.Form

#Region "Structures"
    ''' <summary>
    ''' Holds one named dimension: its numeric value, the text placed before and after it, and a
    ''' Validated flag.
    ''' </summary>
    Private Structure DimensionData
        Dim Name As String
        Dim Prefix As String
        Dim Suffix As String
        Dim Value As Double
        Dim Validated As Boolean
    End Structure

    Private Structure MissingDocumentType
        Dim MissingDocument As String
        Dim ParentDocument As String
        Dim Available As Boolean
        Dim DraftReference As Boolean
    End Structure

    ''' <summary>
    ''' Nested inside OpenSave, this and STARTUPINFO take precedence over the public structures of
    ''' the same names in modOpenSave for code within the form.
    ''' </summary>
    Private Structure PROCESS_INFORMATION
        Dim hProcess As Integer
        Dim hThread As Integer
        Dim dwProcessId As Integer
        Dim dwThreadId As Integer
    End Structure

    Private Structure STARTUPINFO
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
        Dim wShowWindow As Integer
        Dim cbReserved2 As Integer
        Dim lpReserved2 As Integer
        Dim hStdInput As Integer
        Dim hStdOutput As Integer
        Dim hStdError As Integer
    End Structure

#End Region

#Region "PartData"
    ''' <summary>
    ''' Matrix is an array and so a reference type, so copying a PartData value copies only the
    ''' reference: both copies share the same Matrix elements.
    ''' </summary>
    Private Structure PartData
        Dim Name As String
        Dim Occurrence As Object
        Dim Matrix() As Double
        Dim State As PartState
        Dim PositionState As PartState
    End Structure
    ''' <summary>
    ''' Numbering starts at 1, so the default State and PositionState of a new PartData (0) match no
    ''' named member until one is assigned.
    ''' </summary>
    Public Enum PartState
        PartOK = 1
        PartFailed = 2
        PartUnderConstrained = 3
        PartChanged = 4
        PartNotLoaded = 5
        PartPattern = 6
    End Enum

#End Region

#Region "AssemblyData"
    ''' <summary>
    ''' Groups the PartData records of one assembly; nothing here ties PartCount to the length of
    ''' Occurrences, so code that fills them keeps the two in step.
    ''' </summary>
    Private Structure AssemblyData
        Dim Name As String
        Dim PartCount As Integer
        Dim Occurrences() As PartData
        Dim Processed As Boolean
    End Structure

    Private Structure AssemblyConfigurationsExist
        Dim AssemblyName As String
        Dim ConfigurationExists As Boolean
    End Structure

#End Region

End Class
