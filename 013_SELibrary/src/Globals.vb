Option Strict Off
Option Explicit On

Module Globals

    ''' <summary>
    ''' One entry per part definition, filled by GetData.
    ''' </summary>
    Public Structure SELibrary

        ''' <summary>
        ''' GetData sets this to the array index plus one.
        ''' </summary>
        Dim PartID As Short     'unique ID for each part definition, it is the array 
        'position in the structure
        Dim TypeID As Short      'unique ID for each type of part, all part defined 
        'using the same heading share a part type id.
        Dim Type As String       'part definition type heading
        '                        definition group heading.  First line of each part 
        'defintion section definition, for example Flanges, Fittings, etc.
        Dim PartClass As String  'one of the part definitions within the type
        ''' <summary>
        ''' Stored with a leading backslash and relative to strGlobalPath.
        ''' </summary>
        Dim DraftName As String  'name of the draft file the part will be drawn in
        ''' <summary>
        ''' Stored with a leading backslash; GetFileName strips its last four characters to form new
        ''' part names.
        ''' </summary>
        Dim BasePart As String   'name of the template used to create the draft
        Dim Found As Byte        'if a template has been selected to create parts

        ''' <summary>
        ''' Keys are row_column, 1-based, such as "3_2"; this is created at END_PART.
        ''' </summary>
        Dim Sizes As Dictionary(Of String, String)    'list of the various sizes for each part. 
        'this is loaded from the data file

        Dim Variables() As String
        ''' <summary>
        ''' Raised by one for each DATA= line; END_PART requires at least one.
        ''' </summary>
        Dim SizeCount As Short       'how many sizes there are, not known before parsing
        'when the count is finished, current SEdata(x).
        'sizecount returns the value
        Dim VariableCount As Short   'how many coulm variables there are

    End Structure

    Public Structure Current

        Dim ParentName As String 'for selected part in Type
        Dim ChildName As String  'current part selected in Set
        Dim MemberName As String
        Dim Sizes() As String    'for selected part in Set
        Dim Variables() As String    'for current part selected in Set

    End Structure

    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpbuffer As String, ByRef nSize As Integer) As Integer
    Public Declare Function GetLocaleInfo Lib "kernel32" Alias "GetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String, ByVal cchData As Integer) As Integer
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    '*******************************************************************************
    'Globals - array data
    'the format of the SELibrary structure is as follows: 
    'SEData(x).type is the heading for a group of related parts.  For example, flanges, 
    'pipe, etc.  A unique type ID is given to each type.  The part class is the part 
    'definition itself, the variables, part number format and all that.  
    'The size field is blank until filled with data when the part is selected.  
    'The size field may or may not be valid.
    'The filename tells us the filename for the template.
    'The data field holds the data which will be used to populate the size data field 
    'when the file is selected.
    '*******************************************************************************

    Public SEData() As SELibrary
    Public SECurrent As Current
    Public strDataFile As String                    'name of data file for heading and 
    'size information
    Public intFirstTab As Short                  'first active tab (should always be 1)
    Public intCurrentTab As Short                'current tab
    ''' <summary>
    ''' After loading, this equals the highest TypeID, the count of distinct part types.
    ''' </summary>
    Public intTotalTabs As Short              'total tabs, this will change for each set
    Public objApp As SolidEdgeFramework.Application  'Solid Edge Application object
    Public objDoc As SolidEdgePart.PartDocument   'Solid Edge document object
    Public objVariables As SolidEdgeFramework.Variables 'Solid Edge collection of variables
    Public objParts As Object                    'used to open a refperpective part
    Public intCurrentPartID As Short             'the current part id, link record of tabs 
    'with array value, this is the array position in SELibrary, not the visible ID
    Public intTypeID As Short                    'current part id for the first part of a group.
    ''' <summary>
    ''' GetNextTypeID raises this by one for each new Type text found.
    ''' </summary>
    Public intLastTypeID As Short                'highest type id number.  This provides the offset value
    'which is used to set the tab numbers over 1 to total tabs.
    Public intParts As Short                     'total number of parts that can be listed in the 
    'interface 
    Public strGlobalPath As String               'path to templates and draft files
    Public intVersion As Short                   'Solid Edge major version, only version 102 will 
    'open the program without asking the user to verify
    'no errors found
    Public Const ER_NOERROR As Short = 0         'routine completed successfully
    Public Const ER_FATALERROR As Short = 1      'error occured in routine
    Public Const ER_NEWPARTFAIL As Short = 2     'newpart creation failed
    Public Const ER_MINORERROR As Short = 3      'treat as success but deal withh error locally
    ''' <summary>
    ''' GetVariables returns this when a HEADING= line yields no fields.
    ''' </summary>
    Public Const ER_NOVARIABLES As Short = 4     'no variables listed in XL and text file
    ''' <summary>
    ''' GetData compares CheckForFile's result against this to warn about missing draft and template
    ''' files.
    ''' </summary>
    Public Const ER_FILENOTFOUND As Short = 5    'file to open was not found
    Public Const ER_NOSOURCEFILE As Short = 6    'no file to copy draft from
    Public Const ER_FILEEXISTS As Short = 7      'file already exists
    Public Const ER_COPYFAIL As Short = 8        'copy process failed
    Public Const ER_NOOPEN As Short = 9          'Document Open failed
    Public Const ER_NOUPDATE As Short = 10       'updaate failed and doesn't want to save
    Public Const ER_NOSAVE As Short = 11         'save process failed
    Public Const ER_FILEFOUND As Short = 12      'file was found
    Public Const ER_ADDPARTERROR As Short = 13   'add part to assembly failed
    Public Const ER_BADFILENAME As Short = 14
    Public Const ER_VALIDFAIL As Short = 15
    Public Const ER_INVALIDDAT As Short = 16     'invalid data file
    Public Const ER_NOASSEMBLY As Short = 17     'no assembly file found
    Public Const ER_REPLACED As Short = 18       'no changes required, file already exists
    Public Const ER_ENGLISH As Short = 19        'file is in English but no english version support
    Public Const ER_NONENGLISH As Short = 20     'file is not in English, but English version required
    Public Const LOCALE_USER_DEFAULT As Short = 1024
    Public Const LOCALE_ENGLISH As Short = 1033
    Public Const LOCALE_SENGLANGUAGE As Short = 4097
    Public Const NEED_VERSION As String = "102" 'minimum SE version to accept
    ''' <summary>
    ''' Every FileOpen here uses file number 1, so a file must be closed before the next one is
    ''' opened.
    ''' </summary>
    Public Const LO_OPEN As Short = 1                    'a Visual Basic command needs the number 1 for close, nice to know what it means
    Public Const MAX_TABWIDTH As Short = 60
    Public intTabArray() As Short
    Public strINIFile As String
    Public strAppPath As String
    '*******************************************************************************
    'set up window for minimum or maximum functions
    '*******************************************************************************
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' The SWP_ values are bit flags combined with Or in the wFlags argument of SetWindowPos.
    ''' </summary>
    Public Const HWND_TOPMOST As Short = -1
    Public Const SWP_NOACTIVATE As Short = &H10s
    Public Const SWP_SHOWWINDOW As Short = 64 ' &H40
    Public Const SWP_HIDEWINDOW As Short = &H80s
    Public Const SWP_NOZORDER As Short = &H4s
    Public Const SWP_NOMOVE As Short = &H2s
    Public Const SWP_NOREPOSITION As Short = &H200s
    Public Const SWP_NOSIZE As Short = 1
End Module
