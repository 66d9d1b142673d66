Option Explicit On
Option Strict On
Imports FarPoint.Win.Spread
Imports EVDEREL
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPrintGrid
    Inherits SasBaseClasses.frmMiscBase

    Private grdGridsToPrint As SasControls.SuGrid() = Nothing

    '*******************************************************************************
    'This routine is executed after all the data tables have been loaded.
    '*******************************************************************************

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' GridsToPrint must be set before the form loads; without it the dialog closes at
            ' once.
            If grdGridsToPrint Is Nothing Then
                Me.Close()
            Else
                '===> Load the combos
                LoadComboBox()
            End If

        Catch objException As Exception
            LogError(objException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            'Save the form data has been loaded and unlock the form 
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            ' Runs even after an error, so the form is always unlocked.
            Me.FormBusy(False, "")
        End Try

    End Sub

    '****************************************************************************************
    'This routine loads all the combo boxes.
    '****************************************************************************************

    Private Sub LoadComboBox()

        '===> Create a datatable in which to load the control combo box values.
        Dim tblReferences As New DataTable

        '===> Set the tables of references that are needed.
        Call SetReferenceTables(tblReferences)

        '===> Setup the Orientation combo
        With txtOrientation
            .KeyFieldName = .DataFieldName
            ' Value and display share one column, so the text checked in Execute is the shown
            ' word.
            .ValueMember = "Orientation"        'Pick ID values for each option.
            .DisplayMember = "Orientation"
            .SearchDataView = tblReferences.DefaultView
        End With
        txtOrientation.NewData("Portrait", "Portrait", ValidationCodes.Valid)

        Dim tblGridList As New DataTable
        With tblGridList
            .TableName = "GridList"
            .Columns.Add("GridToPrint", GetType(String), Nothing)
            .Columns.Add("GridName", GetType(String), Nothing)
        End With
        Dim objGrid As SuGrid
        For Each objGrid In grdGridsToPrint
            If objGrid.Visible Then
                ' A grid with no caption is labelled with its tab's text, or with the form's
                ' caption when it is not on a tab page.
                If objGrid.Text = "" Then
                    If TypeOf objGrid.Parent Is Infragistics.Win.UltraWinTabControl.UltraTabPageControl Then
                        tblGridList.Rows. _
                        Add(New Object() {DirectCast(objGrid.Parent, Infragistics.Win.UltraWinTabControl.UltraTabPageControl).Tab.Text, objGrid.Name})
                    Else
                        tblGridList.Rows. _
                        Add(New Object() {objGrid.ParentForm.Text, objGrid.Name})
                    End If
                Else
                    tblGridList.Rows. _
                    Add(New Object() {objGrid.Text, objGrid.Name})
                End If
            End If
        Next
        Dim dvGridList As New DataView
        dvGridList.Table = tblGridList
        dvGridList.Sort = "GridToPrint"
        ' Only visible grids are listed, so if none is visible there is nothing to choose and the
        ' dialog closes.
        If dvGridList.Count() = 0 Then
            Me.Close()
        Else
            With txtGrid
                .DisplayMember = "GridToPrint"
                .ValueMember = "GridName"
                .SearchDataView = dvGridList
                .ColumnHide("GridName", True)
                .ColumnWidth("GridToPrint", .UltraCombo.Width, 0)
                ' Preselects the first entry in label order, so printing works without the user
                ' choosing a grid.
                .TextBoxText = dvGridList(0).Item(0).ToString
            End With
        End If
    End Sub

    '*******************************************************************************
    'This routine is called on ToolTakClick events to print the selected grid.
    '*******************************************************************************

    Protected Overrides Sub Execute()

        ' With no grid selected nothing is printed.
        If txtGrid.PrimaryKeyValue Is Nothing Then
            Exit Sub
        End If
        Dim strGridName As String = txtGrid.PrimaryKeyValue.ToString
        Dim objPrint As SuGrid
        For Each objPrint In grdGridsToPrint
            ' Grids are matched by Name, and only the first grid with that name is printed.
            If objPrint.Name = strGridName Then
                objPrint.PrintDlg(Me.PrintDlg)
                ' The designer limits this entry to whole numbers from 1 to 99.
                objPrint.FitWidthToPages(EVDERELNumbers.IntegerValue(txtPages.TextBoxText))
                ' Only the exact text "Landscape" selects landscape; any other value prints
                ' portrait.
                objPrint.DefaultPageSettingsLandscape(txtOrientation.TextBoxText = "Landscape")
                objPrint.Initializing = True
                objPrint.Print(Infragistics.Win.UltraWinGrid.RowPropertyCategories.All)
                objPrint.Initializing = False
                Exit For
            End If
        Next
    End Sub

    '*******************************************************************************
    'This property sets the grids that can be printed.
    '*******************************************************************************

    WriteOnly Property GridsToPrint() As SasControls.SuGrid()
        Set(ByVal value As SasControls.SuGrid())
            grdGridsToPrint = value
        End Set
    End Property

    '*******************************************************************************
    'This sub sets the column headings for the Orientations table 
    '*******************************************************************************

    Protected Overloads Sub SetReferenceTables(ByRef dtOrientation As DataTable)
        ' The table passed in is replaced by a new one, which the caller receives through ByRef.
        Try

            '===> Set the column heading for the Orientation table.
            dtOrientation = New DataTable("Orientations")
            dtOrientation.Columns.Add(New DataColumn("Orientation", GetType(String)))

            '===> Add Orientations
            dtOrientation.Rows.Add(New Object() {"Portrait"})
            dtOrientation.Rows.Add(New Object() {"Landscape"})

            '===> Indicate that no rows have been added after the table was populated.
            dtOrientation.AcceptChanges()

        Catch objException As Exception
            LogError(objException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
