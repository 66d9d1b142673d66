' Builds and runs the check-printing part of a report wizard form. ChecksEditAdditional prepares
' the wizard grid and stores the selected report key. ChecksExecute saves and then opens that
' report. CheckStubSection adds one report section through BusLayer.WizardAddGroupRow and copies
' its field rows from a second data set. The field helpers add detail text fields or image fields
' to a field table. The shared field mintReportKey links the edit step to the execute step, and
' each CheckStubSection call lowers mintWizardSectionKey by one so that every new section and its
' copied fields share a new key.
Option Compare Text

#Region "Imports"

Imports System.Windows.Forms

Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.ControlUtilities
Imports EVDEREL.EVDERELStrings

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

#End Region

Partial Public Class frmSuWizardBaseForm : Inherits frmSuWizardBaseFunction

    '*************************************
#Region "Variables"


#End Region
#Region " Windows Form Designer generated code "
#End Region

#Region "Properties"


#End Region
    '*************************************
#Region "Enums"


#End Region

#Region "Subs and Functions"


    ''' <summary>
    ''' Runs when a record is opened for edit. It reloads the main fields for the current primary
    ''' key and refreshes the grid. It keeps the selected row's report key for ChecksExecute, then
    ''' passes on to the base EditAdditional. Any exception is logged and not rethrown.
    ''' </summary>
    Protected Sub ChecksEditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try

            'not handled in maint form
            dcMainFields.DataFind(dcMainDataControl.PrimaryKey)

            ' The grid's control properties are applied again only while the section key column is
            ' visible; clearing Initialized first makes SetControlProperties set up the grid
            ' again.
            If grdWizardReport.ColumnHidden(SU.Fields.sys_WizardSectionKey.ToString) = False Then
                grdWizardReport.Initialized = False
                Dim ctl As Interfaces.ISasControls = CType(grdWizardReport, Interfaces.ISasControls)
                BusLayer.SetControlProperties(ctl)
            End If
            ' Auto-sizes columns 0 and 1 based on the rows currently visible.
            grdWizardReport.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
            grdWizardReport.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 1)
            'this is the return key used when adding a record
            mintReportKey = EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.rw_ReportKey.ToString)
            WizardTabSettings()
            MyBase.EditAdditional(e)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Saves first; the report runs only when the save returns None or Yes. Any other save result
    ''' ends the method silently.
    ''' </summary>
    Protected Sub ChecksExecute()

        Select Case MaintSave(True)
            Case DialogResult.None, DialogResult.Yes
                ' A key of zero or less means no report was chosen in ChecksEditAdditional, so
                ' only a status message is shown.
                If mintReportKey > 0 Then
                    Dim defaults As New ReportDefaults(FormKey)
                    ' The rw_value parameter default is taken from rw_ValueKey in the edit data
                    ' set, so the report starts filtered to the record being edited.
                    defaults.SetValues(SU.rwParameterTypes.rw_value, EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataSet, SU.Tables.rw_ReportsWizard.ToString, SU.Fields.rw_ValueKey.ToString))
                    Dim rpt As New frmRwRunReport
                    rpt.Checks = True
                    rpt.FormPermission = FormPermission
                    rpt.ParentKey = mintReportKey
                    rpt.RunReportOnly = frmRwRunReport.ReportOnly.ToScreen
                    rpt.VoidReport = True
                    rpt.ReportDefaults = defaults
                    rpt.TestForErrors = True
                    ' Show opens the report form without blocking, so this method returns while
                    ' the report is still open.
                    rpt.Show()

                Else
                    StatusMessage("Nothing to execute.", True)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Each member gives the first printed section for a layout. Its value is a CheckSections flag
    ''' taken through LastSections. For example, StbChck = LastSections.Stb = GrpHdr1 = 16, and
    ''' ChckStb = Detail = 4.
    ''' </summary>
    Protected Enum FirstSections
        Stb = LastSections.Stb
        StbChck = LastSections.Stb
        ChckStb = CheckSections.Detail
        StbStbChck = LastSections.Stb
        StbChckStb = LastSections.Stb
        ChckStbStb = CheckSections.Detail
    End Enum

    ''' <summary>
    ''' Each member gives the last printed section for a layout. For example, StbChck = Detail (4),
    ''' and StbChckStb and ChckStbStb = GrpFtr1 (1).
    ''' </summary>
    Protected Enum LastSections
        Stb = CheckSections.GrpHdr1
        StbChck = CheckSections.Detail
        ChckStb = CheckSections.GrpFtr2
        StbStbChck = CheckSections.Detail
        StbChckStb = CheckSections.GrpFtr1
        ChckStbStb = CheckSections.GrpFtr1
    End Enum

    ''' <summary>
    ''' Each member combines the sections a layout shows as a bit mask. For example, StbChck = 16 Or
    ''' 4 = 20, StbStbChck = 16 Or 8 Or 4 = 28, and ChckStbStb = 4 Or 2 Or 1 = 7.
    ''' </summary>
    Protected Enum VisibleSections
        Stb = LastSections.Stb
        StbChck = LastSections.Stb Or LastSections.StbChck
        ChckStb = LastSections.ChckStb Or CheckSections.Detail
        StbStbChck = CheckSections.GrpHdr1 Or CheckSections.GrpHdr2 Or CheckSections.Detail
        StbChckStb = CheckSections.GrpHdr1 Or CheckSections.Detail Or CheckSections.GrpFtr1
        ChckStbStb = CheckSections.Detail Or CheckSections.GrpFtr2 Or CheckSections.GrpFtr1
    End Enum


    ''' <summary>
    ''' Every value is a distinct power of two, so the members can be combined with Or. Together
    ''' they cover 1 to 31 without overlap.
    ''' </summary>
    Protected Enum CheckSections
        GrpHdr1 = 16
        GrpHdr2 = 8
        Detail = 4
        GrpFtr1 = 1
        GrpFtr2 = 2
    End Enum

    ''' <summary>
    ''' Adds a plain detail field with no summary function and no height or image. Fields with a
    ''' width of zero or less are skipped without error.
    ''' </summary>
    Protected Sub CheckFieldsAdd(ByVal dtFields As DataTable, ByVal FieldName As String, ByVal FieldAlias As String, ByVal FieldWidth As Decimal, ByVal Sequence As Integer, ByVal WizardSectionKey As Integer, ByVal FieldTop As Decimal, ByVal FieldLeft As Decimal, Optional ByVal DisplayDollarSign As Integer = 0)

        Try
            If FieldWidth > 0 Then
                ' A negative position is clamped to 0 rather than rejected. For example, a top of
                ' -0.2 becomes 0.
                If FieldTop < 0 Then
                    FieldTop = 0
                End If
                If FieldLeft < 0 Then
                    FieldLeft = 0
                End If
                AddField(dtFields, FieldName, FriendlyName(FieldName), FieldAlias, FieldWidth, SectionType.Detail.ToString, Sequence, WizardSectionKey, True, False, SU.LookUpValues.SummaryFunctions.GroupSummaryFunctions_None, FieldTop, FieldLeft, CType(Nothing, Nullable(Of Decimal)), "", DisplayDollarSign)

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Adds an image field to the detail section with an empty name and alias.
    ''' </summary>
    Protected Sub CheckFieldsAdd(ByVal dtFields As DataTable, ByVal Sequence As Integer, ByVal WizardSectionKey As Integer, ByVal FieldTop As Decimal, ByVal FieldLeft As Decimal, ByVal FieldWidth As Decimal, ByVal FieldHeight As Decimal, ByVal ImagePath As String)

        Try
            ' Unlike the text overload, a top or left of exactly 0 rejects the image, as does an
            ' empty path.
            If FieldTop > 0 And FieldLeft > 0 And FieldWidth > 0 And FieldHeight > 0 And ImagePath <> "" Then
                AddField(dtFields, "", "", "", FieldWidth, SectionType.Detail.ToString, Sequence, WizardSectionKey, True, False, SU.LookUpValues.SummaryFunctions.GroupSummaryFunctions_None, FieldTop, FieldLeft, FieldHeight, ImagePath)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Adds one wizard section and returns its new key. If an exception is logged, the function
    ''' returns 0.
    ''' </summary>
    Protected Function CheckStubSection(ByVal dsFields As DataSet, ByVal FieldName As String, ByVal GroupName As String, ByVal Sequence As Integer, ByRef dsStubFields As DataSet, ByVal DisplayHeader As Boolean, ByVal DisplayFooter As Boolean, ByVal FirstSection As Boolean, ByVal LastSection As Boolean, ByVal NewPage As Boolean, ByVal SectionHeight As Decimal, ByVal StubFieldSection As String, ByVal StubTopMargin As Decimal) As Integer

        Try

            ' The page margins are taken out of the section height when the section is first or
            ' last on the page. For example, a height of 3.5 with a top margin of 0.5 becomes 3.0.
            If FirstSection And DisplayHeader Then
                SectionHeight -= txtMarginTop.TextBoxValue
            End If
            ' A Detail section that shows a header also gives up the bottom margin when it is
            ' last, even if it has no footer.
            If LastSection And (DisplayFooter Or (GroupName = "Detail" And DisplayHeader)) Then
                SectionHeight -= txtMarginBottom.TextBoxValue
            End If
            Dim StubHdr As Decimal = 0
            Dim StubFtr As Decimal = 0
            Dim StubHdrKeep As SU.LookUpValues.SectionPropertys = SU.LookUpValues.SectionPropertys.Paint_Yes
            Dim StubFtrKeep As SU.LookUpValues.SectionPropertys = SU.LookUpValues.SectionPropertys.Paint_Yes

            ' For a non-Detail group, the shown header or footer gets a height of StubTopMargin
            ' and is kept with the group. For a Detail section both heights stay 0 and only the
            ' keep setting changes.
            If GroupName <> "Detail" And (DisplayFooter Or DisplayHeader) Then
                If DisplayFooter Then
                    StubFtr = StubTopMargin
                    StubFtrKeep = SU.LookUpValues.SectionPropertys.Paint_RetainGroup
                End If
                If DisplayHeader Then
                    StubHdr = StubTopMargin
                    StubHdrKeep = SU.LookUpValues.SectionPropertys.Paint_RetainGroup
                    ' The first section already sits below the top margin, so that margin is
                    ' removed from the header height. For example, 0.5 - 0.75 = -0.25, which is
                    ' clamped to 0.
                    If FirstSection Then
                        StubHdr -= txtMarginTop.TextBoxValue
                        If StubHdr < 0 Then
                            StubHdr = 0
                        End If
                    End If
                End If
            ElseIf GroupName = "Detail" Then
                If DisplayHeader Then
                    StubHdrKeep = SU.LookUpValues.SectionPropertys.Paint_RetainDetail
                End If
                If DisplayFooter Then
                    StubFtrKeep = SU.LookUpValues.SectionPropertys.Paint_RetainDetail
                End If
            End If

            ' Each call lowers the key before use, so the new section row and the field rows
            ' copied below share a key no earlier call has used.
            mintWizardSectionKey -= 1
            BusLayer.WizardAddGroupRow(dsFields, FieldName, "", GroupName, Sequence, 0, StubHdrKeep, StubFtrKeep, False, NewPage, SectionHeight, CType(Nothing, Nullable(Of Decimal)), StubHdr, StubFtr, SU.LookUpValues.SortOrders.GroupBy_Ascending, mintWizardSectionKey)

            ' Field rows are copied only for non-Detail groups that show a header or footer,
            ' matching the height logic above.
            If GroupName <> "Detail" And (DisplayFooter Or DisplayHeader) Then

                Dim dvStub As New DataView
                dvStub.Table = dsStubFields.Tables(SU.Tables.rw_WizardSections.ToString)
                ' Only the source rows whose rw_Section equals StubFieldSection are copied.
                dvStub.RowFilter = String.Concat(SU.Fields.rw_Section.ToString, "='", StubFieldSection, "'")
                With dvStub
                    For Each drw As DataRowView In dvStub
                        Dim dr As DataRow = dsFields.Tables(SU.Tables.rw_WizardSections.ToString).NewRow
                        dr(SU.Fields.sys_WizardSectionKey.ToString) = mintWizardSectionKey
                        dr(SU.Fields.rw_FieldName.ToString) = drw.Item(SU.Fields.rw_FieldName.ToString)
                        dr(SU.Fields.rw_MemoryVariable.ToString) = drw.Item(SU.Fields.rw_MemoryVariable.ToString)
                        dr(SU.Fields.rw_DescriptionType.ToString) = drw.Item(SU.Fields.rw_DescriptionType.ToString)
                        dr(SU.Fields.rw_ResultType.ToString) = drw.Item(SU.Fields.rw_ResultType.ToString)
                        dr(SU.Fields.rw_Sequence.ToString) = drw.Item(SU.Fields.rw_Sequence.ToString)
                        ' The copied row is moved to the new group's section name. sys_Orphans and
                        ' rw_DetailSuppress store whether the header and footer are shown.
                        dr(SU.Fields.rw_Section.ToString) = GroupName
                        dr(SU.Fields.rw_Font.ToString) = drw.Item(SU.Fields.rw_Font.ToString)
                        dr(SU.Fields.sys_Orphans.ToString) = DisplayHeader
                        dr(SU.Fields.rw_DetailSuppress.ToString) = DisplayFooter
                        dsFields.Tables(SU.Tables.rw_WizardSections.ToString).Rows.Add(dr)
                    Next
                End With
                ' If no source rows matched, the overridable default-field hook is called instead.
                If dvStub.Count = 0 Then
                    CheckStubSectionDefaultField(dsFields, mintWizardSectionKey, GroupName, DisplayHeader, DisplayFooter)
                End If

            End If

            Return mintWizardSectionKey

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Does nothing here. A derived form can override it to add a field for a section that has no
    ''' copied rows.
    ''' </summary>
    Protected Overridable Sub CheckStubSectionDefaultField(ByVal dsfields As DataSet, ByVal WizardSectionKey As Integer, ByVal GroupName As String, ByVal DisplayHeader As Boolean, ByVal DisplayFooter As Boolean)

    End Sub

#End Region

End Class
