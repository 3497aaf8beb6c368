' Windows Forms window that attaches to a running Solid Edge session and lists the 3D
' relationships of the active assembly document. It lets the user filter, highlight, select,
' suppress, delete and flip those relationships. Every refresh goes through
' FillRelationshipListWithRelationshipObjects. That routine re-reads the application, document,
' highlight set and select set through SetMemberData, walks Relations3d, keeps relationships whose
' detailed status and type are checked in the two checked list boxes, and appends each one to both
' RelationshipList and m_RelationshipObjects. Those two collections stay index-aligned, so every
' handler maps a ListView item back to its relationship through Item.Index. Editing commands wrap
' their changes in BeginUpdate and EndUpdate, which delay compute and then rebuild the list, while
' m_ControlsInitialized holds off rebuilds when many check boxes are set in code.
Imports System.Collections.Generic
Imports SolidEdgeFramework
Imports SolidEdgeAssembly
Imports SolidEdgeConstants
Imports System.Windows.Forms

''' <summary>
''' Relationships are handled late-bound as Object, so members such as Type, Suppress, Occurrence1
''' and GetElement1 are resolved at run time. A member a given relationship lacks raises at the call
''' rather than at compile time, which is why most reads sit in Try blocks that fall back to
''' Nothing.
''' </summary>
Public Class SEAssemblyRelationshipBrowser
    ''' <summary>
    ''' Item positions in StatusCheckedListBox, used both to set checks in code and to decode
    ''' e.Index in StatusTypeListBox_ItemCheck; they must follow the order of the status items in
    ''' that list box.
    ''' </summary>
    Private SolvedIndex As Integer = 0
    Private UnsolvedIndex As Integer = 1
    Private SuppressedIndex As Integer = 2
    Private UnsatisfiedIndex As Integer = 3
    Private MissingGeometryIndex As Integer = 4
    Private BetweenSetMembersIndex As Integer = 5
    Private BetweenFixedIndex As Integer = 6
    Private UnknownStatusIndex As Integer = 7

    ''' <summary>
    ''' Item positions in RelationshipTypeListBox. Mate and Planar Align are separate entries even
    ''' though both come from planar relationships; AddPlanar picks one of them by NormalsAligned.
    ''' </summary>
    Private GroundIndex As Integer = 0
    Private MateIndex As Integer = 1
    Private PlanarAlignIndex As Integer = 2
    Private AxialAlignIndex As Integer = 3
    Private ConnectIndex As Integer = 4
    Private AngleIndex As Integer = 5
    Private TangentIndex As Integer = 6
    Private CamIndex As Integer = 7
    Private PathIndex As Integer = 8
    Private GearIndex As Integer = 9
    Private CenterPlaneIndex As Integer = 10
    Private RigidSetIndex As Integer = 11

    ''' <summary>
    ''' Relationship objects in the same order as RelationshipList.Items, so entry i belongs to
    ''' ListView item i. Both are cleared together in FillRelationshipListWithRelationshipObjects
    ''' and appended together in AddRelationshipItem, and every command finds its target by
    ''' Item.Index; adding to one without the other would make commands act on the wrong
    ''' relationship.
    ''' </summary>
    Private m_RelationshipObjects As New List(Of Object)

    ''' <summary>
    ''' Session references refreshed by SetMemberData before each list rebuild or forced recompute;
    ''' any of them may be Nothing when Solid Edge is not running or the active document is not an
    ''' assembly.
    ''' </summary>
    Private m_SolidEdgeApplication As SolidEdgeFramework.Application
    Private m_ActiveDocument As SolidEdgeAssembly.AssemblyDocument
    Private m_Relations3d As SolidEdgeAssembly.Relations3d
    Private m_HighlightSet As SolidEdgeFramework.HighlightSet
    Private m_SelectSet As SolidEdgeFramework.SelectSet

    ''' <summary>
    ''' False while code sets many check boxes at once, so the ItemCheck handlers update their flags
    ''' without rebuilding the list for every box; set back to True once the batch is done.
    ''' </summary>
    Private m_ControlsInitialized As Boolean = False
    ''' <summary>
    ''' Mirrors TooltipCheckBox and decides whether new items get occurrence-path tooltips or the
    ''' fixed hint text.
    ''' </summary>
    Private m_ShowDetailedTooltips As Boolean = False

    ''' <summary>
    ''' Type filter flags, all True at start so every relationship type is eligible.
    ''' </summary>
    Private m_ShowGround As Boolean = True
    Private m_ShowMate As Boolean = True
    Private m_ShowPlanarAlign As Boolean = True
    Private m_ShowAxial As Boolean = True
    Private m_ShowConnect As Boolean = True
    Private m_ShowAngle As Boolean = True
    Private m_ShowTangent As Boolean = True
    Private m_ShowCam As Boolean = True
    Private m_ShowPath As Boolean = True
    Private m_ShowGear As Boolean = True
    Private m_ShowCenterPlane As Boolean = True
    Private m_ShowRigidSet As Boolean = True

    ''' <summary>
    ''' Status filter flags, all False at start. Because a rebuild needs at least one status
    ''' checked, the list stays empty until the user picks a status.
    ''' </summary>
    Private m_ShowSolved As Boolean = False
    Private m_ShowUnsolved As Boolean = False
    Private m_ShowSuppressed As Boolean = False
    Private m_ShowUnsatisfied As Boolean = False
    Private m_ShowMissingGeometry As Boolean = False
    Private m_ShowBetweenSetMembers As Boolean = False
    Private m_ShowBetweenFixed As Boolean = False
    Private m_ShowUnknown As Boolean = False

    ''' <summary>
    ''' Attaches to the running Solid Edge instance and caches its select set, the active assembly
    ''' document, a highlight set and the Relations3d collection. GetObject with an empty path
    ''' returns the running instance and raises when there is none, which the Try turns into
    ''' Nothing. Each later step runs only if the object it depends on was found, so a failure
    ''' leaves the dependent fields Nothing and IsReadyToProcessRelationships reports False.
    ''' </summary>
    Private Sub SetMemberData()
        Try
            m_SolidEdgeApplication = GetObject(Nothing, "SolidEdge.Application")
        Catch ex As Exception
            m_SolidEdgeApplication = Nothing
        End Try

        If m_SolidEdgeApplication IsNot Nothing Then
            Try
                m_SelectSet = m_SolidEdgeApplication.ActiveSelectSet
            Catch ex As Exception
                m_SelectSet = Nothing
            End Try

            Try
                ' The CType raises for any active document that is not an assembly, so such a
                ' document leaves m_ActiveDocument as Nothing.
                m_ActiveDocument = CType(m_SolidEdgeApplication.ActiveDocument, AssemblyDocument)
            Catch ex As Exception
                m_ActiveDocument = Nothing
            End Try


            If m_ActiveDocument IsNot Nothing Then
                ' HighlightSets is one-based. This runs on every refresh, so the first existing
                ' set is reused and a new set is added only when the document has none.
                If 0 = m_ActiveDocument.HighlightSets.Count Then
                    m_HighlightSet = m_ActiveDocument.HighlightSets.Add()
                Else
                    m_HighlightSet = m_ActiveDocument.HighlightSets.Item(1)
                End If

                If m_HighlightSet IsNot Nothing Then
                    ' Color takes an integer, so the System.Drawing color is passed as its packed
                    ' ARGB value.
                    m_HighlightSet.Color = Drawing.Color.LimeGreen.ToArgb()
                    m_HighlightSet.Draw()
                End If

                Try
                    m_Relations3d = m_ActiveDocument.Relations3d
                Catch ex As Exception
                    m_Relations3d = Nothing
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when application, document, highlight set and select set are all present.
    ''' Each reference becomes 0 or 1 and the four are combined with a bitwise And, which yields 1
    ''' only if every one is 1. For example 1 And 1 And 0 And 1 gives 0, so a missing highlight set
    ''' makes CBool return False.
    ''' </summary>
    Private Function IsReadyToProcessRelationships() As Boolean
        Dim Ready As Boolean = False
        Dim AppVariable As Integer
        Dim DocVariable As Integer
        Dim HLSetVariable As Integer
        Dim SelSetVariable As Integer

        If m_SolidEdgeApplication Is Nothing Then
            AppVariable = 0
        Else
            AppVariable = 1
        End If

        If m_ActiveDocument Is Nothing Then
            DocVariable = 0
        Else
            DocVariable = 1
        End If

        If m_HighlightSet Is Nothing Then
            HLSetVariable = 0
        Else
            HLSetVariable = 1
        End If

        If m_SelectSet Is Nothing Then
            SelSetVariable = 0
        Else
            SelSetVariable = 1
        End If

        Ready = CBool(AppVariable And DocVariable And HLSetVariable And SelSetVariable)

        Return Ready
    End Function

    ''' <summary>
    ''' Clears the list and the cached session objects, puts the filter boxes into their default
    ''' state and builds the first list. Since no status is checked by default, this first build
    ''' shows the empty-result message.
    ''' </summary>
    Private Sub SEAssemblyRelationshipBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RelationshipList.Items.Clear()

        m_SolidEdgeApplication = Nothing
        m_ActiveDocument = Nothing
        m_Relations3d = Nothing
        m_HighlightSet = Nothing

        InitializeControls()

        FillRelationshipListWithRelationshipObjects()
    End Sub

    ''' <summary>
    ''' Shows the wait cursor and sets DelayCompute so a batch of relationship edits does not
    ''' recompute after each one. It dereferences m_SolidEdgeApplication, so callers check
    ''' IsReadyToProcessRelationships first and must pair it with EndUpdate.
    ''' </summary>
    Private Sub BeginUpdate()

        Me.Cursor = Cursors.WaitCursor
        m_SolidEdgeApplication.DelayCompute = True

    End Sub

    ''' <summary>
    ''' Ends a batch started by BeginUpdate: turns compute back on, updates the active window's view
    ''' and restores the cursor. It then rebuilds the list, because delete, suppress or flip change
    ''' the collection, the suppression colour or the planar label of listed relationships.
    ''' </summary>
    Private Sub EndUpdate()

        m_SolidEdgeApplication.DelayCompute = False

        m_SolidEdgeApplication.ActiveWindow.View.Update()

        Me.Cursor = Cursors.Default

        FillRelationshipListWithRelationshipObjects()

    End Sub

    ''' <summary>
    ''' Builds the list label from the type text and the names of the relationship's two
    ''' occurrences, dropping any that cannot be read. With type Mate and occurrences Block:1 and
    ''' Plate:1 the label is Mate ( Block:1, Plate:1 ); with only Plate:1 readable it is Mate (
    ''' Plate:1 ); with neither it is just Mate.
    ''' </summary>
    Private Function GenerateBinaryRelationshipString(ByVal Relationship As Object, ByVal RelationshipType As String) As String
        Dim Occurrence1 As SolidEdgeAssembly.Occurrence = Nothing
        Dim Occurrence2 As SolidEdgeAssembly.Occurrence = Nothing
        Dim RelationshipText As String = RelationshipType

        ' A failed read or cast of Occurrence1 counts as no first occurrence instead of stopping
        ' the rebuild.
        Try
            Occurrence1 = CType(Relationship.Occurrence1, SolidEdgeAssembly.Occurrence)
        Catch ex As Exception
            Occurrence1 = Nothing
        End Try

        Try
            Occurrence2 = CType(Relationship.Occurrence2, SolidEdgeAssembly.Occurrence)
        Catch ex As Exception
            Occurrence2 = Nothing
        End Try

        If Occurrence1 IsNot Nothing Then
            If Occurrence2 IsNot Nothing Then
                RelationshipText = RelationshipType & " ( " & Occurrence1.Name & ", " & Occurrence2.Name & " )"
            Else
                RelationshipText = RelationshipType & " ( " & Occurrence1.Name & " )"
            End If
        ElseIf Occurrence2 IsNot Nothing Then
            RelationshipText = RelationshipType & " ( " & Occurrence2.Name & " )"
        End If

        Return RelationshipText
    End Function

    ''' <summary>
    ''' Turns a topology reference into a slash-separated occurrence path that starts at the
    ''' top-most occurrence. Input that is not a Reference, or IsTopologyReference False, yields an
    ''' empty string, which callers treat as nothing to show. With top-most occurrence Sub:1 and
    ''' path entries Bracket:1 and Bolt:1 the result is Sub:1/Bracket:1/Bolt:1.
    ''' </summary>
    Private Function GenerateOccurrencePathString(ByVal Element As Object, ByVal IsTopologyReference As Boolean) As String
        Dim OccurrenceString As String = ""

        If Element IsNot Nothing Then
            If IsTopologyReference Then
                Dim OccurrenceReference As SolidEdgeFramework.Reference = Nothing
                Try
                    OccurrenceReference = CType(Element, SolidEdgeFramework.Reference)
                Catch ex As Exception
                    OccurrenceReference = Nothing
                End Try

                If OccurrenceReference IsNot Nothing Then
                    Dim TopmostOccurrence As Object = Nothing
                    Dim NumElements As Integer = 0
                    Dim MaxElements As Integer = 0
                    ' GetOccurrencesInPath fills the top-most occurrence, the entry count, the
                    ' maximum and this array through its arguments.
                    Dim ElementArray As System.Array = New Integer() {0}

                    OccurrenceReference.GetOccurrencesInPath(TopmostOccurrence, NumElements, MaxElements, ElementArray)

                    If TopmostOccurrence IsNot Nothing Then
                        OccurrenceString += TopmostOccurrence.Name
                        ' The top-most name is written first, so every later name gets a slash
                        ' before it; null entries are skipped without adding a separator.
                        If NumElements <> 0 Then
                            For Each Occ In ElementArray
                                If Occ IsNot Nothing Then
                                    If Not String.IsNullOrEmpty(OccurrenceString) Then
                                        OccurrenceString += "/"
                                    End If
                                    OccurrenceString += Occ.Name
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If

        Return OccurrenceString
    End Function

    ''' <summary>
    ''' Builds the detailed tooltip for a two-element relationship: the occurrence path of element 1
    ''' and then of element 2, one per line, leaving out either one when it has no path. Returns an
    ''' empty string when detailed tooltips are off, so the rebuild does no element lookups in that
    ''' mode.
    ''' </summary>
    Private Function GenerateBinaryRelationshipTooltipString(ByVal Relationship As Object) As String
        Dim TooltipString As String = ""
        Dim TopologyReferenceFlag As Boolean = False

        If m_ShowDetailedTooltips Then
            Dim TopoElement1 As Object = Nothing
            Dim TopoElement2 As Object = Nothing

            ' The flag is passed to GetElement1 and then decides in GenerateOccurrencePathString
            ' whether a path is built; it starts False so nothing is read as a reference unless
            ' the call sets it.
            TopologyReferenceFlag = False

            Try
                TopoElement1 = Relationship.GetElement1(TopologyReferenceFlag)
            Catch ex As Exception
                TopoElement1 = Nothing
            End Try

            If TopoElement1 IsNot Nothing Then
                Dim Occurrence1String As String = GenerateOccurrencePathString(TopoElement1, TopologyReferenceFlag)

                If Not String.IsNullOrEmpty(Occurrence1String) Then
                    TooltipString = Occurrence1String
                End If
            End If

            ' Reset before the second call so element 2 is judged by its own flag, not by the
            ' value left over from element 1.
            TopologyReferenceFlag = False

            Try
                TopoElement2 = Relationship.GetElement2(TopologyReferenceFlag)
            Catch ex As Exception
                TopoElement2 = Nothing
            End Try

            If TopoElement2 IsNot Nothing Then
                Dim Occurrence2String As String = GenerateOccurrencePathString(TopoElement2, TopologyReferenceFlag)

                If Not String.IsNullOrEmpty(Occurrence2String) Then
                    ' A newline is added only when element 1 produced text, so a tooltip holding
                    ' just the element 2 path has no leading blank line.
                    If Not String.IsNullOrEmpty(TooltipString) Then
                        TooltipString += Environment.NewLine
                    End If

                    TooltipString += Occurrence2String
                End If
            End If
        End If

        Return TooltipString
    End Function

    ''' <summary>
    ''' Lists every occurrence of a rigid set, one per line, for its tooltip. Returns an empty
    ''' string when detailed tooltips are off or the object does not cast to a rigid set.
    ''' </summary>
    Private Function GenerateRigidSetTooltipString(ByVal Relationship As Object) As String
        Dim TooltipString As String = ""

        If m_ShowDetailedTooltips Then
            If Relationship IsNot Nothing Then
                Dim RigidSet As SolidEdgeAssembly.RigidSetRelation3d = Nothing

                Try
                    RigidSet = CType(Relationship, SolidEdgeAssembly.RigidSetRelation3d)
                Catch ex As Exception
                    RigidSet = Nothing
                End Try

                If RigidSet IsNot Nothing Then
                    For Each Obj In RigidSet.Occurrences
                        Dim OccurrenceReference As SolidEdgeFramework.Reference = Nothing
                        Dim OccurrenceString As String

                        Try
                            OccurrenceReference = CType(Obj, SolidEdgeFramework.Reference)
                        Catch ex As Exception
                            OccurrenceReference = Nothing
                        End Try

                        ' Members that cast to a Reference are shown as their full occurrence
                        ' path, others by their Name.
                        If OccurrenceReference Is Nothing Then
                            OccurrenceString = Obj.Name
                        Else
                            OccurrenceString = GenerateOccurrencePathString(Obj, True)
                        End If

                        If Not String.IsNullOrEmpty(TooltipString) Then
                            TooltipString += Environment.NewLine
                            TooltipString += OccurrenceString
                        Else
                            TooltipString = OccurrenceString
                        End If
                    Next
                End If
            End If
        End If

        Return TooltipString
    End Function

    ''' <summary>
    ''' True when at least one relationship type is checked. Otherwise no item could pass the type
    ''' filter, so the rebuild skips the Relations3d walk.
    ''' </summary>
    Private Function AtLeastOneConstraintTypeSelected() As Boolean
        Dim AtLeastOneChecked As Boolean = False

        AtLeastOneChecked = m_ShowGround Or m_ShowMate Or m_ShowPlanarAlign Or m_ShowAxial Or m_ShowConnect Or m_ShowAngle Or m_ShowTangent Or m_ShowCam Or m_ShowPath Or m_ShowGear Or m_ShowCenterPlane Or m_ShowRigidSet

        Return AtLeastOneChecked
    End Function

    ''' <summary>
    ''' True when at least one status is checked. With none checked every relationship would fail
    ''' the status filter, so the walk is skipped.
    ''' </summary>
    Private Function AtLeastOneConstraintStatusSelected() As Boolean
        Dim AtLeastOneChecked As Boolean = False

        AtLeastOneChecked = m_ShowSolved Or m_ShowUnsolved Or m_ShowSuppressed Or m_ShowUnsatisfied Or m_ShowMissingGeometry Or m_ShowBetweenSetMembers Or m_ShowBetweenFixed Or m_ShowUnknown

        Return AtLeastOneChecked
    End Function

    ''' <summary>
    ''' Resets the filters to their defaults: all types checked, all statuses cleared, detailed
    ''' tooltips off. m_ControlsInitialized is False for the duration so the ItemCheck events raised
    ''' by SetItemChecked update flags without rebuilding the list for each box. The fields are also
    ''' assigned directly, so they agree with the boxes without depending on those handlers.
    ''' </summary>
    Private Sub InitializeControls()
        m_ShowDetailedTooltips = False
        m_ControlsInitialized = False

        'Check all items of the relationship type check list
        RelationshipTypeListBox.SetItemChecked(GroundIndex, True)

        RelationshipTypeListBox.SetItemChecked(MateIndex, True)
        RelationshipTypeListBox.SetItemChecked(PlanarAlignIndex, True)

        RelationshipTypeListBox.SetItemChecked(AxialAlignIndex, True)

        RelationshipTypeListBox.SetItemChecked(ConnectIndex, True)

        RelationshipTypeListBox.SetItemChecked(AngleIndex, True)
        RelationshipTypeListBox.SetItemChecked(TangentIndex, True)

        RelationshipTypeListBox.SetItemChecked(CamIndex, True)
        RelationshipTypeListBox.SetItemChecked(PathIndex, True)
        RelationshipTypeListBox.SetItemChecked(GearIndex, True)
        RelationshipTypeListBox.SetItemChecked(CenterPlaneIndex, True)
        RelationshipTypeListBox.SetItemChecked(RigidSetIndex, True)

        m_ShowGround = True

        m_ShowMate = True
        m_ShowPlanarAlign = True

        m_ShowAxial = True

        m_ShowConnect = True

        m_ShowAngle = True
        m_ShowTangent = True

        m_ShowCam = True
        m_ShowPath = True
        m_ShowGear = True
        m_ShowCenterPlane = True
        m_ShowRigidSet = True


        'Clear all items of the relationship status check list
        StatusCheckedListBox.SetItemChecked(SolvedIndex, False)
        StatusCheckedListBox.SetItemChecked(UnsolvedIndex, False)
        StatusCheckedListBox.SetItemChecked(SuppressedIndex, False)
        StatusCheckedListBox.SetItemChecked(UnsatisfiedIndex, False)
        StatusCheckedListBox.SetItemChecked(MissingGeometryIndex, False)
        StatusCheckedListBox.SetItemChecked(BetweenSetMembersIndex, False)
        StatusCheckedListBox.SetItemChecked(BetweenFixedIndex, False)
        StatusCheckedListBox.SetItemChecked(UnknownStatusIndex, False)

        m_ShowSolved = False
        m_ShowUnsolved = False
        m_ShowSuppressed = False
        m_ShowUnsatisfied = False
        m_ShowMissingGeometry = False
        m_ShowBetweenSetMembers = False
        m_ShowBetweenFixed = False
        m_ShowUnknown = False

        ' Rebuilds are allowed again only once all boxes and flags are in place; the Load handler
        ' performs the first rebuild.
        m_ControlsInitialized = True

    End Sub

    ''' <summary>
    ''' Replaces the highlight with the relationships selected in the list. The set is emptied first
    ''' so rows that are no longer selected stop being highlighted, and Draw runs once after all
    ''' additions. Each selected ListView item maps to its relationship through the shared index.
    ''' </summary>
    Private Sub RelationshipList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RelationshipList.SelectedIndexChanged
        m_HighlightSet.RemoveAll()

        If RelationshipList.SelectedItems.Count <> 0 Then
            Dim SelectedItemsCollection As ListView.SelectedListViewItemCollection = Nothing
            Try
                SelectedItemsCollection = RelationshipList.SelectedItems
            Catch ex As Exception
                SelectedItemsCollection = Nothing
            End Try

            If SelectedItemsCollection IsNot Nothing Then
                Try
                    For Each Item As ListViewItem In SelectedItemsCollection
                        HighlightRelationshipData(m_RelationshipObjects(Item.Index))
                    Next
                Catch ex As Exception
                    ' Any exception abandons the remaining selected items and rebuilds the list
                    ' and its index mapping from the current document.
                    FillRelationshipListWithRelationshipObjects()
                End Try
            End If
        End If

        m_HighlightSet.Draw()
    End Sub

    ''' <summary>
    ''' Rebuilds the list only when a Solid Edge session has been found; without one there is
    ''' nothing to list.
    ''' </summary>
    Private Sub StatusComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_SolidEdgeApplication IsNot Nothing Then
            FillRelationshipListWithRelationshipObjects()
        End If
    End Sub

    ''' <summary>
    ''' Manual refresh; the rebuild re-reads the session first, so it also picks up a different
    ''' active document.
    ''' </summary>
    Private Sub Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        FillRelationshipListWithRelationshipObjects()
    End Sub


    ''' <summary>
    ''' Toggles the first relationship's Suppress and toggles it back inside BeginUpdate and
    ''' EndUpdate, so two edits are made while its suppression ends up as it was. The session is
    ''' re-read first so the edits go to the current document. The assembly must have at least one
    ''' relationship because Item(1) is the first entry of a one-based collection.
    ''' </summary>
    Private Sub ForceRecomputeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForceRecomputeButton.Click
        SetMemberData()

        If IsReadyToProcessRelationships Then
            If m_Relations3d.Count <> 0 Then
                BeginUpdate()
                If True = m_Relations3d.Item(1).Suppress Then
                    m_Relations3d.Item(1).Suppress = False
                    m_Relations3d.Item(1).Suppress = True
                Else
                    m_Relations3d.Item(1).Suppress = True
                    m_Relations3d.Item(1).Suppress = False
                End If
                EndUpdate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the mode needs a rebuild because tooltip text is chosen for each item when it is
    ''' added.
    ''' </summary>
    Private Sub TooltipCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TooltipCheckBox.CheckedChanged
        'Store new value for showing detailed relationship tooltips
        m_ShowDetailedTooltips = TooltipCheckBox.Checked

        'Set the new value for displaying relashionship tooltips.
        RelationshipList.ShowItemToolTips = m_ShowDetailedTooltips

        FillRelationshipListWithRelationshipObjects()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the box changes, so the new state is taken from e.NewValue rather
    ''' than from the control. CBool maps Unchecked (0) to False and Checked (1) to True. The list
    ''' is rebuilt only outside batch updates; InitializeControls and ConstraintTypeCheckAll do a
    ''' single rebuild themselves.
    ''' </summary>
    Private Sub RelationshipTypeListBox_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles RelationshipTypeListBox.ItemCheck
        Select Case e.Index
            Case AngleIndex
                m_ShowAngle = CBool(e.NewValue)
            Case AxialAlignIndex
                m_ShowAxial = CBool(e.NewValue)
            Case CamIndex
                m_ShowCam = CBool(e.NewValue)
            Case CenterPlaneIndex
                m_ShowCenterPlane = CBool(e.NewValue)
            Case ConnectIndex
                m_ShowConnect = CBool(e.NewValue)
            Case GearIndex
                m_ShowGear = CBool(e.NewValue)
            Case GroundIndex
                m_ShowGround = CBool(e.NewValue)
            Case MateIndex
                m_ShowMate = CBool(e.NewValue)
            Case PathIndex
                m_ShowPath = CBool(e.NewValue)
            Case PlanarAlignIndex
                m_ShowPlanarAlign = CBool(e.NewValue)
            Case RigidSetIndex
                m_ShowRigidSet = CBool(e.NewValue)
            Case TangentIndex
                m_ShowTangent = CBool(e.NewValue)
        End Select

        If True = m_ControlsInitialized Then
            FillRelationshipListWithRelationshipObjects()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the type handler, for the status flags; StatusCheckAll and
    ''' InitializeControls clear m_ControlsInitialized so their eight SetItemChecked calls do not
    ''' each trigger a rebuild.
    ''' </summary>
    Private Sub StatusTypeListBox_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles StatusCheckedListBox.ItemCheck
        Select Case e.Index
            Case SolvedIndex
                m_ShowSolved = CBool(e.NewValue)
            Case UnsolvedIndex
                m_ShowUnsolved = CBool(e.NewValue)
            Case SuppressedIndex
                m_ShowSuppressed = CBool(e.NewValue)
            Case UnsatisfiedIndex
                m_ShowUnsatisfied = CBool(e.NewValue)
            Case MissingGeometryIndex
                m_ShowMissingGeometry = CBool(e.NewValue)
            Case BetweenSetMembersIndex
                m_ShowBetweenSetMembers = CBool(e.NewValue)
            Case BetweenFixedIndex
                m_ShowBetweenFixed = CBool(e.NewValue)
            Case UnknownStatusIndex
                m_ShowUnknown = CBool(e.NewValue)
        End Select


        If True = m_ControlsInitialized Then
            FillRelationshipListWithRelationshipObjects()
        End If
    End Sub

    ''' <summary>
    ''' Checks every row so the context-menu commands act on all listed relationships.
    ''' </summary>
    Private Sub CheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAll.Click
        RelationshipListCheckAll(True)
    End Sub

    Private Sub UncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAll.Click
        RelationshipListCheckAll(False)
    End Sub

    ''' <summary>
    ''' Toggles Suppress on every checked relationship inside one delayed-compute batch. The Try
    ''' covers the whole loop, so the first failing relationship stops the rest. EndUpdate still
    ''' runs and rebuilds the list, which shows suppressed items in dark gray.
    ''' </summary>
    Private Sub SuppressUnsuppressMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SuppressUnsuppressMenuItem.Click
        If IsReadyToProcessRelationships Then
            BeginUpdate()
            Try
                For Each Item In RelationshipList.CheckedItems
                    If True = m_RelationshipObjects(Item.Index).Suppress Then
                        m_RelationshipObjects(Item.Index).Suppress = False
                    Else
                        m_RelationshipObjects(Item.Index).Suppress = True
                    End If
                Next
            Catch ex As Exception
                'Silently ignore exceptions.
            End Try
            EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every checked relationship. The list is not rebuilt until EndUpdate, so the item
    ''' indexes used to find each object stay valid for the whole loop even as objects are removed
    ''' from the document.
    ''' </summary>
    Private Sub DeleteMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteMenuItem.Click
        If IsReadyToProcessRelationships Then
            BeginUpdate()
            Try
                For Each Item In RelationshipList.CheckedItems
                    m_RelationshipObjects(Item.Index).Delete()
                Next
            Catch ex As Exception
                'Silently ignore exceptions.
            End Try
            EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Reverses the orientation of each checked relationship whose type supports it. Planar
    ''' relationships swap NormalsAligned, which also moves them between the Mate and Planar Align
    ''' labels, tangent relationships swap HalfSpacePositive, and center-plane relationships call
    ''' Flip. Other types are left untouched.
    ''' </summary>
    Private Sub FlipMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlipMenuItem.Click
        If IsReadyToProcessRelationships Then
            BeginUpdate()
            Try
                For Each Item In RelationshipList.CheckedItems
                    Select Case m_RelationshipObjects(Item.Index).Type
                        Case SolidEdgeFramework.ObjectType.igPlanarRelation3d
                            If m_RelationshipObjects(Item.Index).NormalsAligned = False Then
                                m_RelationshipObjects(Item.Index).NormalsAligned = True
                            Else
                                m_RelationshipObjects(Item.Index).NormalsAligned = False
                            End If
                        Case SolidEdgeFramework.ObjectType.igTangentRelation3d
                            If m_RelationshipObjects(Item.Index).HalfSpacePositive = False Then
                                m_RelationshipObjects(Item.Index).HalfSpacePositive = True
                            Else
                                m_RelationshipObjects(Item.Index).HalfSpacePositive = False
                            End If
                        Case SolidEdgeFramework.ObjectType.igCenterPlaneRelation3d
                            m_RelationshipObjects(Item.Index).Flip()
                    End Select
                Next
            Catch ex As Exception
                'Silently ignore exceptions.
            End Try
            EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the Solid Edge selection with the occurrences of the checked relationships. Display
    ''' updates are suspended around RemoveAll and the additions so the selection redraws once. They
    ''' are resumed and refreshed even when the loop stops on an exception.
    ''' </summary>
    Private Sub SelectComponentsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectComponentsMenuItem.Click
        If IsReadyToProcessRelationships Then
            If RelationshipList.CheckedItems.Count <> 0 Then
                Me.Cursor = Cursors.WaitCursor
                m_SelectSet.SuspendDisplay()
                m_SelectSet.RemoveAll()
                Try
                    For Each Item In RelationshipList.CheckedItems
                        SelectRelationshipComponents(m_RelationshipObjects(Item.Index))
                    Next
                Catch ex As Exception

                End Try
                m_SelectSet.ResumeDisplay()
                m_SelectSet.RefreshDisplay()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the check box of every row without touching filters or rebuilding. The checked rows,
    ''' not the selected ones, are what the context-menu commands act on.
    ''' </summary>
    Private Sub RelationshipListCheckAll(ByVal check As Boolean)
        For Each Item In RelationshipList.Items
            Item.Checked = check
        Next
    End Sub

    ''' <summary>
    ''' Checks or clears all twelve type boxes. The ItemCheck handler updates the type flags for
    ''' each box while m_ControlsInitialized is False, and a single rebuild follows once all are
    ''' set.
    ''' </summary>
    Private Sub ConstraintTypeCheckAll(ByVal check As Boolean)
        m_ControlsInitialized = False

        RelationshipTypeListBox.SetItemChecked(GroundIndex, check)
        RelationshipTypeListBox.SetItemChecked(MateIndex, check)
        RelationshipTypeListBox.SetItemChecked(PlanarAlignIndex, check)
        RelationshipTypeListBox.SetItemChecked(AxialAlignIndex, check)
        RelationshipTypeListBox.SetItemChecked(ConnectIndex, check)
        RelationshipTypeListBox.SetItemChecked(AngleIndex, check)
        RelationshipTypeListBox.SetItemChecked(TangentIndex, check)
        RelationshipTypeListBox.SetItemChecked(CamIndex, check)
        RelationshipTypeListBox.SetItemChecked(PathIndex, check)
        RelationshipTypeListBox.SetItemChecked(GearIndex, check)
        RelationshipTypeListBox.SetItemChecked(CenterPlaneIndex, check)
        RelationshipTypeListBox.SetItemChecked(RigidSetIndex, check)

        m_ControlsInitialized = True

        FillRelationshipListWithRelationshipObjects()
    End Sub

    ''' <summary>
    ''' Checks or clears all eight status boxes the same way, with one rebuild at the end.
    ''' </summary>
    Private Sub StatusCheckAll(ByVal check As Boolean)
        m_ControlsInitialized = False

        StatusCheckedListBox.SetItemChecked(SolvedIndex, check)
        StatusCheckedListBox.SetItemChecked(UnsolvedIndex, check)
        StatusCheckedListBox.SetItemChecked(SuppressedIndex, check)
        StatusCheckedListBox.SetItemChecked(UnsatisfiedIndex, check)
        StatusCheckedListBox.SetItemChecked(MissingGeometryIndex, check)
        StatusCheckedListBox.SetItemChecked(BetweenSetMembersIndex, check)
        StatusCheckedListBox.SetItemChecked(BetweenFixedIndex, check)
        StatusCheckedListBox.SetItemChecked(UnknownStatusIndex, check)

        m_ControlsInitialized = True

        FillRelationshipListWithRelationshipObjects()
    End Sub

    ''' <summary>
    ''' One context menu serves both checked list boxes. SourceControl names the box the menu was
    ''' opened on, and the matching check-all routine runs; any other source name does nothing.
    ''' </summary>
    Private Sub CheckAllMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAllMenuItem.Click
        Dim TargetMenuItem As System.Windows.Forms.ToolStripMenuItem = TryCast(sender, System.Windows.Forms.ToolStripMenuItem)
        Dim TargetContextMenu As System.Windows.Forms.ContextMenuStrip = TryCast(TargetMenuItem.Owner, System.Windows.Forms.ContextMenuStrip)

        If TargetContextMenu IsNot Nothing Then
            Dim TargetCheckedListBoxName As String = TargetContextMenu.SourceControl.Name

            Select Case TargetCheckedListBoxName
                Case "RelationshipTypeListBox"
                    ConstraintTypeCheckAll(True)
                Case "StatusCheckedListBox"
                    StatusCheckAll(True)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the check-all handler that clears the boxes instead.
    ''' </summary>
    Private Sub UncheckAllMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UncheckAllMenuItem.Click
        Dim TargetMenuItem As System.Windows.Forms.ToolStripMenuItem = TryCast(sender, System.Windows.Forms.ToolStripMenuItem)
        Dim TargetContextMenu As System.Windows.Forms.ContextMenuStrip = TryCast(TargetMenuItem.Owner, System.Windows.Forms.ContextMenuStrip)

        If TargetContextMenu IsNot Nothing Then
            Dim TargetCheckedListBoxName As String = TargetContextMenu.SourceControl.Name

            Select Case TargetCheckedListBoxName
                Case "RelationshipTypeListBox"
                    ConstraintTypeCheckAll(False)
                Case "StatusCheckedListBox"
                    StatusCheckAll(False)
            End Select
        End If
    End Sub


    Private Sub Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Finish.Click
        Close()
    End Sub

    ''' <summary>
    ''' Each Add routine checks the filter flag for its type. When the type is shown, it adds an
    ''' item labelled with the type and occurrence names, with the element path text as its tooltip.
    ''' Relationships of unchecked types are dropped here, after the status filter has already
    ''' passed them.
    ''' </summary>
    Private Sub AddPath(ByVal Relationship As Object)
        If m_ShowPath Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, "Path"), GenerateBinaryRelationshipTooltipString(Relationship))
        End If
    End Sub

    Private Sub AddGear(ByVal Relationship As Object)
        If m_ShowGear Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, "Gear"), GenerateBinaryRelationshipTooltipString(Relationship))
        End If
    End Sub

    Private Sub AddCamFollower(ByVal Relationship As Object)
        If m_ShowCam Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, "Cam"), GenerateBinaryRelationshipTooltipString(Relationship))
        End If
    End Sub

    ''' <summary>
    ''' Center-plane items get a fixed label and empty tooltip text, without reading any
    ''' occurrences.
    ''' </summary>
    Private Sub AddCenterPlane(ByVal Relationship As Object)
        If m_ShowCenterPlane Then
            AddRelationshipItem(Relationship, "Center-Plane", "")
        End If
    End Sub

    ''' <summary>
    ''' A rigid set can hold many occurrences, so its label is fixed and the member list goes into
    ''' the tooltip.
    ''' </summary>
    Private Sub AddRigidSet(ByVal Relationship As Object)
        If m_ShowRigidSet Then
            AddRelationshipItem(Relationship, "Rigid Set", GenerateRigidSetTooltipString(Relationship))
        End If
    End Sub

    Private Sub AddAngular(ByVal Relationship As Object)
        If m_ShowAngle Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, "Angle"), GenerateBinaryRelationshipTooltipString(Relationship))
        End If
    End Sub

    Private Sub AddTangent(ByVal Relationship As Object)
        If m_ShowTangent Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, "Tangent"), GenerateBinaryRelationshipTooltipString(Relationship))
        End If
    End Sub

    Private Sub AddConnect(ByVal Relationship As Object)

        If m_ShowConnect Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, "Connect"), GenerateBinaryRelationshipTooltipString(Relationship))
        End If
    End Sub

    Private Sub AddAxial(ByVal Relationship As Object)

        If m_ShowAxial Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, "Axial"), GenerateBinaryRelationshipTooltipString(Relationship))
        End If
    End Sub

    ''' <summary>
    ''' Planar relationships serve two entries of the type filter. NormalsAligned False is labelled
    ''' Mate and filtered by m_ShowMate, and True is labelled Planar Align and filtered by
    ''' m_ShowPlanarAlign. A relationship flipped by FlipMenuItem_Click therefore changes label on
    ''' the next rebuild.
    ''' </summary>
    Private Sub AddPlanar(ByVal Relationship As Object)
        Dim ShowRelationship As Boolean = False
        Dim RelationshipType As String

        If Relationship.NormalsAligned = False Then
            'Coincident Planar Relationship (Mate)
            ShowRelationship = m_ShowMate
            RelationshipType = "Mate"
        Else
            'Parallel Planar Relationship (Planar Align)
            ShowRelationship = m_ShowPlanarAlign
            RelationshipType = "Planar Align"
        End If

        If ShowRelationship Then
            AddRelationshipItem(Relationship, GenerateBinaryRelationshipString(Relationship, RelationshipType), GenerateBinaryRelationshipTooltipString(Relationship))
        End If

    End Sub

    ''' <summary>
    ''' A ground holds a single occurrence. Its name goes into the label and is also passed as the
    ''' tooltip text instead of a path.
    ''' </summary>
    Private Sub AddGround(ByVal Relationship As Object)

        If m_ShowGround Then
            Dim Text As String
            Text = "Ground ( " + Relationship.Occurrence.Name + " )"

            AddRelationshipItem(Relationship, Text, Relationship.Occurrence.Name)
        End If
    End Sub

    ''' <summary>
    ''' The only place items are added, keeping m_RelationshipObjects and the ListView aligned by
    ''' appending to both. Suppressed relationships are drawn dark gray and the rest black. When
    ''' detailed tooltips are off, the passed text is replaced by a fixed hint. A Nothing
    ''' relationship adds nothing to either collection.
    ''' </summary>
    Private Sub AddRelationshipItem(ByVal Relationship As Object, ByVal RelationText As String, ByVal TooltipText As String)
        If Relationship IsNot Nothing Then
            Dim NewItem As ListViewItem
            Dim color As System.Drawing.Color = System.Drawing.Color.Black

            m_RelationshipObjects.Add(Relationship)
            If Relationship.Suppress = True Then
                color = Drawing.Color.DarkGray
            End If

            NewItem = RelationshipList.Items.Add(RelationText)
            NewItem.ForeColor = color

            If m_ShowDetailedTooltips Then
                NewItem.ToolTipText = TooltipText
            Else
                NewItem.ToolTipText = "Right-click to display a context menu containing relationship maintenance commands."
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the relationship's object type to the matching Add routine; a type not listed
    ''' here is never shown.
    ''' </summary>
    Private Sub AddRelationship(ByVal Relationship As Object)
        Select Case Relationship.Type
            Case SolidEdgeFramework.ObjectType.igPlanarRelation3d
                AddPlanar(Relationship)
            Case SolidEdgeFramework.ObjectType.igGroundRelation3d
                AddGround(Relationship)
            Case SolidEdgeFramework.ObjectType.igAxialRelation3d
                AddAxial(Relationship)
            Case SolidEdgeFramework.ObjectType.igConnectRelation3d
                AddConnect(Relationship)
            Case SolidEdgeFramework.ObjectType.igTangentRelation3d
                AddTangent(Relationship)
            Case SolidEdgeFramework.ObjectType.igAngularRelation3d
                AddAngular(Relationship)
            Case SolidEdgeFramework.ObjectType.igRigidSetRelation3d
                AddRigidSet(Relationship)
            Case SolidEdgeFramework.ObjectType.igCenterPlaneRelation3d
                AddCenterPlane(Relationship)
            Case SolidEdgeFramework.ObjectType.igCamFollowerRelation3d
                AddCamFollower(Relationship)
            Case SolidEdgeFramework.ObjectType.igGearRelation3d
                AddGear(Relationship)
            Case SolidEdgeFramework.ObjectType.igPathRelation3d
                AddPath(Relationship)
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch. Both collections are cleared first, so when the session is
    ''' not ready or either filter group has nothing checked, the list ends empty and the label
    ''' reports no matches. Otherwise the highlight is cleared, because highlighted rows are about
    ''' to disappear. Each relationship then passes the status filter here and the type filter in
    ''' its Add routine.
    ''' </summary>
    Private Sub FillRelationshipListWithRelationshipObjects()
        RelationshipList.Items.Clear()
        m_RelationshipObjects.Clear()

        'Give the list a bit of a face lift to interact with the user to show that a 
        'collection of relations is being searched for.
        Me.Cursor = Cursors.WaitCursor

        'Lazy load the application and document data so we have that ready to go.
        SetMemberData()

        'Let's get to it.  
        If (True = IsReadyToProcessRelationships()) AndAlso (True = AtLeastOneConstraintTypeSelected()) AndAlso (True = AtLeastOneConstraintStatusSelected()) Then
            'Remove all currently highlighted objects.
            m_HighlightSet.RemoveAll()
            m_HighlightSet.Draw()

            ' Skipped during batch check-box updates; those routines call this again after setting
            ' the flag back to True.
            If m_ControlsInitialized Then
                'Iterate through the Relations3d collection of the active assembly document
                'and add each relationship whose status is selected.
                RelationshipList.BeginUpdate()
                ' ListView painting and Solid Edge compute are both held off while the collection
                ' is read, and released after the loop.
                m_SolidEdgeApplication.DelayCompute = True

                For Each Relationship As Object In m_Relations3d
                    ' Select Case takes the first matching case, so each relationship is added at
                    ' most once, and a status not listed here is never shown.
                    Select Case Relationship.DetailedStatus
                        Case SolidEdgeConstants.Relation3dStatusConstants.igRelation3dStatusSolved
                            If True = m_ShowSolved Then
                                AddRelationship(Relationship)
                            End If
                        Case SolidEdgeConstants.Relation3dStatusConstants.igRelation3dStatusUnsolved
                            If True = m_ShowUnsolved Then
                                AddRelationship(Relationship)
                            End If
                        Case SolidEdgeConstants.Relation3dDetailedStatusConstants.igRelation3dDetailedStatusSuppressed
                            If True = m_ShowSuppressed Then
                                AddRelationship(Relationship)
                            End If
                        Case SolidEdgeConstants.Relation3dDetailedStatusConstants.igRelation3dDetailedStatusUnsatisfied
                            If True = m_ShowUnsatisfied Then
                                AddRelationship(Relationship)
                            End If
                        Case SolidEdgeConstants.Relation3dDetailedStatusConstants.igRelation3dDetailedStatusMissingGeometry
                            If True = m_ShowMissingGeometry Then
                                AddRelationship(Relationship)
                            End If
                        Case SolidEdgeConstants.Relation3dDetailedStatusConstants.igRelation3dDetailedStatusBetweenSetMembers
                            If True = m_ShowBetweenSetMembers Then
                                AddRelationship(Relationship)
                            End If
                        Case SolidEdgeConstants.Relation3dDetailedStatusConstants.igRelation3dDetailedStatusBetweenFixed
                            If True = m_ShowBetweenFixed Then
                                AddRelationship(Relationship)
                            End If
                        Case SolidEdgeConstants.Relation3dDetailedStatusConstants.igRelation3dDetailedStatusUnknown
                            If True = m_ShowUnknown Then
                                AddRelationship(Relationship)
                            End If
                    End Select


                Next

                m_SolidEdgeApplication.DelayCompute = False
            End If
        End If

        RelationshipList.EndUpdate()

        ' The count comes from m_RelationshipObjects, which equals the number of rows because both
        ' grow together.
        If m_RelationshipObjects.Count = 0 Then
            FoundRelationshipCountLabel.Text = "There are no relationships with the selected status."
        Else
            FoundRelationshipCountLabel.Text = "Relationships with the selected status: " + m_RelationshipObjects.Count.ToString
        End If

        ' Centres the label horizontally with integer division: a client width of 400 and a label
        ' width of 120 give Left = 200 - 60 = 140.
        FoundRelationshipCountLabel.Left = (Me.ClientSize.Width \ 2) - (FoundRelationshipCountLabel.Width \ 2)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one object to the Solid Edge selection and ignores an add that fails, so the other
    ''' occurrences of the same command are still selected.
    ''' </summary>
    Private Sub AddToSelectSet(ByVal ObjectToAdd As Object)
        'Prior to any processing, ensure that there is indeed a SelectSet object
        'to work with otherwise processing would be futile.
        If ObjectToAdd IsNot Nothing AndAlso m_SelectSet IsNot Nothing Then
            Try
                'Add items to the SelectSet.
                m_SelectSet.Add(ObjectToAdd)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Selects the one or two occurrences joined by a two-occurrence relationship. An occurrence
    ''' that cannot be read is skipped while the other is still added.
    ''' </summary>
    Private Sub SelectBinaryComponents(ByVal Relationship As Object)

        'Prior to any processing, ensure that there is indeed a Relationship and SelectSet object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso IsReadyToProcessRelationships() AndAlso m_SelectSet IsNot Nothing Then
            Dim Suppression As Boolean = False
            Dim Occurrence1 As SolidEdgeAssembly.Occurrence = Nothing
            Dim Occurrence2 As SolidEdgeAssembly.Occurrence = Nothing

            'Retrieve the first occurrence associated to the selected Relationship.
            Try
                Occurrence1 = CType(Relationship.Occurrence1, SolidEdgeAssembly.Occurrence)
            Catch ex As Exception
                Occurrence1 = Nothing
            End Try

            'Retrieve the second occurrence associated to the selected Relationship.
            Try
                Occurrence2 = CType(Relationship.Occurrence2, SolidEdgeAssembly.Occurrence)
            Catch ex As Exception
                Occurrence2 = Nothing
            End Try

            'Add the components associated to the selected constraint to the currently active SelectSet.      
            If Occurrence1 IsNot Nothing Then
                AddToSelectSet(Occurrence1)
            End If

            If Occurrence2 IsNot Nothing Then
                AddToSelectSet(Occurrence2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selects every non-null occurrence of a rigid set; an object that does not cast to a rigid
    ''' set selects nothing.
    ''' </summary>
    Private Sub SelectRigidSetComponents(ByVal Relationship As Object)

        'Prior to any processing, ensure that there is indeed a Relationship and SelectSet object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso IsReadyToProcessRelationships() AndAlso m_SelectSet IsNot Nothing Then
            Dim RigidSet As SolidEdgeAssembly.RigidSetRelation3d = Nothing

            Try
                RigidSet = CType(Relationship, SolidEdgeAssembly.RigidSetRelation3d)
            Catch ex As Exception
                RigidSet = Nothing
            End Try

            If RigidSet IsNot Nothing Then
                For Each Obj In RigidSet.Occurrences
                    If Obj IsNot Nothing Then
                        AddToSelectSet(Obj)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects the single occurrence a ground relationship holds.
    ''' </summary>
    Private Sub SelectGroundComponent(ByVal Relationship As Object)

        'Prior to any processing, ensure that there is indeed a Relationship and SelectSet object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso IsReadyToProcessRelationships() AndAlso m_SelectSet IsNot Nothing Then
            If Relationship.Occurrence IsNot Nothing Then
                AddToSelectSet(Relationship.Occurrence)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses how to collect occurrences for selection by type. Center-plane, cam, gear and path
    ''' relationships have empty cases, so checking them adds nothing to the selection.
    ''' </summary>
    Private Sub SelectRelationshipComponents(ByVal Relationship As Object)

        'Prior to any processing, ensure that there is indeed a Relationship to work with
        'otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso m_SelectSet IsNot Nothing Then
            Select Case Relationship.Type
                Case SolidEdgeFramework.ObjectType.igPlanarRelation3d
                    SelectBinaryComponents(Relationship)
                Case SolidEdgeFramework.ObjectType.igAxialRelation3d
                    SelectBinaryComponents(Relationship)
                Case SolidEdgeFramework.ObjectType.igConnectRelation3d
                    SelectBinaryComponents(Relationship)
                Case SolidEdgeFramework.ObjectType.igTangentRelation3d
                    SelectBinaryComponents(Relationship)
                Case SolidEdgeFramework.ObjectType.igAngularRelation3d
                    SelectBinaryComponents(Relationship)
                Case SolidEdgeFramework.ObjectType.igGroundRelation3d
                    SelectGroundComponent(Relationship)
                Case SolidEdgeFramework.ObjectType.igRigidSetRelation3d
                    SelectRigidSetComponents(Relationship)
                Case SolidEdgeFramework.ObjectType.igCenterPlaneRelation3d
                Case SolidEdgeFramework.ObjectType.igCamFollowerRelation3d
                Case SolidEdgeFramework.ObjectType.igGearRelation3d
                Case SolidEdgeFramework.ObjectType.igPathRelation3d
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Adds one object to the highlight set and ignores objects it refuses, so the rest still
    ''' highlight; callers draw the set afterwards.
    ''' </summary>
    Private Sub HighlightObject(ByVal ObjectToHighlight As Object)
        If ObjectToHighlight IsNot Nothing AndAlso m_HighlightSet IsNot Nothing Then
            Try
                m_HighlightSet.AddItem(ObjectToHighlight)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Highlights the geometry elements returned by GetElement1 and GetElement2 rather than whole
    ''' occurrences; an element that cannot be read is skipped.
    ''' </summary>
    Private Sub HighlightBinary(ByVal Relationship As Object)
        'Prior to any processing, ensure that there is indeed a Relationship object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso m_HighlightSet IsNot Nothing Then
            Dim Element1 As Object = Nothing
            Dim Element2 As Object = Nothing
            Dim TopologyReferenceFlag As Boolean = False

            'Get the first item on the related constraint for exacting conformity.  
            Try
                Element1 = Relationship.GetElement1(TopologyReferenceFlag)
            Catch ex As Exception
                Element1 = Nothing
            End Try

            'Get the second item on the related constraint for exacting conformity.    
            Try
                Element2 = Relationship.GetElement2(TopologyReferenceFlag)
            Catch ex As Exception
                Element2 = Nothing
            End Try

            'Add the components associated to the selected constraint to the currently active HighlightSet.      
            If Element1 IsNot Nothing Then
                HighlightObject(Element1)
            End If

            If Element2 IsNot Nothing Then
                HighlightObject(Element2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Highlights every non-null member occurrence of a rigid set.
    ''' </summary>
    Private Sub HighlightRigidSet(ByVal Relationship As Object)
        'Prior to any processing, ensure that there is indeed a Relationship object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso m_HighlightSet IsNot Nothing Then
            Dim RigidSet As SolidEdgeAssembly.RigidSetRelation3d = Nothing

            Try
                RigidSet = CType(Relationship, SolidEdgeAssembly.RigidSetRelation3d)
            Catch ex As Exception
                RigidSet = Nothing
            End Try

            If RigidSet IsNot Nothing Then
                For Each Obj In RigidSet.Occurrences
                    If Obj IsNot Nothing Then
                        HighlightObject(Obj)
                    End If
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Cam relationships are highlighted by their two occurrences, read after casting to the
    ''' cam-follower type; an occurrence that cannot be read is skipped.
    ''' </summary>
    Private Sub HighlightCam(ByVal Relationship As Object)
        'Prior to any processing, ensure that there is indeed a Relationship object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso m_HighlightSet IsNot Nothing Then
            Dim CamRelationship As SolidEdgeAssembly.CamFollowerRelation3d = Nothing

            Try
                CamRelationship = CType(Relationship, SolidEdgeAssembly.CamFollowerRelation3d)
            Catch ex As Exception
                CamRelationship = Nothing
            End Try

            If CamRelationship IsNot Nothing Then
                Dim Occ1 As Object = Nothing
                Dim Occ2 As Object = Nothing
                Try
                    Occ1 = CamRelationship.Occurrence1
                Catch ex As Exception
                    Occ1 = Nothing
                End Try

                Try
                    Occ2 = CamRelationship.Occurrence2
                Catch ex As Exception
                    Occ2 = Nothing
                End Try

                If Occ1 IsNot Nothing Then
                    HighlightObject(Occ1)
                End If

                If Occ2 IsNot Nothing Then
                    HighlightObject(Occ2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the cam routine, for path relationships.
    ''' </summary>
    Private Sub HighlightPath(ByVal Relationship As Object)
        'Prior to any processing, ensure that there is indeed a Relationship object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso m_HighlightSet IsNot Nothing Then
            Dim PathRelationship As SolidEdgeAssembly.PathRelation3d = Nothing

            Try
                PathRelationship = CType(Relationship, SolidEdgeAssembly.PathRelation3d)
            Catch ex As Exception
                PathRelationship = Nothing
            End Try

            If PathRelationship IsNot Nothing Then
                Dim Occ1 As Object = Nothing
                Dim Occ2 As Object = Nothing

                Try
                    Occ1 = PathRelationship.Occurrence1
                Catch ex As Exception
                    Occ1 = Nothing
                End Try

                Try
                    Occ2 = PathRelationship.Occurrence2
                Catch ex As Exception
                    Occ2 = Nothing
                End Try

                If Occ1 IsNot Nothing Then
                    HighlightObject(Occ1)
                End If

                If Occ2 IsNot Nothing Then
                    HighlightObject(Occ2)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Highlights the grounded occurrence when the relationship has one.
    ''' </summary>
    Private Sub HighlightGround(ByVal Relationship As Object)
        If Relationship IsNot Nothing AndAlso m_HighlightSet IsNot Nothing AndAlso Relationship.Occurrence IsNot Nothing Then
            HighlightObject(Relationship.Occurrence)
        End If
    End Sub

    ''' <summary>
    ''' Chooses what to highlight by type. Planar, axial, connect, tangent, angle and gear
    ''' relationships highlight their element geometry, while ground, rigid set, cam and path
    ''' highlight whole occurrences. Center-plane highlights nothing. Gear is highlighted here even
    ''' though selection has no routine for it.
    ''' </summary>
    Private Sub HighlightRelationshipData(ByVal Relationship As Object)
        'Prior to any processing, ensure that there is indeed a Relationship and HighlightSet object
        'to work with otherwise processing would be futile.
        If Relationship IsNot Nothing AndAlso m_HighlightSet IsNot Nothing Then

            Select Case Relationship.Type
                Case SolidEdgeFramework.ObjectType.igPlanarRelation3d
                    HighlightBinary(Relationship)
                Case SolidEdgeFramework.ObjectType.igAxialRelation3d
                    HighlightBinary(Relationship)
                Case SolidEdgeFramework.ObjectType.igConnectRelation3d
                    HighlightBinary(Relationship)
                Case SolidEdgeFramework.ObjectType.igTangentRelation3d
                    HighlightBinary(Relationship)
                Case SolidEdgeFramework.ObjectType.igAngularRelation3d
                    HighlightBinary(Relationship)
                Case SolidEdgeFramework.ObjectType.igGearRelation3d
                    HighlightBinary(Relationship)
                Case SolidEdgeFramework.ObjectType.igGroundRelation3d
                    HighlightGround(Relationship)
                Case SolidEdgeFramework.ObjectType.igRigidSetRelation3d
                    HighlightRigidSet(Relationship)
                Case SolidEdgeFramework.ObjectType.igCamFollowerRelation3d
                    HighlightCam(Relationship)
                Case SolidEdgeFramework.ObjectType.igPathRelation3d
                    HighlightPath(Relationship)
                Case SolidEdgeFramework.ObjectType.igCenterPlaneRelation3d
            End Select
        End If
    End Sub

End Class
