Option Strict Off
Option Explicit On

Module LibraryRoutines

    ''' <summary>
    ''' Puts the loaded data on the form: intTabArray gets, per part type in TypeID order, the PartID of its first
    ''' part; the tabs start at the first type (intFirstTab) and ShowTabs draws them with that type's classes.
    ''' </summary>
    Sub AddData()
        Dim nType As Short
        Dim el As Short

        On Error Resume Next

        intFirstTab = 1
        ReDim intTabArray(intTotalTabs - 1)

        For nType = 1 To intTotalTabs
            For el = 0 To intParts
                If SEData(el).TypeID = nType Then
                    intTabArray(nType - 1) = SEData(el).PartID
                    Exit For
                End If
            Next el
        Next nType

        ShowTabs(intFirstTab)

    End Sub

End Module
