Option Explicit On
Option Strict Off

Imports System.Runtime.InteropServices.Marshal

Module ShowRoutines

    Public Function ShowTabs(ByRef intStart As Short) As Short

        ' Errors are skipped; one while the tabs are built makes the result ER_FATALERROR.
        On Error Resume Next

        Dim intNumTabs As Short
        Dim intTab As Short
        Dim intError As Short

        'Create a tabpage array
        Dim tabMyTabs(1) As TabPage

        'Clear the error variable
        intError = ER_NOERROR

        'Determine the number of tabs
        intNumTabs = frmSELibrary.tabData.TabPages.Count

        'Destory any tabs is one exists
        If intNumTabs > 1 Then
            ' Leaves only the first page; the loop below adds the others again.
            For intTab = 1 To intNumTabs - 1
                ' Disposing a page removes it from the collection, so index 1 is always the next
                ' page; the first page is kept and reused.
                frmSELibrary.tabData.Controls(1).Dispose()
                System.Windows.Forms.Application.DoEvents()
            Next
        End If

        'Set first tab on tab array
        If intStart < 1 Then intStart = 1

        'Draw the tabs to the interface
        intTab = 1

        'Rename the first tab
        tabMyTabs(0) = frmSELibrary.tabData.TabPages(0)
        ' intTabArray holds 1-based positions in SEData, hence the minus one.
        tabMyTabs(0).Text = SEData(intTabArray(intStart - 1) - 1).Type

        'Use a tab array to add pages to the tab control
        ReDim tabMyTabs(intTotalTabs)

        ' Slots below intStart stay empty; only pages from intStart onward are created.
        For intTab = intStart To intTotalTabs - 1
            tabMyTabs(intTab) = New TabPage
            frmSELibrary.tabData.Controls.Add(tabMyTabs(intTab))
            tabMyTabs(intTab).Text = SEData(intTabArray(intTab) - 1).Type
        Next intTab
        If Err.Number <> 0 Then intError = ER_FATALERROR

        'Do events to refresh the tab control
        System.Windows.Forms.Application.DoEvents()

        'Set the selected page to the First tab
        frmSELibrary.tabData.SelectedIndex = 0

        'Show the tab
        ShowTabControls()

        'Do events to refresh the tab control
        System.Windows.Forms.Application.DoEvents()

        'Return the return value
        Return intError

    End Function
    Public Sub ShowHelp()

        On Error Resume Next

        'Set help window titles
        frmHelp.Text = "Help Solid Edge Library Manager"

    End Sub
    Public Function ShowAbout() As Short

        On Error Resume Next

        'Set about window text
        frmAbout.Text = "About Solid Edge Library Manager"

        frmAbout.labAbout1.Text = "Solid Edge Library Manager version 3.00 for Solid Edge ST3. Copyright (c) 2010 Example Works All rights reserved."
        frmAbout.labAbout2.Text = "Warning: This computer program, including software, file formats, and audio-visual " & _
        "displays; may be used pursuant to applicable software license agreement; contains" & _
        " confidential and proprietary information which is protected by copyright and " & _
        "trade secret law and may not be provided or otherwise made available without proper " & _
        "authorization."

    End Function
    Public Sub ShowTabControls()

        On Error Resume Next

        'Set Current Tab
        intCurrentTab = intFirstTab + frmSELibrary.tabData.SelectedIndex

        'Get the class filenames
        If LoadClassList() = ER_FATALERROR Then
            ' A result of 1 leaves the message label unchanged.
            Exit Sub
        End If

        'Reset the message label
        frmSELibrary.lblMessage.Text = ""

    End Sub

    Public Function ShowGraphic(ByRef intPartID As Short) As Short

        On Error Resume Next

        Dim strFileName As String = ""
        Dim intError As Short

        'Clear the error variable
        intError = ER_NOERROR

        'Set the filename to open
        If frmSELibrary.btnViewer.Text = "Show Part" Then
            ' intPartID indexes SEData directly. While the button reads "Show Part", the drawing
            ' file is previewed.
            strFileName = strGlobalPath & SEData(intPartID).DraftName
        Else
            strFileName = strGlobalPath & SEData(intPartID).BasePart
        End If

        ' A result of 5 means the file is missing, so the viewer is hidden and 5 is returned.
        If CheckForFile(strFileName) = ER_FILENOTFOUND Then
            intError = ER_FILENOTFOUND
            frmSELibrary.vwrFile.Visible = False
            frmSELibrary.lblNoGraphic.Text = "Drawing Not Found"
            frmSELibrary.lblNoGraphic.Visible = True
        Else
            'Assign the filename to the axhsevwr control
            frmSELibrary.vwrFile.Filename = strFileName
            frmSELibrary.vwrFile.Visible = True
            frmSELibrary.lblNoGraphic.Visible = False
        End If

        'Do events to refresh the tab control
        System.Windows.Forms.Application.DoEvents()

        'Set the return value
        Return intError

    End Function


End Module
