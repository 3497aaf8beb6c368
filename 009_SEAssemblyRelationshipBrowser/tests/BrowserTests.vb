Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Xunit

Public Class BrowserTests
    Private Const Assembly As String = "<document type=""igAssemblyDocument"">
  <occurrence name=""A.par:1"" file=""A.par""/><occurrence name=""B.par:1"" file=""B.par""/><occurrence name=""Sub.asm:1"" file=""Sub.asm""/>
  <relation type=""igGroundRelation3d"" status=""Solved"" occurrence=""A.par:1""/>
  <relation type=""igPlanarRelation3d"" status=""Solved"" occurrence1=""A.par:1"" occurrence2=""B.par:1"" normalsaligned=""false""/>
  <relation type=""igTangentRelation3d"" status=""Unsolved"" occurrence1=""A.par:1"" occurrence2=""B.par:1"" halfspacepositive=""false""/>
  <relation type=""igCenterPlaneRelation3d"" status=""Solved"" occurrence1=""A.par:1"" occurrence2=""B.par:1""/>
  <relation type=""igAxialRelation3d"" status=""Solved"" occurrence1=""B.par:1"" occurrence2=""Sub.asm:1"" element2=""Sub.asm:1/C.par:1"" suppressed=""true""/>
  <relation type=""igRigidSetRelation3d"" status=""BetweenSetMembers""><member occurrence=""A.par:1""/><member occurrence=""B.par:1""/></relation>
</document>"
    Private Const Ground As Integer = 0, Mate As Integer = 1, Tangent As Integer = 2, CenterPlane As Integer = 3, Axial As Integer = 4, RigidSet As Integer = 5

    Private form As Global.SEAssemblyRelationshipBrowser.SEAssemblyRelationshipBrowser
    Private doc As StandIn.AssemblyDocument

    ''' <summary>The browser started against a stand-in CAD that has a copy of the test assembly open.</summary>
    Public Sub New()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllText(Path.Combine(dir, "Top.asm"), Assembly)
        File.WriteAllText(Path.Combine(dir, "Sub.asm"), "<document><occurrence name=""C.par:1"" file=""C.par""/></document>")
        StandIn.Application.Running = Nothing
        Environment.SetEnvironmentVariable("STANDIN_OPEN_DOCUMENTS", Path.Combine(dir, "Top.asm"))
        Environment.SetEnvironmentVariable("STANDIN_SELECT", Nothing)
        form = New Global.SEAssemblyRelationshipBrowser.SEAssemblyRelationshipBrowser()
        form.Show()
        doc = StandIn.Application.Running.ActiveDocument
    End Sub

    Private Function Rows() As String()
        Return form.RelationshipList.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Checks or unchecks all items of a check list through its context menu, opened as a right-click opens it.</summary>
    Private Sub MenuCheckAll(list As CheckedListBox, check As Boolean)
        Const WM_CONTEXTMENU As Integer = &H7B
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {Message.Create(list.Handle, WM_CONTEXTMENU, list.Handle, IntPtr.Zero)})
        If check Then form.CheckAllMenuItem.PerformClick() Else form.UncheckAllMenuItem.PerformClick()
        form.CheckedItemContextMenu.Close()
    End Sub

    ''' <summary>All statuses shown, then the given rows checked.</summary>
    Private Sub CheckRows(ParamArray rowIndices As Integer())
        MenuCheckAll(form.StatusCheckedListBox, True)
        For Each i As Integer In rowIndices
            form.RelationshipList.Items(i).Checked = True
        Next
    End Sub

    Private Function Relation(i As Integer) As XElement
        Return XElement.Load(doc.FullName).Elements("relation")(i)
    End Function

    <Fact>
    Public Sub ListShowsTheCheckedStatusesAndRefreshRebuildsIt()
        Assert.Empty(Rows())
        Assert.Equal("There are no relationships with the selected status.", form.FoundRelationshipCountLabel.Text)
        MenuCheckAll(form.StatusCheckedListBox, True)
        Assert.Equal({"Ground ( A.par:1 )", "Mate ( A.par:1, B.par:1 )", "Tangent ( A.par:1, B.par:1 )", "Center-Plane", "Axial ( B.par:1, Sub.asm:1 )", "Rigid Set"}, Rows())
        Assert.Equal("Relationships with the selected status: 6", form.FoundRelationshipCountLabel.Text)
        Assert.Equal(Color.DarkGray, form.RelationshipList.Items(Axial).ForeColor)
        Assert.Equal(Color.Black, form.RelationshipList.Items(Mate).ForeColor)
        doc.Root.Elements("relation").First().Remove()
        form.RefreshButton.PerformClick()
        Assert.Equal(5, Rows().Length)
    End Sub

    <Fact>
    Public Sub TheFiltersShowARowOnlyWhenItsTypeAndItsStatusAreBothChecked()
        form.StatusCheckedListBox.SetItemChecked(0, True) ' Solved
        Assert.Equal({"Ground ( A.par:1 )", "Mate ( A.par:1, B.par:1 )", "Center-Plane"}, Rows())
        form.RelationshipTypeListBox.SetItemChecked(1, False) ' Mate
        Assert.Equal({"Ground ( A.par:1 )", "Center-Plane"}, Rows())
        form.StatusCheckedListBox.SetItemChecked(2, True) ' Suppressed
        Assert.Equal({"Ground ( A.par:1 )", "Center-Plane", "Axial ( B.par:1, Sub.asm:1 )"}, Rows())
        form.StatusCheckedListBox.SetItemChecked(0, False)
        form.RelationshipTypeListBox.SetItemChecked(3, False) ' Axial Align
        Assert.Empty(Rows())
    End Sub

    <Fact>
    Public Sub CheckAllMenusCheckAndUncheckTypesAndStatuses()
        MenuCheckAll(form.StatusCheckedListBox, True)
        Assert.Equal(8, form.StatusCheckedListBox.CheckedItems.Count)
        MenuCheckAll(form.RelationshipTypeListBox, False)
        Assert.Equal(0, form.RelationshipTypeListBox.CheckedItems.Count)
        Assert.Empty(Rows())
    End Sub

    <Fact>
    Public Sub SelectingARowHighlightsItsElementsOrOccurrences()
        MenuCheckAll(form.StatusCheckedListBox, True)
        form.RelationshipList.Items(Axial).Selected = True
        Dim paths = CType(doc.HighlightSets.Item(1), StandIn.HighlightSet).Drawn.Select(
            Function(r)
                Dim top As Object = Nothing, n As Integer, m As Integer, rest As Array = Nothing
                CType(r, SolidEdgeFramework.Reference).GetOccurrencesInPath(top, n, m, rest)
                Return top.Name & String.Concat(rest.Cast(Of Object)().Select(Function(o) "/" & o.Name))
            End Function)
        Assert.Equal({"B.par:1", "Sub.asm:1/C.par:1"}, paths)
        form.RelationshipList.Items(Axial).Selected = False
        form.RelationshipList.Items(RigidSet).Selected = True
        Assert.Equal({"A.par:1", "B.par:1"}, CType(doc.HighlightSets.Item(1), StandIn.HighlightSet).Drawn.Select(Function(o) CStr(o.Name)))
    End Sub

    <Fact>
    Public Sub DetailedTooltipsShowTheOccurrencePathsAndTheRigidSetMembers()
        MenuCheckAll(form.StatusCheckedListBox, True)
        form.TooltipCheckBox.Checked = True
        Assert.Equal("B.par:1" & Environment.NewLine & "Sub.asm:1/C.par:1", form.RelationshipList.Items(Axial).ToolTipText)
        Assert.Equal("A.par:1" & Environment.NewLine & "B.par:1", form.RelationshipList.Items(RigidSet).ToolTipText)
    End Sub

    <Fact>
    Public Sub SelectAndDeselectAllCheckTheRows()
        MenuCheckAll(form.StatusCheckedListBox, True)
        form.CheckAll.PerformClick()
        Assert.Equal(6, form.RelationshipList.CheckedItems.Count)
        form.UncheckAll.PerformClick()
        Assert.Equal(0, form.RelationshipList.CheckedItems.Count)
    End Sub

    <Fact>
    Public Sub SelectComponentsPutsTheOccurrencesOfTheCheckedRowsInTheSelectSet()
        CheckRows(Ground, Mate)
        form.SelectComponentsMenuItem.PerformClick()
        Assert.Equal({"A.par:1", "B.par:1"}, doc.SelectSet.Cast(Of Object)().Select(Function(o) CStr(o.Name)))
    End Sub

    <Fact>
    Public Sub SuppressTogglesAndTheDocumentKeepsIt()
        CheckRows(Mate, Axial)
        form.SuppressUnsuppressMenuItem.PerformClick()
        doc.Save()
        Assert.Equal("true", CStr(Relation(Mate).Attribute("suppressed")))
        Assert.Null(Relation(Axial).Attribute("suppressed"))
        Assert.Equal(Color.DarkGray, form.RelationshipList.Items(Mate).ForeColor)
        Assert.Equal(Color.Black, form.RelationshipList.Items(Axial).ForeColor)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCheckedRelations()
        CheckRows(Tangent)
        form.DeleteMenuItem.PerformClick()
        doc.Save()
        Assert.Equal(5, XElement.Load(doc.FullName).Elements("relation").Count())
        Assert.DoesNotContain("Tangent ( A.par:1, B.par:1 )", Rows())
    End Sub

    <Fact>
    Public Sub FlipTurnsPlanarNormalsTangentHalfSpaceAndCenterPlanesAndLeavesOthers()
        CheckRows(Ground, Mate, Tangent, CenterPlane)
        form.FlipMenuItem.PerformClick()
        doc.Save()
        Assert.Equal("Planar Align ( A.par:1, B.par:1 )", Rows()(Mate))
        Assert.Equal("true", CStr(Relation(Tangent).Attribute("halfspacepositive")))
        Assert.Equal("true", CStr(Relation(CenterPlane).Attribute("flipped")))
        Assert.Equal(XElement.Parse(Assembly).Elements("relation")(Ground).ToString(), Relation(Ground).ToString())
    End Sub

    <Fact>
    Public Sub ForceRecomputeLeavesTheFirstRelationAsItWas()
        MenuCheckAll(form.StatusCheckedListBox, True)
        form.ForceRecomputeButton.PerformClick()
        Assert.Null(doc.Root.Elements("relation").First().Attribute("suppressed"))
        Assert.False(StandIn.Application.Running.DelayCompute)
        Assert.Equal(6, Rows().Length)
    End Sub

    <Fact>
    Public Sub CloseClosesTheForm()
        form.Finish.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
