Option Strict Off
Option Explicit On

Module LoadRoutines

    ''' <summary>
    ''' Lists the part classes of the current tab's type (TypeID = intCurrentTab) in data file order, as
    ''' cboClasses_SelectedIndexChanged reads them, and empties the grid until a class is picked. Returns 1 on error.
    ''' </summary>
    Function LoadClassList() As Short
        Dim el As Short

        On Error GoTo ErrorHandler
        LoadClassList = ER_NOERROR

        frmSELibrary.cboClasses.Items.Clear()
        frmSELibrary.cboClasses.Text = ""
        frmSELibrary.grdData.Columns.Clear()

        For el = 0 To intParts
            If SEData(el).TypeID = intCurrentTab Then
                frmSELibrary.cboClasses.Items.Add(SEData(el).PartClass)
            End If
        Next el

        Exit Function

ErrorHandler:
        LoadClassList = ER_FATALERROR

    End Function

    ''' <summary>
    ''' Fills the grid with the sizes of one part: a column per HEADING= field, a row per DATA= line (Sizes key
    ''' "row_column").
    ''' </summary>
    Sub LoadGrid(ByVal intPartID As Short)
        Dim nLine As Short
        Dim nVar As Short

        On Error Resume Next

        With frmSELibrary.grdData
            .Columns.Clear()
            .AllowUserToAddRows = False
            .ReadOnly = True
            For nVar = 1 To SEData(intPartID).VariableCount
                .Columns.Add(SEData(intPartID).Variables(nVar - 1), SEData(intPartID).Variables(nVar - 1))
            Next nVar
            For nLine = 1 To SEData(intPartID).SizeCount
                .Rows.Add()
                For nVar = 1 To SEData(intPartID).VariableCount
                    .Rows(nLine - 1).Cells(nVar - 1).Value = SEData(intPartID).Sizes(nLine & "_" & nVar)
                Next nVar
            Next nLine
        End With

    End Sub

End Module
