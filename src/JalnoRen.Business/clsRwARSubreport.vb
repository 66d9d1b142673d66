' Wraps an ActiveReports SubReport so that the report writer's property grid can choose the child
' report and its field links. The child is identified by SubreportKey, stored under "Tag"; setting
' the key re-queries the report name from the database. The Subreport property shows that name and
' opens SubreportLinkEditor. Links are held under "Tag" as one string of "Parent = Child" pairs
' joined by " AND ". LinkDataset converts between that string and a
' dsSubreportLinks.LinksDataTable for the editor dialog. ParentKey and Section are fixed at
' construction and decide what the dialog allows.
#Region "History"
#End Region
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports SU = NortaNix.SU
#Region "Classes"
#Region "SubreportLinkEditor"
''' <summary>
''' Property-grid editor for clsRwARSubreport.Subreport that opens the frmRwSubreports dialog to
''' pick the child report and its links.
''' </summary>
Friend Class SubreportLinkEditor
  Inherits System.Drawing.Design.UITypeEditor

  ''' <summary>
  ''' Returns Modal, which gives an ellipsis button, only when the grid supplies a selected object.
  ''' Otherwise it defers to the base style, which for UITypeEditor is None.
  ''' </summary>
  Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
    If context Is Nothing = False AndAlso context.Instance Is Nothing = False Then
      Return Drawing.Design.UITypeEditorEditStyle.Modal
    Else
      Return MyBase.GetEditStyle(context)
    End If
  End Function

  ''' <summary>
  ''' Fills the dialog from the selected wrapper and writes its choices back on confirm, returning
  ''' the refreshed report name as the property's new value. On cancel, the base EditValue returns
  ''' the original value unchanged.
  ''' </summary>
  Public Overrides Overloads Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
    Dim lfrm_Links As frmRwSubreports
    Dim lo_Subreport As clsRwARSubreport
    ' A multi-selection in the grid arrives as an Object array, which is refused with an exception
    ' rather than edited.
    If context.Instance.GetType IsNot GetType(Object()) Then
      lo_Subreport = context.Instance
      lfrm_Links = New frmRwSubreports
      lfrm_Links.ParentKey = lo_Subreport.ParentKey
      lfrm_Links.SubReportKey = lo_Subreport.SubreportKey
      lfrm_Links.Links = lo_Subreport.LinkDataset()
      ' Links are turned off for subreports placed in a report header or a detail section, and
      ' allowed in every other section type.
      Select Case lo_Subreport.Section.Type
        Case Global.DataDynamics.ActiveReports.SectionType.ReportHeader, Global.DataDynamics.ActiveReports.SectionType.Detail
          lfrm_Links.AllowLinks = False
        Case Else
          lfrm_Links.AllowLinks = True
      End Select

      lfrm_Links.ShowDialog()
      If lfrm_Links.Canceled = False Then
        ' SubreportKey is assigned before LinkDataset. Its setter refreshes the report name, so
        ' the Subreport read that follows returns the newly chosen report's name.
        lo_Subreport.SubreportKey = lfrm_Links.SubReportKey
        lo_Subreport.LinkDataset = lfrm_Links.Links
        Return lo_Subreport.Subreport
      End If
    Else
      Throw New System.Exception("Cannot edit more than one subreport at a time.")
    End If
    Return MyBase.EditValue(context, provider, value)
  End Function

End Class
#End Region
<CLSCompliant(False)> Public Class clsRwARSubreport
  Inherits _clsRwARControl
#Region "Declarations"
  Private _subrpt As DataDynamics.ActiveReports.SubReport
  ''' <summary>
  ''' Defaults to -1 when the constructor's optional argument is omitted; _Section then defaults to
  ''' Nothing.
  ''' </summary>
  Private _ParentKey As Int32
  Private _Section As DataDynamics.ActiveReports.Section
#End Region
#Region "Methods"
  Public Sub New(ByVal subrpt As DataDynamics.ActiveReports.SubReport, Optional ByVal iParentKey As Int32 = -1, Optional ByVal oSection As DataDynamics.ActiveReports.Section = Nothing)
    MyBase.New(subrpt)
    _subrpt = subrpt
    _ParentKey = iParentKey
    _Section = oSection
  End Sub
  <Category("Z_TESTING"), Description("Specifies the parent report's primary key in table trwReports."), _
Browsable(False)> _
  Friend ReadOnly Property Section() As DataDynamics.ActiveReports.Section
    Get
      Return _Section
    End Get
  End Property
#End Region
#Region "Properties"
  <Category("Z_TESTING"), Description("Specifies the parent report's primary key in table trwReports."), _
Browsable(False)> _
  Public ReadOnly Property ParentKey() As Int32
    Get
      Return _ParentKey
    End Get
  End Property
  <Browsable(True), Category("Behavior"), _
  DefaultValue(True), Description("Determines if subreport should increase height based on content.")> _
  Public Overloads Property CanGrow() As Boolean
    Get
      Return _subrpt.CanGrow
    End Get
    Set(ByVal value As Boolean)
      UpdateProperty("CanGrow", Value)
    End Set
  End Property
  <Browsable(True), Category("Behavior"), _
    DefaultValue(True), Description("Determines if subreport should decrease height based on content.")> _
    Public Overloads Property CanShrink() As Boolean
    Get
      Return _subrpt.CanShrink
    End Get
    Set(ByVal value As Boolean)
      UpdateProperty("CanShrink", Value)
    End Set
  End Property
  <Browsable(True), Category("Data"), _
        Description("Specifies the name of the subreport."), Editor(GetType(SubreportLinkEditor), GetType(Drawing.Design.UITypeEditor))> _
        Public Overloads Property Subreport() As String
    Get
      ' Uses the cached ReportName when present. Only when it is Nothing does the getter query the
      ' database, caching the result through ReportNameRefresh.
      If _subrpt.ReportName Is Nothing = False Then
        Return _subrpt.ReportName
      Else
        'we are loading subreport from trwReports table.
        ReportNameRefresh()
        Return _subrpt.ReportName
      End If
    End Get
    Set(ByVal Value As String)
     End Set
  End Property
  Public Sub ReportNameRefresh()
    _subrpt.ReportName = ReportNameSelect()
  End Sub
  Private Function ReportNameSelect() As String
    Dim ls_ReportName As String = Nothing
    Dim lo_Data As JalnoRen.Interfaces.IBusiness
    Dim lds_Report As DataSet
    If Me.SubreportKey() <> 0 Then
      lo_Data = New Business.ReportWriter
      lds_Report = lo_Data.GetDataSet(NameOf(SU.Procedures.Select), "@Key", Me.SubreportKey())
      If lds_Report Is Nothing = False AndAlso lds_Report.Tables(0).Rows.Count > 0 Then
        ls_ReportName = lds_Report.Tables(0).Rows(0).Item(SU.Fields.trwReports_ReportName.ToString)
      End If
      If lds_Report Is Nothing = False Then lds_Report.Dispose()
      lds_Report = Nothing
      lo_Data = Nothing
    End If
    If ls_ReportName Is Nothing Then ls_ReportName = "This subreport does not exist."
    Return ls_ReportName
  End Function
  ''' <summary>
  ''' Stored with ":" in place of "=" and shown with "=" restored; for example, "A = B AND C = D" is
  ''' kept as "A : B AND C : D". This keeps "=" out of the value inside Tag, whose entries take the
  ''' form Name=value, as SubreportLinkKeyOldRemoveProperty shows.
  ''' </summary>
  <Category("Z_TESTING"), [ReadOnly](True), _
    Browsable(False), Description("Specifies the subreport's link.")> _
    Public Property Link() As String
    Get
      Dim ls_Link As String
      ls_Link = GetExtraProperty("Link", "Tag")
      Return EVDEREL.EVDERELStrings.Replace(ls_Link, ":", "=")
    End Get
    Set(ByVal Value As String)
      Dim ls_Value As String
      ls_Value = EVDEREL.EVDERELStrings.Replace(Value, "=", ":")
      AssignExtraProperty("Link", ls_Value, "Tag")
    End Set
  End Property
  ''' <summary>
  ''' Kept under "Tag" as text and converted with CStr and CInt. SubreportKey and
  ''' SubreportLinkKeyOld use the same round trip.
  ''' </summary>
  <Browsable(False), Category("Z_TESTING"), _
Description("Specifies queue key saved as in trwQueue.")> _
Public Overloads Property QueueKey() As Int32
    Get
      Return CInt(GetExtraProperty("QueueKey", "Tag"))
    End Get
    Set(ByVal Value As Int32)
      AssignExtraProperty("QueueKey", CStr(Value), "Tag")
    End Set
  End Property
  <Category("Z_TESTING"), Browsable(False)> _
  Public Overloads Property LinkDataset() As dsSubreportLinks.LinksDataTable
    Get
      ' Parses Link into one row per pair. "A = B AND C = D" splits on " AND " into "A = B" and "C
      ' = D"; each of these splits on "=" into a trimmed parent "A" and child "B", and the row's
      ' remaining fields get 0, 0 and False. An empty Link returns Nothing rather than an empty
      ' table.
      Dim ls_Link As String = EVDEREL.EVDERELStrings.Trim(Me.Link)
      If EVDEREL.EVDERELStrings.Length(Me.Link) = 0 Then Return Nothing
      Dim li_Links As New dsSubreportLinks.LinksDataTable
      Dim ls_Equals() As String
      Dim ls_Links() As String = EVDEREL.EVDERELStrings.SplitMultiCharDelimiter(Me.Link, " AND ", True)
      If ls_Links Is Nothing = False Then
        For i = 0 To ls_Links.GetUpperBound(0)
          ls_Equals = EVDEREL.EVDERELStrings.Split(ls_Links(i), "=")
          li_Links.AddLinksRow(ls_Equals(0).Trim, ls_Equals(1).Trim, 0, 0, False)
        Next
      End If
      Return li_Links
    End Get
    Set(ByVal Value As dsSubreportLinks.LinksDataTable)
      Dim ls_Link As String
      Dim lo_Row As dsSubreportLinks.LinksRow
      ' Nothing clears the link to an empty string. Otherwise rows are joined in table order as
      ' "Parent = Child" separated by " AND ". A table with no rows leaves ls_Link as Nothing, and
      ' that is what Link then receives.
      If Value Is Nothing Then
        Me.Link() = ""
      Else
        ls_Link = Nothing
        For i = 0 To Value.Rows.Count - 1
          If ls_Link Is Nothing = False Then
            ls_Link &= " AND "
          End If
          lo_Row = Value.Rows(i)
          ls_Link &= lo_Row.ParentField & " = " & lo_Row.ChildField
        Next
        Me.Link() = ls_Link
      End If
    End Set
  End Property
  ''' <summary>
  ''' Sets the link from the rows of a links table that belong to one subreport.
  ''' </summary>
  Public WriteOnly Property Links(ByVal SubreportKey As Integer) As dsSubreportLinks.LinksDataTable
    Set(ByVal Value As dsSubreportLinks.LinksDataTable)
      Dim li_Links As New dsSubreportLinks.LinksDataTable
      ' ImportRow copies matching rows into the new table, so the caller's table is not modified.
      ' Rows for other subreport keys are dropped before the link string is built.
      For Each lo_Row As dsSubreportLinks.LinksRow In Value.Rows
        If lo_Row.SubreportKey = SubreportKey Then li_Links.ImportRow(lo_Row)
      Next
      Me.LinkDataset = li_Links
    End Set
  End Property
  ''' <summary>
  ''' Compares every pair of rows once, with x always before y, and returns True on the first pair
  ''' with the same parent and child fields. For "A = B AND A = B", the pair (0, 1) matches. Zero or
  ''' one link, or no link string at all, gives False.
  ''' </summary>
  Public Function ContainsDuplicateLinks() As Boolean
    Dim lds_Links As dsSubreportLinks.LinksDataTable = Me.LinkDataset
    If lds_Links Is Nothing Then Return False
    If lds_Links.Rows.Count > 1 Then
      Dim row1 As dsSubreportLinks.LinksRow
      Dim row2 As dsSubreportLinks.LinksRow
      For x As Integer = 0 To lds_Links.Rows.Count - 2
        For y As Integer = x + 1 To lds_Links.Rows.Count - 1
          row1 = lds_Links.Rows(x)
          row2 = lds_Links.Rows(y)
          If row1.ParentField = row2.ParentField And row1.ChildField = row2.ChildField Then
            Return True
          End If
        Next
      Next
    End If
    Return False
  End Function
  ''' <summary>
  ''' The key argument is ignored when reading. The setter filters by it as Links does, but builds
  ''' the string directly from the caller's rows instead of copying them.
  ''' </summary>
  <Category("Z_TESTING"), Browsable(False)> _
  Public Overloads Property LinkDataset(ByVal SubReportKey As Integer) As dsSubreportLinks.LinksDataTable
    Get
      Return Me.LinkDataset
    End Get
    Set(ByVal Value As dsSubreportLinks.LinksDataTable)
      Dim ls_Link As String
      Dim lo_Row As dsSubreportLinks.LinksRow
      If Value Is Nothing Then
        Me.Link() = ""
      Else
        ls_Link = Nothing
        For i = 0 To Value.Rows.Count - 1
          lo_Row = Value.Rows(i)
          If lo_Row.SubreportKey = SubReportKey Then
            If ls_Link Is Nothing = False Then
              ls_Link &= " AND "
            End If
            ls_Link &= lo_Row.ParentField & " = " & lo_Row.ChildField
          End If
        Next
        Me.Link() = ls_Link
      End If
    End Set
  End Property
  <Browsable(False), Category("Z_TESTING"), _
Description("Specifies the subreport's primary key in table trwReports.")> _
  Public Overloads Property SubreportKey() As Int32
    Get
      Return CInt(GetExtraProperty("SubreportKey", "Tag"))
    End Get
    Set(ByVal Value As Int32)
      AssignExtraProperty("SubreportKey", CStr(Value), "Tag")
      ' Keeps the cached ReportName in step with the new key; without this call, the Subreport
      ' getter would keep returning the old name.
      ReportNameRefresh()
    End Set
  End Property
  <Browsable(False), Category("Z_TESTING"), _
  Description("Specifies the subreport's primary key in table trwReports.")> _
  Public Property SubreportLinkKeyOld() As Int32
    Get
      Return CInt(GetExtraProperty("SubreportLinkKeyOld", "Tag"))
    End Get
    Set(ByVal Value As Int32)
      AssignExtraProperty("SubreportLinkKeyOld", CStr(Value), "Tag")
    End Set
  End Property
  ''' <summary>
  ''' First sets the value to zero so that its entry reads exactly "SubreportLinkKeyOld=0", then
  ''' removes that entry from Tag in whichever form it appears. The forms preceded or followed by
  ''' "|" are tried before the bare one, so no stray separator is left behind.
  ''' </summary>
  Public Sub SubreportLinkKeyOldRemoveProperty()
    SubreportLinkKeyOld = 0
    Me.Tag = EVDEREL.EVDERELStrings.Replace(Me.Tag, "|SubreportLinkKeyOld=0", "")
    Me.Tag = EVDEREL.EVDERELStrings.Replace(Me.Tag, "SubreportLinkKeyOld=0|", "")
    Me.Tag = EVDEREL.EVDERELStrings.Replace(Me.Tag, "SubreportLinkKeyOld=0", "")
  End Sub
#End Region
End Class
#End Region
