' Implements a Solid Edge user sensor that offers three measurements: a sheet metal cost estimate,
' a part mass, and the minimum distance between two assembly parts. Each measurement has a
' companion Args function that tells the host what arguments to collect. Each sensor attaches to
' the running Solid Edge instance, checks the active document type, and writes its result into a
' ByRef parameter. It returns 0 on success or 1 on failure, always passing through a shared
' CleanUp label that releases COM objects and forces garbage collection. The shared registration
' routines add or remove the class's CLSID key and category subkey during COM registration.
Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports SolidEdgeConstants


<
    ClassInterface(ClassInterfaceType.None),
    Guid("D8BC1A80-27F0-42ce-A44D-FF7F9406C15B"),
    ProgId("clsSensorFunctions_NET,clsSensorFunctions")>
Public Class clsSensorFunctions
    Implements _UserSensor

    ''' <summary>
    ''' The cost sensor needs no user-located inputs, so it reports an argument count of 0.
    ''' </summary>
    Public Function CostSensorFunctionArgs() As Integer Implements _UserSensor.CostSensorFunctionArgs
        '***************************************************************************************
        '***************************************************************************************
        '************************ DEFAULT BEHAVIOR
        '************************ Returns 0 arguments.

        Dim n_nCount As Integer = 0

        CostSensorFunctionArgs = n_nCount
    End Function

    ''' <summary>
    ''' Counts qualifying sheet metal features and multiplies each count by a fixed unit cost to set
    ''' CostValue. Returns 1 when the document is not sheet metal or has no features. With On Error
    ''' Resume Next active, failing late-bound calls fall through to the next statement instead of
    ''' throwing.
    ''' </summary>
    Public Function CostSensor(ByRef CostValue As Double) As Integer Implements _UserSensor.CostSensor
        On Error Resume Next

        '***************************************************************************************
        '***************************************************************************************
        '********************** DEFAULT BEHAVIOR
        '********************** This function will set the cost based on the number of holes, louvers, dimples, beads and bends

        Dim objApp As Object
        Dim objDoc As Object
        Dim objModel As Object = Nothing
        Dim i As Short, j As Short
        Dim objFeatures As Object = Nothing
        Dim objHoles As Object = Nothing
        Dim objLouvers As Object = Nothing
        Dim objBends As Object = Nothing
        Dim objBeads As Object = Nothing
        Dim objDimples As Object = Nothing
        Dim objPatterns As Object = Nothing
        Dim objPatternHoles As Object = Nothing
        Dim HoleCount As Short
        Dim LouverCount As Short
        Dim DimpleCount As Short
        Dim BeadCount As Short
        Dim BendCount As Short
        Dim PatternCount As Short
        Dim PatternHoleCount As Short
        Dim HoleCost As Double
        Dim LouverCost As Double
        Dim DimpleCost As Double
        Dim BeadCost As Double
        Dim BendCost As Double
        Dim Cost As Double
        Dim TmpCount As Short
        Dim n_nCount As Integer

        ' GetObject with an empty path attaches to an already running Solid Edge instance rather
        ' than starting a new one.
        objApp = GetObject(, "SolidEdge.Application")

        '' Initialize variables
        HoleCount = 0
        LouverCount = 0
        DimpleCount = 0
        BeadCount = 0
        BendCount = 0
        ' Unit costs per feature. For example, 4 holes and 2 bends give 4 * 1.25 + 2 * 1.25 = 7.5.
        HoleCost = 1.25
        LouverCost = 1.15
        DimpleCost = 2.25
        BeadCost = 2.05
        BendCost = 1.25

        On Error Resume Next

        objDoc = objApp.ActiveDocument
        If Err.Number <> 0 Then
            Err.Clear()
            MsgBox("Error getting active document")
        End If

        '' Test for sheet metal file
        If objDoc.Type = SolidEdgeConstants.DocumentTypeConstants.igSheetMetalDocument Then
        Else
            MsgBox("This is not a sheet metal file. Exiting Function.")
            n_nCount = 1
            GoTo CleanUp
        End If

        ' These COM collections are 1-based, which is why every loop below runs from 1 to Count.
        objModel = objDoc.Models(1)
        objFeatures = objModel.Features
        If objFeatures.Count = 0 Then
            MsgBox("No geometry in the file, exiting function.")
            n_nCount = 1
            GoTo CleanUp
        End If

        objHoles = objModel.Holes
        objPatternHoles = objModel.UserDefinedPatterns
        objPatterns = objModel.Patterns
        objBeads = objModel.Beads
        objBends = objModel.Bends
        objLouvers = objModel.Louvers
        objDimples = objModel.Dimples

        '' Get the count for Pattern Hole Features
        PatternHoleCount = objPatternHoles.Count

        '' Get the count for Pattern Features
        PatternCount = objPatterns.Count

        '' First Find the Current Pattern Holes and those Holes that were excluded from pattern
        For i = 1 To objHoles.Count
            ' A feature counts when its Status equals igFeatureOK or the literal 1216476312. The
            ' same two-value test is repeated for every feature kind below.
            If objHoles(i).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureOK Or objHoles(i).Status = 1216476312 Then
                TmpCount += 1
            End If
        Next

        '' use tmpcount to initialize holecount
        HoleCount = TmpCount

        '' Second find the occurrences for Pattern Holes and those Holes that were excluded from pattern
        For j = 1 To PatternHoleCount
            If objPatternHoles(j).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureOK Or objPatternHoles(j).Status = 1216476312 Then
                ' Each qualifying user-defined pattern adds its NumberInputFeatures to HoleCount.
                ' TmpCount is only reused here as scratch storage.
                TmpCount = objPatternHoles(j).NumberInputFeatures
                HoleCount += TmpCount
            End If
        Next

        '' Third find the current patterns and Holes that were excluded from patterns
        TmpCount = 0
        ' Each qualifying pattern adds occurrences minus input features, so the inputs already
        ' counted as holes are not counted twice. A pattern of 6 occurrences from 1 input adds 5.
        For j = 1 To PatternCount
            If objPatterns(j).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureOK Or objPatterns(j).Status = 1216476312 Then
                '' Need to exclude the holes alread excluded from the holes
                TmpCount = objPatterns(j).NumberOfOccurrences - objPatterns(j).NumberOfInputFeatures
                HoleCount += TmpCount
            End If
        Next

        '' Next Find the Current Louvers and those Louvers that were excluded from patterns
        TmpCount = 0
        ' Louvers, beads, bends and dimples each add exactly 1 per qualifying feature. Their loop
        ' bounds read Count from objModel again rather than from the stored collections.
        For j = 1 To objModel.Louvers.Count
            If objLouvers(j).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureOK Or objLouvers(j).Status = 1216476312 Then
                LouverCount += 1
            End If
        Next

        '' Next Find the Current Beads and those Beads that were excluded from patterns
        For j = 1 To objModel.Beads.Count
            If objBeads(j).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureOK Or objBeads(j).Status = 1216476312 Then
                BeadCount += 1
            End If
        Next

        '' Next Find the Current Bends and those Bends that were excluded from patterns
        For j = 1 To objModel.Bends.Count
            If objBends(j).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureOK Or objBends(j).Status = 1216476312 Then
                BendCount += 1
            End If
        Next

        '' Finally Find the Current Dimples and those Dimples that were excluded from patterns
        For j = 1 To objModel.Dimples.Count
            If objDimples(j).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureOK Or objDimples(j).Status = 1216476312 Then
                DimpleCount += 1
            End If
        Next

        ' Compute the Cost.
        Cost = HoleCost * HoleCount
        ' Running total across all feature kinds. For example, 3 holes, 1 louver and 2 bends give
        ' 3.75 + 1.15 + 2.5 = 7.4.
        Cost = Cost + LouverCost * LouverCount
        Cost = Cost + DimpleCost * DimpleCount
        Cost = Cost + BeadCost * BeadCount
        Cost = Cost + BendCost * BendCount

        '' Return Cost
        CostValue = Cost

        n_nCount = 0

' Reached both on success and through GoTo from the early exits. Collections are released only if
' they were assigned, because an early exit leaves the later ones as Nothing.
CleanUp:
        '********************** Must always release to avoid memory leak
        If Not objFeatures Is Nothing Then Marshal.FinalReleaseComObject(objFeatures)
        If Not objModel Is Nothing Then Marshal.FinalReleaseComObject(objModel)
        If Not objHoles Is Nothing Then Marshal.FinalReleaseComObject(objHoles)
        If Not objPatternHoles Is Nothing Then Marshal.FinalReleaseComObject(objPatternHoles)
        If Not objPatterns Is Nothing Then Marshal.FinalReleaseComObject(objPatterns)
        If Not objBeads Is Nothing Then Marshal.FinalReleaseComObject(objBeads)
        If Not objBends Is Nothing Then Marshal.FinalReleaseComObject(objBends)
        If Not objLouvers Is Nothing Then Marshal.FinalReleaseComObject(objLouvers)
        If Not objDimples Is Nothing Then Marshal.FinalReleaseComObject(objDimples)
        objFeatures = Nothing
        objModel = Nothing
        objHoles = Nothing
        objPatternHoles = Nothing
        objPatterns = Nothing
        objBeads = Nothing
        objBends = Nothing
        objLouvers = Nothing
        objDimples = Nothing
        If Not objDoc Is Nothing Then Marshal.FinalReleaseComObject(objDoc)
        Marshal.FinalReleaseComObject(objApp)
        ' Runs after the explicit releases so that finalizers for any remaining runtime-callable
        ' wrappers get to run before the method returns.
        Garbage()
        objDoc = Nothing
        objApp = Nothing

        ' The return code is set after cleanup, so every path, success or failure, returns the
        ' n_nCount it set.
        CostSensor = n_nCount

        Exit Function

    End Function

    ''' <summary>
    ''' The mass sensor also needs no located inputs, so it reports 0 arguments.
    ''' </summary>
    Public Function GetMassFunctionArgs() As Integer Implements _UserSensor.GetMassFunctionArgs
        '***************************************************************************************
        '***************************************************************************************
        '************************ DEFAULT BEHAVIOUR
        '************************ Returns 0 arguments.

        Dim n_nCount As Integer = 0

        GetMassFunctionArgs = n_nCount
    End Function

    ''' <summary>
    ''' Returns 0 with MassofPart set. Returns 1 when the document is neither a part nor sheet
    ''' metal, when its density is zero, or when its physical properties cannot be computed.
    ''' </summary>
    Public Function GetMass(ByRef MassofPart As Double) As Integer Implements _UserSensor.GetMass
        '***************************************************************************************
        '***************************************************************************************

        Dim objApp As Object
        Dim docActive As Object
        Dim dDensity As Object
        Dim iUOM As Integer
        Dim dSubjectAccuracy As Object
        Dim iIndex As Integer
        Dim dCenterofGravity(0 To 3) As Double
        Dim dCenterofVolume(0 To 3) As Double
        Dim VolumeofPart As Double
        Dim AreaofPart As Double
        Dim dMass As Double
        Dim dGlobalMom(0 To 6) As Double
        Dim dPrincMom(0 To 3) As Double
        Dim dPrincAxes(0 To 9) As Double
        Dim dRadiiGyr(0 To 3) As Double
        Dim RelAccuracy As Double
        Dim lStatus As Integer
        Dim nCount As Short
        Dim n_nCount As Integer

        objApp = GetObject(, "SolidEdge.Application")
        docActive = objApp.ActiveDocument
        ' Starting density at 0 means a failed GetGlobalParameter call leaves it at 0, and the
        ' zero-density check below then exits with 1.
        dDensity = 0.0#
        dSubjectAccuracy = 0.0#

        ' Part and sheet metal documents use the same parameter indices: iUOM is read into
        ' dDensity and iIndex into dSubjectAccuracy. Any other document type exits with 1.
        If docActive.Type = SolidEdgeConstants.DocumentTypeConstants.igSheetMetalDocument Then
            iUOM = 1
            iIndex = 2
        ElseIf docActive.Type = SolidEdgeConstants.DocumentTypeConstants.igPartDocument Then
            iUOM = 1
            iIndex = 2
        Else
            MsgBox("This is not a Part or sheet metal file. Exiting Function.")
            n_nCount = 1
            GoTo CleanUp
        End If

        ' Before this point no error handler is active, so errors in the type check above
        ' propagate to the caller.
        On Error Resume Next

        docActive.GetGlobalParameter(iUOM, dDensity)
        If Err.Number <> 0 Then
            Err.Clear()
            MsgBox("error getting density of part")
        End If

        On Error Resume Next
        ' If reading the accuracy fails, a message is shown but processing continues, with
        ' dSubjectAccuracy still at its initial 0.
        docActive.GetGlobalParameter(iIndex, dSubjectAccuracy)
        If Err.Number <> 0 Then
            Err.Clear()
            MsgBox("Error getting accuracy")
        End If

        ' A zero density, whether read from the document or left over from a failed read, would
        ' give zero mass, so the function returns 1 instead.
        If dDensity = 0.0# Then
            MsgBox("Density cannot be zero. Exiting Function.")
            n_nCount = 1
            GoTo CleanUp
        End If

        On Error Resume Next

        With docActive.Models(1)
            ' Named arguments are passed through late binding. The computed mass comes back in
            ' dMass, which is the only output read afterwards.
            .ComputePhysicalProperties(Density:=dDensity, Accuracy:=dSubjectAccuracy, Volume:=VolumeofPart, Area:=AreaofPart, Mass:=dMass, CenterOfGravity:=dCenterofGravity, CenterOfVolume:=dCenterofVolume, GlobalMomentsOfInteria:=dGlobalMom, PrincipalMomentsOfInteria:=dPrincMom, PrincipalAxes:=dPrincAxes, RadiiOfGyration:=dRadiiGyr, RelativeAccuracyAchieved:=RelAccuracy, Status:=lStatus)

            ' The error check sits inside the With block so a failed computation jumps straight to
            ' CleanUp with a return code of 1.
            If Err.Number <> 0 Then
                MsgBox("Error computing physical properties")
                Err.Clear()
                n_nCount = 1
                GoTo CleanUp
            End If
        End With

        Dim strMass As String
        ' The mass is formatted with the document's UnitsOfMeasure and then parsed back, so the
        ' returned number follows the document's mass unit rather than the raw dMass value.
        strMass = docActive.UnitsOfMeasure.FormatUnit(SolidEdgeConstants.UnitTypeConstants.igUnitMass, dMass)
        ' In VB, comparing a String with Nothing treats Nothing as an empty string. So both
        ' Nothing and "" fall back to the raw dMass.
        If strMass <> Nothing Then
            ' Val always treats a period as the decimal separator, whatever the regional settings,
            ' so commas are swapped first. For example, "2,75 kg" becomes "2.75 kg" and Val
            ' returns 2.75.
            If strMass.Contains(",") Then
                Dim strTemp As String
                strTemp = ""
                For nCount = 0 To (strMass.Length - 1)
                    If strMass.Substring(nCount, 1) = "," Then
                        strTemp = strTemp & "."
                    Else
                        strTemp = strTemp & strMass.Substring(nCount, 1)
                    End If
                Next
                strMass = strTemp
            End If
            MassofPart = Val(strMass)
        Else
            MassofPart = dMass
        End If

        n_nCount = 0

' Both the success and failure paths reach this point. docActive is always assigned before the
' first GoTo, so it can be released here without a Nothing check.
CleanUp:
        '********************** Must always release to avoid memory leak
        Marshal.FinalReleaseComObject(docActive)
        Marshal.FinalReleaseComObject(objApp)
        Garbage()
        docActive = Nothing
        objApp = Nothing

        GetMass = n_nCount

        Exit Function


    End Function

    ''' <summary>
    ''' Asks the host to locate two objects: ReDim (1) creates elements 0 and 1, with a type code
    ''' and a prompt for each. The function itself returns 0.
    ''' </summary>
    Public Function MeasureDistFunctionArgs(ByRef aTypes() As Integer, ByRef aPrompts() As String) As Integer Implements _UserSensor.MeasureDistFunctionArgs
        '***************************************************************************************
        '***************************************************************************************
        '************************ SAMPLE BEHAVIORS
        ReDim aTypes(1)
        ReDim aPrompts(1)

        aTypes(0) = 37
        aTypes(1) = 37
        aPrompts(0) = "Locate 1st Part"
        aPrompts(1) = "Locate 2nd Part"

        MeasureDistFunctionArgs = 0

    End Function

    ''' <summary>
    ''' Requires an assembly document and measures the minimum distance between the two located
    ''' objects. MinDist is written twice: first with the raw result from MinimumDistance, then with
    ''' the value parsed from its formatted string.
    ''' </summary>
    Public Function MeasureDist(ByRef objPart1 As Object, ByRef objPart2 As Object, ByRef MinDist As Double) As Integer Implements _UserSensor.MeasureDist
        '***************************************************************************************
        '***************************************************************************************
        '************************ SAMPLE BEHAVIOR

        Dim objApp As Object

        Dim Loc1(2) As Double
        Dim Loc2(2) As Double
        Dim strDistance As String
        Dim i As Integer
        Dim n_nCount As Integer

        objApp = GetObject(, "SolidEdge.Application")

        '***** MUST CHECK THAT THIS IS AN ASSEMBLY FILE. RETURNS 0 IF THIS IS AN ASSEMBLY, 1
        '***** OTHERWISE - If this is a part, this will cause an error in the
        '***** the calling program, so exit gracefully
        With objApp
            ' This check runs before On Error Resume Next, so a failing ActiveDocument call
            ' throws. A non-assembly document returns 1.
            If .ActiveDocument.Type <> SolidEdgeConstants.DocumentTypeConstants.igAssemblyDocument Then
                MsgBox("This is not an assembly document. Exiting Function.")
                n_nCount = 1
                GoTo CleanUp
            End If
        End With

        On Error Resume Next

        '*****     Call the Minimum Distance Method and pass the objects of the Parts.

        objApp.ActiveDocument.MinimumDistance(objPart1, objPart2, MinDist, Loc1, Loc2)

        ' A failure in MinimumDistance shows a message and returns 1 without formatting the
        ' distance.
        If Err.Number <> 0 Then
            MsgBox("Error executing MinimumDistance Method")
            Err.Clear()
            n_nCount = 1
            GoTo CleanUp
        End If

        '*********************************************************************************************************
        '*********************************************************************************************************
        strDistance = objApp.ActiveDocument.UnitsOfMeasure.FormatUnit(SolidEdgeConstants.UnitTypeConstants.igUnitDistance, MinDist)
        '*********************************************************************************************************
        '*********************************************************************************************************

        'convert the number using the appropriate delimetor based on Regional Settings
        If strDistance.Contains(",") Then
            Dim strTemp As String
            strTemp = ""
            ' Copies the string one character at a time, replacing each comma with a period. For
            ' example, "12,5 mm" becomes "12.5 mm".
            For i = 0 To (strDistance.Length - 1)
                If strDistance.Substring(i, 1) = "," Then
                    strTemp = strTemp & "."
                Else
                    strTemp = strTemp & strDistance.Substring(i, 1)
                End If
            Next
            strDistance = strTemp
        End If

        ' Val reads only the leading numeric part and stops at the first character it cannot
        ' parse, so the trailing unit text is ignored: "12.5 mm" gives 12.5.
        MinDist = Val(strDistance)
        n_nCount = 0


' Success and failure paths both end here. Only objApp is held by this method, so it is the only
' object released.
CleanUp:
        '********************** Must always release to avoid memory leak
        Marshal.FinalReleaseComObject(objApp)
        Garbage()
        objApp = Nothing

        '********************** Distance 
        MeasureDist = n_nCount

        Exit Function


    End Function

    ''' <summary>
    ''' The first collection queues unreachable objects for finalization, WaitForPendingFinalizers
    ''' lets those finalizers finish, and the second collection reclaims whatever they released.
    ''' </summary>
    Public Sub Garbage()
        '' garbage collection hack
        System.GC.Collect(System.GC.MaxGeneration)
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect(System.GC.MaxGeneration)
    End Sub

    '<--------------------------------------------------------------------------------------->
    '<-- COM Registration Function(s) - Do not use these functions in your own DataReader -->
    '<--------------------------------------------------------------------------------------->
    '<Summary>Registers this dll for use with Solid Edge.</Summary>
    <ComRegisterFunction()> _
    Public Shared Sub RegisterFunction(ByVal t As Type)
        ' Invoked during COM registration with this class's Type, and builds the CLSID key from
        ' the class's Guid attribute under HKEY_CLASSES_ROOT.
        Dim regKey As RegistryKey = Registry.ClassesRoot.CreateSubKey("CLSID\{" + t.GUID.ToString() + "}")

        ' Application Info     
        Const sUserSensor As String = "{1a540cc2-eaf8-11d3-b872-00c04f79b2c2}"

        If Not (regKey Is Nothing) Then
            ' Adding this subkey under Implemented Categories marks the class as belonging to the
            ' component category named by sUserSensor. Each subkey handle is closed right after it
            ' is created.
            regKey.CreateSubKey("Implemented Categories\" + sUserSensor).Close()
            regKey.Close()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the whole CLSID key tree, including the category subkey. DeleteSubKeyTree throws if
    ''' the key does not exist, for example when unregistering twice.
    ''' </summary>
    <ComUnregisterFunction()> _
    Public Shared Sub UnregisterFunction(ByVal t As Type)
        Registry.ClassesRoot.DeleteSubKeyTree("CLSID\{" + t.GUID.ToString() + "}")

    End Sub

End Class
