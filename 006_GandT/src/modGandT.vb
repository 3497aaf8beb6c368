' Reads the active, saved Solid Edge sheet metal document, copies its part into a new scratch part
' document, and writes the edge geometry of the copy's upward faces to SEDump.txt in the temp
' folder. Main gathers each face whose normal has a Z component above 0.9. It then sorts the edges
' of those faces into outline edges or bend lines, depending on whether the face on the other side
' also faces up. Lines are written as end points, closed circles as center and radius, open arcs
' through GetArcData and Bearing, and ellipses and B-splines as stroked point lists. The vector
' helpers work on the first three entries of Double arrays and are shared by GetArcData,
' GetParallelFaceNormal and Bearing.
Option Strict Off
Option Explicit On

Imports SolidEdgeGeometry


Module modGandT
    Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' All angle helpers and the sweep wrap in GetArcData measure in radians against this value.
    ''' </summary>
    Const Pi As Double = 3.14159265358979
    Dim arcEdge As Edge

    ''' <summary>
    ''' Result codes of GetArcData: one for an open arc, one for an edge that closes on itself, and
    ''' one for geometry that is not a circle.
    ''' </summary>
    Private Enum ArcReturnConstants
        ArcSuccess = 1
        ArcInputIsCircle = 2
        ArcInputIsNotCircular = 3
        ArcUnkownFailure = 4
    End Enum

  
    ''' <summary>
    ''' Describes a circular edge as center, normal, radius, ordered end points, sweep and a start
    ''' axis. A closed edge returns early with only center, normal and radius filled. For an open
    ''' arc, the end points are ordered so that the arc runs counterclockwise about NormalVector
    ''' from StartPoint to EndPoint. The sweep is that run's angle in (0, 2π]. MajorAxis is the
    ''' unnormalized center-to-start vector, so its length equals the radius. StartAngle is set to 0
    ''' here, and Main adds the real angle with Bearing. Output arrays need at least three entries.
    ''' </summary>
    Private Function GetArcData(ByRef arcEdge As SolidEdgeGeometry.Edge, ByRef UseFaceNormal As Boolean, ByRef CenterPoint() As Double, ByRef NormalVector() As Double, _
       ByRef StartPoint() As Double, ByRef EndPoint() As Double, ByRef StartAngle As Double, ByRef SweepAngle As Double, ByRef _
       MajorAxis() As Double, ByRef Radius As Double) As ArcReturnConstants
        Dim EndpointVec(3) As Double
        Dim StartpointVec(3) As Double
        Dim TempVec(3) As Double
        Dim ParamVec(2) As Double
        Dim MidPoint(3) As Double
        Dim VectorX(3) As Double
        Dim VectorY(3) As Double
        Dim VectorZ(3) As Double
        Dim CrossProductLength As Double
        Dim MidParam(1) As Double


        If arcEdge.Geometry.Type <> SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeCircle Then
            GetArcData = ArcReturnConstants.ArcInputIsNotCircular
        Else
            ' The same start and end vertex means a full circle, which has no distinct ends to
            ' order, so only the circle data is returned.
            If arcEdge.StartVertex Is arcEdge.EndVertex Then
                arcEdge.Geometry.GetCircleData(CenterPoint, NormalVector, Radius)

                If UseFaceNormal Then
                    Call GetParallelFaceNormal(arcEdge, NormalVector)
                End If


                GetArcData = ArcReturnConstants.ArcInputIsCircle
                Exit Function

            End If

            ' GetCircleData writes directly into the caller's CenterPoint and NormalVector. When
            ' requested, the face normal then overwrites the normal, so the sign of the face
            ' normal, not the circle axis, decides the arc direction below.
            arcEdge.Geometry.GetCircleData(CenterPoint, NormalVector, Radius)

            If UseFaceNormal Then
                Call GetParallelFaceNormal(arcEdge, NormalVector)
            End If

            arcEdge.GetEndPoints(StartpointVec, EndpointVec)

            ' The extents bound the edge, so their average gives a point on the arc between the
            ' two ends. That point is used only to tell which way the arc turns.
            arcEdge.GetParamExtents(ParamVec(0), ParamVec(1))

            ' GetPointAtParam takes its parameters as an array, so the middle parameter goes in
            ' MidParam(0). The point halfway along the edge lands in MidPoint.
            MidParam(0) = (ParamVec(0) + ParamVec(1)) / 2

            arcEdge.GetPointAtParam(1, MidParam, MidPoint)

            'Vector from center point to end point
            VectorX(0) = EndpointVec(0) - CenterPoint(0)
            VectorX(1) = EndpointVec(1) - CenterPoint(1)
            VectorX(2) = EndpointVec(2) - CenterPoint(2)

            'Vector from center point to middle point
            VectorY(0) = MidPoint(0) - CenterPoint(0)
            VectorY(1) = MidPoint(1) - CenterPoint(1)
            VectorY(2) = MidPoint(2) - CenterPoint(2)

            ' When the mid-parameter point is less than half a turn from the end, end × mid points
            ' along the normal exactly when the midpoint lies counterclockwise of the end. In that
            ' case the edge runs clockwise from its stored start to its stored end.
            VectorCrossProduct(VectorX, VectorY, VectorZ)

            ' Only the direction of this vector is tested next.
            Normalize(VectorZ)

            'If vector cross product goes opposite direction of normal vector switch vector directions

            If VectorDotProduct(NormalVector, VectorZ) > 0 Then
                ' Swapping makes the StartPoint-to-EndPoint run counterclockwise about
                ' NormalVector, which the sweep formula below relies on.
                TempVec(0) = StartpointVec(0)
                TempVec(1) = StartpointVec(1)
                TempVec(2) = StartpointVec(2)
                StartpointVec(0) = EndpointVec(0)
                StartpointVec(1) = EndpointVec(1)
                StartpointVec(2) = EndpointVec(2)
                EndpointVec(0) = TempVec(0)
                EndpointVec(1) = TempVec(1)
                EndpointVec(2) = TempVec(2)
            End If

            'Create Vector from center to start point (X axis of arc)
            VectorX(0) = StartpointVec(0) - CenterPoint(0)
            VectorX(1) = StartpointVec(1) - CenterPoint(1)
            VectorX(2) = StartpointVec(2) - CenterPoint(2)

            ' Both axes become unit vectors, so the length of their cross product is the sine of
            ' the angle from start to end, and their dot product is its cosine.
            Normalize(VectorX)

            'Create Vector from center to end point (Y axis of arc)
            VectorY(0) = EndpointVec(0) - CenterPoint(0)
            VectorY(1) = EndpointVec(1) - CenterPoint(1)
            VectorY(2) = EndpointVec(2) - CenterPoint(2)

            Normalize(VectorY)

            'Cross product of X and Y to determine direction of arc. (last remaining orthogonal coordinate system vector)
            VectorCrossProduct(VectorX, VectorY, VectorZ)
            CrossProductLength = VectorLength(VectorZ)
            ' This gives a signed sine: positive when start-to-end turns counterclockwise about
            ' the normal, negative when it turns clockwise.
            If VectorDotProduct(NormalVector, VectorZ) < 0 Then
                CrossProductLength = -CrossProductLength
            End If

            'Calculate sweep angle

            If VectorDotProduct(VectorX, VectorY) >= 0 Then
                ' A cosine at or above zero puts the signed angle within a quarter turn of zero,
                ' so ArcSin recovers it directly, and adding 2π lifts negative angles. For
                ' example, start (1,0,0), end (0,1,0) and normal +Z give sine 1, so 2π + π/2,
                ' which is wrapped below to π/2.
                SweepAngle = 2 * Pi + ArcSin(CrossProductLength)
            Else
                ' A cosine below zero puts the angle in the second or third quadrant. Sine 0.866
                ' gives π − π/3 = 2π/3, and sine −0.866 gives π + π/3 = 4π/3.
                SweepAngle = Pi - ArcSin(CrossProductLength)
            End If

            ' Only the first branch can exceed 2π. Coincident directions (sine 0, cosine 1) stay
            ' at exactly 2π.
            If SweepAngle > 2 * Pi Then SweepAngle = SweepAngle - 2 * Pi

            StartAngle = 0

            ' MajorAxis keeps the radius as its length, and Main turns its direction into the
            ' printed start angle.
            MajorAxis(0) = StartpointVec(0) - CenterPoint(0)
            MajorAxis(1) = StartpointVec(1) - CenterPoint(1)
            MajorAxis(2) = StartpointVec(2) - CenterPoint(2)
            StartPoint(0) = StartpointVec(0)
            StartPoint(1) = StartpointVec(1)
            StartPoint(2) = StartpointVec(2)
            EndPoint(0) = EndpointVec(0)
            EndPoint(1) = EndpointVec(1)
            EndPoint(2) = EndpointVec(2)


            GetArcData = ArcReturnConstants.ArcSuccess
        End If

    End Function

    ''' <summary>
    ''' Replaces NormalVector with the normal of whichever of the edge's two faces is closer to
    ''' parallel with the circle's axis. Each face normal is evaluated at the center of that face's
    ''' u and v parameter range. Comparing absolute dot products ignores sign, so the chosen normal
    ''' keeps the face's own direction. On a tie the second face wins. Only EdgeFaces(0) and
    ''' EdgeFaces(1) are read.
    ''' </summary>
    Private Sub GetParallelFaceNormal(ByRef ArcEdge As Edge, ByRef NormalVector() As Double)
        Dim EdgeFaces(2) As Object
        Dim dblPointBox(2) As Double
        Dim Normal1(3) As Double
        Dim Normal2(3) As Double
        Dim MidPoint(2) As Double
        Dim AxisVector(3) As Double
        Dim ParamRange1(3) As Double
        Dim ParamRange2(3) As Double
        Dim NumFaces As Integer

        ArcEdge.Geometry.GetAxisVector(AxisVector)
        ArcEdge.GetFaces(NumFaces, EdgeFaces)

        ' MinParam and MaxParam receive the (u, v) corners of the face's parameter box, and the
        ' averages below give its center.
        EdgeFaces(0).GetParamRange(MinParam:=ParamRange1, MaxParam:=ParamRange2)

        MidPoint(0) = (ParamRange1(0) + ParamRange2(0)) / 2
        MidPoint(1) = (ParamRange1(1) + ParamRange2(1)) / 2

        EdgeFaces(0).GetNormal(NumParams:=1, Params:=MidPoint, Normals:=Normal1)


        EdgeFaces(1).GetParamRange(MinParam:=ParamRange1, MaxParam:=ParamRange2)

        MidPoint(0) = (ParamRange1(0) + ParamRange2(0)) / 2
        MidPoint(1) = (ParamRange1(1) + ParamRange2(1)) / 2

        EdgeFaces(1).GetNormal(NumParams:=1, Params:=MidPoint, Normals:=Normal2)

        If Math.Abs(VectorDotProduct(AxisVector, Normal1)) > Math.Abs(VectorDotProduct(AxisVector, Normal2)) Then
            NormalVector(0) = Normal1(0)
            NormalVector(1) = Normal1(1)
            NormalVector(2) = Normal1(2)
        Else
            NormalVector(0) = Normal2(0)
            NormalVector(1) = Normal2(1)
            NormalVector(2) = Normal2(2)
        End If


    End Sub


    ''' <summary>
    ''' Euclidean length of the first three entries. Arrays here are declared with upper bound 3, so
    ''' their fourth entry is never read.
    ''' </summary>
    Function VectorLength(ByRef InVector() As Double) As Double
        Dim MyValue As Double
        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double

        dX = InVector(0)
        dY = InVector(1)
        dZ = InVector(2)
        MyValue = Math.Sqrt(dX * dX + dY * dY + dZ * dZ)

        VectorLength = MyValue

    End Function

    ''' <summary>
    ''' Sum of products of the first three entries. For unit vectors this is the cosine of the angle
    ''' between them.
    ''' </summary>
    Function VectorDotProduct(ByRef Vector1() As Double, ByRef Vector2() As Double) As Double
        Dim MyValue As Double

        MyValue = Vector1(0) * Vector2(0) + Vector1(1) * Vector2(1) + Vector1(2) * Vector2(2)

        VectorDotProduct = MyValue
    End Function

    ''' <summary>
    ''' Writes Vector1 × Vector2 into OutVector. OutVector must be a different array from both
    ''' inputs, because entries written first are read again by the later lines.
    ''' </summary>
    Sub VectorCrossProduct(ByRef Vector1() As Double, ByRef Vector2() As Double, ByRef OutVector() As Double)
        OutVector(0) = Vector1(1) * Vector2(2) - Vector1(2) * Vector2(1)
        OutVector(1) = Vector1(2) * Vector2(0) - Vector1(0) * Vector2(2)
        OutVector(2) = Vector1(0) * Vector2(1) - Vector1(1) * Vector2(0)
    End Sub

    ''' <summary>
    ''' Scales the first three entries to unit length in place and returns True. A zero vector is
    ''' left unchanged and returns False.
    ''' </summary>
    Function Normalize(ByRef Vector() As Double) As Boolean
        Dim Length As Double
        Dim X As Double
        Dim Y As Double
        Dim Z As Double

        X = Vector(0)
        Y = Vector(1)
        Z = Vector(2)

        Length = X * X + Y * Y + Z * Z


        If Length > 0 Then
            Length = Math.Sqrt(Length)
            X = X / Length
            Y = Y / Length
            Z = Z / Length

            Vector(0) = X
            Vector(1) = Y
            Vector(2) = Z

            Normalize = True

        Else
            Normalize = False
        End If

    End Function

    ''' <summary>
    ''' Returns the angle in [−π/2, π/2] whose sine is x, using atan(x / √(1 − x²)). For example, x
    ''' = 0.5 gives atan(0.577) = π/6.
    ''' </summary>
    Function ArcSin(ByRef x As Double) As Double

        ' -1 and 1, and values that rounding puts just beyond them, are handled here because the Atan
        ' form divides by Sqrt(1 - x*x), which is zero there and not a number beyond.
        If x <= -1 Then
            ArcSin = -Pi * 0.5
        ElseIf x >= 1 Then
            ArcSin = Pi * 0.5
        Else
            ArcSin = Math.Atan(x / (Math.Sqrt(-x * x + 1)))
        End If

    End Function

    ''' <summary>
    ''' Returns the angle in [0, π] whose cosine is x, as π/2 − atan(x / √(1 − x²)); x = 0.5 gives
    ''' π/2 − π/6 = π/3. Exactly 1 maps to 0, and anything within 1e-6 of −1 or below it maps to π,
    ''' which avoids the zero divisor at those ends.
    ''' </summary>
    Function Arccos(ByRef x As Double) As Double

        If x = 1 Then
            Arccos = 0
        ElseIf x + 1 < 0.000001 Then
            Arccos = Pi
        Else
            Arccos = Math.Atan(-x / Math.Sqrt(-x * x + 1)) + Pi / 2
        End If

    End Function

    ''' <summary>
    ''' Angle of the vector from OriginPoint to DirPoint, measured counterclockwise from +X in the
    ''' XY plane, in [0, 2π). Arccos of |dx| / distance gives a reference angle in [0, π/2], and the
    ''' quadrant tests then place it. For a direction of (−1, −1) the reference angle is π/4 and the
    ''' third branch returns 5π/4. Only X and Y are read.
    ''' </summary>
    Function Bearing(ByRef OriginPoint() As Double, ByRef DirPoint() As Double) As Double
        'Calculates angle of bearing between two points 

        Dim VectorLength As Double, VectorRatio As Double

        'Get vector between points
        VectorLength = DistPointPoint2D(OriginPoint, DirPoint)

        'Get ratio between vector x component and vector length
        VectorRatio = Math.Abs(DirPoint(0) - OriginPoint(0)) / VectorLength

        'Get angle value from ratio
        Bearing = Arccos(VectorRatio)

        ' A point on the +X axis falls in this branch and gives 0; a point on the −X axis falls in
        ' the next branch and gives π.
        If DirPoint(0) > OriginPoint(0) And DirPoint(1) >= OriginPoint(1) Then
            Bearing = Bearing
        ElseIf DirPoint(0) <= OriginPoint(0) And DirPoint(1) >= OriginPoint(1) Then
            Bearing = Pi - Bearing
        ElseIf DirPoint(0) <= OriginPoint(0) And DirPoint(1) < OriginPoint(1) Then
            Bearing = Pi + Bearing
        ElseIf DirPoint(0) > OriginPoint(0) And DirPoint(1) < OriginPoint(1) Then
            ' A fourth-quadrant direction with a near-zero reference angle returns 0 rather than
            ' just under 2π, so the result stays below 2π.
            If Math.Abs(Bearing) < 0.0000001 Then
                Bearing = 0
            Else
                Bearing = Pi * 2 - Bearing
            End If
        End If

    End Function

    ''' <summary>
    ''' Planar distance that uses only X and Y. It is declared without a return type, so it returns
    ''' Object, and Bearing converts it to Double.
    ''' </summary>
    Private Function DistPointPoint2D(ByRef Point1() As Double, ByRef Point2() As Double)
        Dim XPart As Double, YPart As Double

        XPart = Point1(0) - Point2(0)
        YPart = Point1(1) - Point2(1)

        DistPointPoint2D = Math.Sqrt(XPart * XPart + YPart * YPart)
    End Function

  
    ''' <summary>
    ''' Checks the preconditions, copies the sheet metal part into a new part document, classifies
    ''' the edges of the copy's upward faces, writes them out, then discards the copy. Each failed
    ''' check shows a message and stops the whole program with End.
    ''' </summary>
    Public Sub Main()
        Dim SEApp As SolidEdgeFramework.Application
        Dim SEPart As Object
        Dim SESMPart As SolidEdgePart.PartDocument
        Dim SESMModel As SolidEdgePart.Model

        Dim SEFaces As SolidEdgeGeometry.Faces
        Dim SEFace As SolidEdgeGeometry.Face

        Dim SEEdge As SolidEdgeGeometry.Edge
        Dim SEEdges As SolidEdgeGeometry.Edges
        Dim FlatLines() As Object
        Dim BendLines() As Object
        Dim FaceNum As Short
        Dim TopFace() As SolidEdgeGeometry.Face
        Dim FacePoint(2) As Double
        Dim FaceParamRange(2) As Double
        Dim NumFaces As Integer, OtherFaceIndex As Short, i As Short
        Dim EdgeID As Integer
        Dim FlatLineIndex As Short, BendLineIndex As Short, j As Short, k As Short
        Dim EdgeFaces(2) As Object
        Dim StartPoint(3) As Double        'Start point for line geometry returned by line GetEndPoints method
        Dim EndPoint(3) As Double          'End point for line geometry returned by line GetEndPoints method
        Dim CenterPoint(3) As Double       'Center point for cricle or ellipse geometry
        Dim AxisVector(3) As Double        'Face normal, or axis vector for circle geometry
        Dim Radius As Double                'Radius of circle geometry
        Dim StrokeCount As Integer           'Return value from stroke range collection
        Dim Points(300) As Double              'Point values from b-spline stroke
        Dim Params(300) As Double              'Parameter values from b-spline stroke
        Dim MajorAxis(3) As Double
        Dim StartAngle As Double
        Dim SweepAngle As Double
        Dim Origin(2) As Double
        Const BendTolerance As Double = 1 / 1000
        Dim LineStatus As Boolean
        Dim FileNum As Short


        ' Resume Next covers only GetObject, so a missing Solid Edge session is reported by a
        ' message instead of an exception. Normal error handling is restored right after.
        On Error Resume Next
        SEApp = GetObject(, "SolidEdge.Application")
        If Err.Number Then
            MsgBox("Solid Edge must be running.")
            End
        End If
        On Error GoTo 0

        ' Both the ordinary and the DMSheetMetal sheet metal environments are accepted.
        If SEApp.ActiveEnvironment <> "SheetMetal" And SEApp.ActiveEnvironment <> "DMSheetMetal" Then
            MsgBox("A Sheet Metal document must be open.")
            End
        End If

        SEPart = SEApp.ActiveDocument

        ' StrComp returns nonzero unless the name ends in .psm (case ignored), so only a name with
        ' that extension passes. AddCopiedPart below copies from the file at FullName.
        If StrComp(Right(SEPart.Name, 4), ".psm", CompareMethod.Text) Then
            MsgBox("The Sheet Metal document must be saved before continuing.")
            End
        End If

        If SEPart.Models.Count = 0 Then
            MsgBox("The Sheet Metal document must contain a part.")
            End
        End If

        ' The new document, made from the normal.par template, holds only the copy that is
        ' measured, and it is closed without saving at the end.
        SESMPart = SEApp.Documents.Add("SolidEdge.PartDocument", "normal.par")
        SESMModel = SESMPart.Models.AddCopiedPart(SEPart.FullName, 1, 1, 1, SESMPart.RefPlanes.Item(1), True)

        ' If the first copied part reports a failed status, the run stops after closing the new
        ' document unsaved.
        If SESMModel.CopiedParts.Item(1).Status = SolidEdgeConstants.FeatureStatusConstants.igFeatureFailed Then
            MsgBox("The Sheet Metal part could not be flattened.")
            SESMPart.Close(False)
            End
        End If

        SEFaces = SESMModel.Body.Faces(FaceType:=SolidEdgeConstants.FeatureTopologyQueryTypeConstants.igQueryAll)

        ' TopFace gets upper bound Round(count / 2). For example, 9 faces give Round(4.5) = 4,
        ' because Math.Round rounds halves to even, so indexes run 0 to 4.
        ReDim TopFace(System.Math.Round(SEFaces.Count / 2))

        'Find Top face of sheet metal part

        FaceNum = -1

        For Each SEFace In SEFaces
            ' FacePoint receives the face's minimum (u, v), so each face normal is sampled at that
            ' corner of its parameter range.
            SEFace.GetParamRange(FacePoint, FaceParamRange)

            SEFace.GetNormal(1, FacePoint, AxisVector)

            'Z component of the oriented top face should be 1 

            If AxisVector(2) > 0.9 Then

                ' FaceNum is the last filled index. It stays −1 when no face qualifies, which
                ' makes the loop over top faces run zero times.
                FaceNum = FaceNum + 1
                TopFace(FaceNum) = SEFace

            End If
        Next SEFace


        ' Both lists are sized from half the count of edges returned by the igQueryPlane query.
        ' FlatLineIndex and BendLineIndex hold the last filled index and start at −1.
        ReDim BendLines(SESMModel.Body.Edges(SolidEdgeConstants.FeatureTopologyQueryTypeConstants.igQueryPlane).Count / 2)

        ReDim FlatLines(SESMModel.Body.Edges(SolidEdgeConstants.FeatureTopologyQueryTypeConstants.igQueryPlane).Count / 2)

        'Find the bend lines

        FlatLineIndex = -1
        BendLineIndex = -1

        For i = 0 To FaceNum

            SEEdges = TopFace(i).Edges

            For j = 1 To SEEdges.Count

                SEEdge = SEEdges.Item(j)

                ' The edge reports the faces that meet at it, and the one that is not the current
                ' top face decides the classification.
                SEEdge.GetFaces(NumFaces, EdgeFaces)

                If EdgeFaces(0) Is TopFace(i) Then
                    OtherFaceIndex = 1
                Else
                    OtherFaceIndex = 0
                End If

                ' The neighbour's normal is sampled at its minimum parameter corner, the same way
                ' the top faces were found.
                EdgeFaces(OtherFaceIndex).GetParamRange(MinParam:=FacePoint, MaxParam:=FaceParamRange)

                EdgeFaces(OtherFaceIndex).GetNormal(NumParams:=1, Params:=FacePoint, Normals:=AxisVector)

                ' The neighbour also faces +Z, so this edge splits two top faces and is kept in
                ' BendLines, which is written under "Bend line curves". Any other neighbour makes
                ' it an outline edge, kept in FlatLines and written under "Edge curves".
                If AxisVector(2) > 0.9 Then

                    LineStatus = False

                    ' A bend edge lies between two top faces and is met once from each, so it is
                    ' added only if it is not already listed. An outline edge has just one top
                    ' face and is met once.
                    For k = 0 To BendLineIndex

                        If SEEdge Is BendLines(k) Then
                            LineStatus = True
                            Exit For
                        End If
                    Next

                    If LineStatus = False Then
                        BendLineIndex = BendLineIndex + 1
                        BendLines(BendLineIndex) = SEEdge
                    End If

                Else

                    FlatLineIndex = FlatLineIndex + 1
                    FlatLines(FlatLineIndex) = SEEdge

                End If


            Next j


        Next i

        ' OpenMode.Output replaces any earlier SEDump.txt.
        FileNum = FreeFile()

        FileOpen(FileNum, System.IO.Path.GetTempPath & "SEDump.txt", OpenMode.Output)

        PrintLine(FileNum, "Edge curves ------------------------")

        For i = 0 To FlatLineIndex

            EdgeID = FlatLines(i).ID

            ' Edge types other than line, circle, ellipse and B-spline match no Case and are not
            ' written.
            Select Case FlatLines(i).Geometry.Type

                'Line
                Case SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeLine
                    FlatLines(i).GetEndPoints(StartPoint:=StartPoint, EndPoint:=EndPoint)
                    PrintLine(FileNum, "   Line ID=" & EdgeID)
                    PrintLine(FileNum, "      " & "Startpoint: " & FormatNumber(StartPoint(0), 8) & ", " & FormatNumber(StartPoint(1), 8) & ", " & FormatNumber(StartPoint(2), 8))
                    PrintLine(FileNum, "      " & "Endpoint: " & FormatNumber(EndPoint(0), 8) & ", " & FormatNumber(EndPoint(1), 8) & ", " & FormatNumber(EndPoint(2), 8))

                    'Circle
                Case SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeCircle
                    ' IsClosed separates a full circle, written as center and radius, from an open
                    ' arc.
                    If FlatLines(i).IsClosed Then
                        FlatLines(i).Geometry.GetCircleData(CenterPoint:=CenterPoint, AxisVector:=AxisVector, Radius:=Radius)
                        PrintLine(FileNum, "   Circle ID=" & EdgeID)
                        PrintLine(FileNum, "      " & "Centerpoint: " & FormatNumber(CenterPoint(0), 8) & ", " & FormatNumber(CenterPoint(1), 8) & ", " & FormatNumber(CenterPoint(2), 8))
                        PrintLine(FileNum, "      " & "Radius: " & FormatNumber(Radius, 8))
                    Else
                        ' With UseFaceNormal set to True, the arc direction follows the normal of
                        ' the face closest to parallel with the circle.
                        GetArcData(FlatLines(i), True, CenterPoint, AxisVector, StartPoint, EndPoint, StartAngle, SweepAngle, MajorAxis, Radius)

                        Origin(0) = 0
                        Origin(1) = 0

                        ' GetArcData sets StartAngle to 0. The printed start angle is therefore
                        ' the bearing of the center-to-start vector from +X in the XY plane, in
                        ' radians. Bearing reads only the X and Y entries of Origin.
                        StartAngle = StartAngle + Bearing(Origin, MajorAxis)

                        PrintLine(FileNum, "   Arc ID=" & EdgeID)
                        PrintLine(FileNum, "      " & "Centerpoint: " & FormatNumber(CenterPoint(0), 8) & ", " & FormatNumber(CenterPoint(1), 8) & ", " & FormatNumber(CenterPoint(2), 8))
                        PrintLine(FileNum, "      " & "Startpoint: " & FormatNumber(StartPoint(0), 8) & ", " & FormatNumber(StartPoint(1), 8) & ", " & FormatNumber(StartPoint(2), 8))
                        PrintLine(FileNum, "      " & "Endpoint: " & FormatNumber(EndPoint(0), 8) & ", " & FormatNumber(EndPoint(1), 8) & ", " & FormatNumber(EndPoint(2), 8))
                        PrintLine(FileNum, "      " & "Start Angle: " & FormatNumber(StartAngle, 8))
                        PrintLine(FileNum, "      " & "Sweep Angle: " & FormatNumber(SweepAngle, 8))
                        PrintLine(FileNum, "      " & "Radius: " & FormatNumber(Radius, 8))
                    End If

                    'Ellipse or bspline
                Case SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeEllipse, SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeBsplineCurve

                    If FlatLines(i).Geometry.Type = SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeEllipse Then
                        PrintLine(FileNum, "   Ellipse (stroked) ID=" & EdgeID)
                    ElseIf FlatLines(i).Geometry.Type = SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeBsplineCurve Then
                        PrintLine(FileNum, "   BSplineCurve (stroked) ID=" & EdgeID)
                    End If

                    ' Points holds x, y, z triples, so its 301 entries fit 100 stroke points.
                    ' ReDim without Preserve gives zeroed buffers before each stroke.
                    ReDim Points(300)
                    ReDim Params(300)

                    ' The stroke tolerance is BendTolerance, 1/1000. Point j sits at indexes 3(j −
                    ' 1) to 3(j − 1) + 2, so j = 2 reads entries 3, 4 and 5.
                    FlatLines(i).GetStrokeData(Tolerance:=BendTolerance, StrokeCount:=StrokeCount, Points:=Points, Params:=Params)

                    PrintLine(FileNum, "      " & "Points: " & StrokeCount & " ID=" & EdgeID)

                    For j = 1 To StrokeCount
                        PrintLine(FileNum, "      " & FormatNumber(Points((j - 1) * 3), 8) & ", " & FormatNumber(Points((j - 1) * 3 + 1), 8) & ", " & FormatNumber(Points((j - 1) * 3 + 2), 8))
                    Next j

            End Select

        Next i

        PrintLine(FileNum, "")
        PrintLine(FileNum, "Bend line curves ------------------------")

        ' Bend lines are written with the same per-type rules as the edge curves above.
        For i = 0 To BendLineIndex

            EdgeID = BendLines(i).ID

            Select Case BendLines(i).Geometry.Type

                'Line
                Case SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeLine
                    BendLines(i).GetEndPoints(StartPoint:=StartPoint, EndPoint:=EndPoint)
                    PrintLine(FileNum, "   Line ID=" & EdgeID)
                    PrintLine(FileNum, "      " & "Startpoint: " & FormatNumber(StartPoint(0), 8) & ", " & FormatNumber(StartPoint(1), 8) & ", " & FormatNumber(StartPoint(2), 8))
                    PrintLine(FileNum, "      " & "Endpoint: " & FormatNumber(EndPoint(0), 8) & ", " & FormatNumber(EndPoint(1), 8) & ", " & FormatNumber(EndPoint(2), 8))

                    'Circle
                Case SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeCircle
                    If BendLines(i).IsClosed Then
                        BendLines(i).Geometry.GetCircleData(CenterPoint:=CenterPoint, AxisVector:=AxisVector, Radius:=Radius)
                        PrintLine(FileNum, "   Circle ID=" & EdgeID)
                        PrintLine(FileNum, "      " & "Centerpoint: " & FormatNumber(CenterPoint(0), 8) & ", " & FormatNumber(CenterPoint(1), 8) & ", " & FormatNumber(CenterPoint(2), 8))
                        PrintLine(FileNum, "      " & "Radius: " & FormatNumber(Radius, 8))
                    Else
                        GetArcData(BendLines(i), True, CenterPoint, AxisVector, StartPoint, EndPoint, StartAngle, SweepAngle, MajorAxis, Radius)

                        Origin(0) = 0
                        Origin(1) = 0

                        StartAngle = StartAngle + Bearing(Origin, MajorAxis)

                        PrintLine(FileNum, "   Arc ID=" & EdgeID)
                        PrintLine(FileNum, "      " & "Centerpoint: " & FormatNumber(CenterPoint(0), 8) & ", " & FormatNumber(CenterPoint(1), 8) & ", " & FormatNumber(CenterPoint(2), 8))
                        PrintLine(FileNum, "      " & "Startpoint: " & FormatNumber(StartPoint(0), 8) & ", " & FormatNumber(StartPoint(1), 8) & ", " & FormatNumber(StartPoint(2), 8))
                        PrintLine(FileNum, "      " & "Endpoint: " & FormatNumber(EndPoint(0), 8) & ", " & FormatNumber(EndPoint(1), 8) & ", " & FormatNumber(EndPoint(2), 8))
                        PrintLine(FileNum, "      " & "Start Angle: " & FormatNumber(StartAngle, 8))
                        PrintLine(FileNum, "      " & "Sweep Angle: " & FormatNumber(SweepAngle, 8))
                        PrintLine(FileNum, "      " & "Radius: " & FormatNumber(Radius, 8))
                    End If

                    'Ellipse or bspline
                Case SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeEllipse, SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeBsplineCurve

                    If BendLines(i).Geometry.Type = SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeEllipse Then
                        PrintLine(FileNum, "   Ellipse (stroked) ID=" & EdgeID)
                    ElseIf BendLines(i).Geometry.Type = SolidEdgeConstants.GNTTypePropertyConstants.GNTTypeBsplineCurve Then
                        PrintLine(FileNum, "   BSplineCurve (stroked) ID=" & EdgeID)
                    End If

                    BendLines(i).GetStrokeData(Tolerance:=BendTolerance, StrokeCount:=StrokeCount, Points:=Points, Params:=Params)

                    PrintLine(FileNum, "      " & "Points: " & StrokeCount & " ID=" & EdgeID)

                    For j = 1 To StrokeCount
                        PrintLine(FileNum, "      " & FormatNumber(Points((j - 1) * 3), 8) & ", " & FormatNumber(Points((j - 1) * 3 + 1), 8) & ", " & FormatNumber(Points((j - 1) * 3 + 2), 8))
                    Next j

            End Select

        Next i

        ' The copy is discarded without saving, and the original sheet metal document is made
        ' active again before the file is closed and the program ends.
        SESMPart.Close(False)

        SEPart.activate()

        FileClose(FileNum)

        MsgBox("Data file written to '" & System.IO.Path.GetTempPath & "SEDump.txt'")

        End

    End Sub

End Module
