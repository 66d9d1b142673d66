Imports System.Reflection

' Calls a form's method by name and argument count (among overloads, the one whose parameters take the
' arguments), whether it is private or inherited, and answers the modal windows that a job opens.
Public Module FormMethods
    Public Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Dim t = target.GetType()
        Do Until t Is Nothing
            Dim candidates = t.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).
                Where(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length).ToArray
            Dim m = If(candidates.FirstOrDefault(Function(x) x.GetParameters().Select(Function(p, i) args(i) Is Nothing OrElse p.ParameterType.IsInstanceOfType(args(i))).All(Function(ok) ok)),
                       candidates.FirstOrDefault())
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        Loop
        Throw New MissingMethodException(name)
    End Function

    ''' <summary>The maintenance form's own data control, which the form keeps protected.</summary>
    Public Function MainDataControl(form As Form) As JalnoRen.SasControls.SuDataControl
        Return CType(GetType(JalnoRen.GUI.frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), JalnoRen.SasControls.SuDataControl)
    End Function

    ''' <summary>Clicks the tool with this key where the form shows it, as the user does.</summary>
    Public Sub PressTool(form As Control, key As String)
        Dim tool = ShownTool(form, key)
        Assert.NotNull(tool)
        tool.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Answers each modal window (message box or dialog) that opens while the timer runs;
    ''' returns the message boxes' texts.</summary>
    Public Function AnswerModals(timer As Timer, answer As DialogResult) As List(Of String)
        Dim shown As New List(Of String)
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToArray
                                       shown.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f)))
                                       f.DialogResult = answer
                                   Next
                               End Sub
        timer.Start()
        Return shown
    End Function

    ''' <summary>Lets the shown form run its load (up to five seconds) until it has its data.</summary>
    Public Sub WaitLoaded(form As Form)
        Dim loaded = GetType(SasBaseClasses.SasBaseForm).GetField("bolFormDataIsLoaded", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim until = Date.Now.AddSeconds(5)
        Do Until CBool(loaded.GetValue(form)) OrElse Date.Now > until
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>The button of the tool with this key on a toolbar that the form shows, or in one of
    ''' its shown menus, as the user sees it; Nothing when no shown toolbar holds it.</summary>
    Public Function ShownTool(parent As Control, key As String) As ToolStripItem
        For Each c As Control In parent.Controls
            Dim strip = TryCast(c, ToolStrip)
            Dim item = If(strip IsNot Nothing AndAlso strip.Visible, ShownItem(strip.Items, key), ShownTool(c, key))
            If item IsNot Nothing Then Return item
        Next
        Return Nothing
    End Function

    Private Function ShownItem(items As ToolStripItemCollection, key As String) As ToolStripItem
        For Each i In items.Cast(Of ToolStripItem)().Where(Function(x) x.Available)
            If TypeOf i.Tag Is Infragistics.Win.UltraWinToolbars.ToolBase AndAlso CType(i.Tag, Infragistics.Win.UltraWinToolbars.ToolBase).Key = key Then Return i
            Dim menu = TryCast(i, ToolStripDropDownItem)
            Dim inner = If(menu IsNot Nothing AndAlso menu.HasDropDownItems, ShownItem(menu.DropDownItems, key), Nothing)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function
End Module

''' <summary>Base of the tests that open a process form as on the desktop, against the SQL Server stand-in
''' (the empty database's errors show the error form, answered here), and click its Execute tool where
''' the form shows it.</summary>
Public MustInherit Class ProcessFormTest
    Implements IDisposable

    Protected ReadOnly mSql As New SqlStandIn
    Private ReadOnly mCloser As New Timer With {.Interval = 100}
    ''' <summary>The message box texts shown so far.</summary>
    Protected ReadOnly Shown As List(Of String)

    ''' <summary>Each modal window is answered with the given answer (No unless said).</summary>
    Protected Sub New(Optional answer As DialogResult = DialogResult.No)
        NortaNix.SystemSettings.connectionString = mSql.ConnectionString
        NortaNix.SystemSettings.connectionMaster = mSql.ConnectionString
        NortaNix.SystemSettings.ServerName = "127.0.0.1," & mSql.Port
        NortaNix.SystemSettings.DatabaseName = "SASTest"
        NortaNix.SystemSettings.CurrentUserKey = 1
        NortaNix.SystemSettings.WebLogin = False
        Shown = AnswerModals(mCloser, answer)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            f.Dispose()
        Next
        mCloser.Dispose()
        mSql.Dispose()
    End Sub

    ''' <summary>Shows the form as its caller does, then clicks Execute on the toolbar where the form shows it.</summary>
    Protected Shared Sub ClickExecute(form As Form)
        form.Show()
        WaitLoaded(form)
        PressTool(form, "Execute")
    End Sub
End Class
