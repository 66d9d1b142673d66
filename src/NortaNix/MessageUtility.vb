' Shows an exception to the user in an error form, choosing the wording by the exception's type
' and, for SQL Server and OLE DB errors, by error number or code. A caller sets the exception
' properties before the form loads, because the Load handler reads them at once to fill the title
' and text box. Ctrl+S opens a save dialog, and confirming it writes the same exception as an XML
' document; a menu item prints the window. A printer helper keeps one print dialog between setting
' up the printer and reading its settings. Three small structures carry column sort, column filter
' and font settings.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Xml
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.VisualBasic.PowerPacks.Printing

Public Class frmError

#Region " Declarations "

    ''' <summary>
    ''' Declared WithEvents so that its FileOk event, raised only when the user confirms a name,
    ''' runs dlgSave_FileOk and writes the file.
    ''' </summary>
    Private WithEvents dlgSave As New System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' All three are read by CreateErrorFile, but only mstException is read by the display methods,
    ''' so it must be set before the form loads.
    ''' </summary>
    Private mstException, mstErrorSubroutine, mstAdditionalNotes As Exception

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Filling the text here means the exception properties must already be set when the form is
    ''' shown, since they have no getters and nothing refreshes the text later.
    ''' </summary>
    Private Sub frmError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' *************************************************************************
        ' Purpose: This function initializes the form.
        ' *************************************************************************

        ShowError()

    End Sub

    ''' <summary>
    ''' The brackets let the property share its name with the System.Exception type used as its own
    ''' type.
    ''' </summary>
    Public WriteOnly Property [Exception]() As Exception
        Set(ByVal Value As Exception)
            mstException = Value
        End Set
    End Property

    Public WriteOnly Property ErrorSubroutine() As Exception
        Set(ByVal Value As Exception)
            mstErrorSubroutine = Value
        End Set
    End Property

    Public WriteOnly Property AdditionalNotes() As Exception
        Set(ByVal Value As Exception)
            mstAdditionalNotes = Value
        End Set
    End Property

    Private Sub frmError_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' *************************************************************************
        ' Purpose: This function intercepts some key strokes and
        '          prevents them from taking effect.
        ' *************************************************************************

        If Me.DesignMode = True Then Exit Sub

        ' Setting Handled keeps these characters from being passed on as typed input to the
        ' focused control.
        Try
            Select Case e.KeyChar
                Case ChrW(13) ' Shut off [Enter] key
                    e.Handled = True
                Case ChrW(Keys.Escape) ' Shut off [Escape] key
                    e.Handled = True
                ' Swallowing the Ctrl+S character here does not stop the save, because KeyDown
                ' receives the key first and opens the dialog.
                Case ChrW(6), ChrW(14), ChrW(19) ' Shut off [Ctrl+F], [Ctrl+N], [Ctrl+S]
                    e.Handled = True
            End Select
        Catch ex As Exception
            ' Ignore the error
        End Try
    End Sub

    Private Sub frmError_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' *************************************************************************
        ' Purpose: This function processes key strokes.
        ' *****************************************************************************

        If Me.DesignMode Then Exit Sub

        Try
            ' Checks both the event's Control flag and the live modifier state, so Ctrl+S is
            ' caught whichever one reports the Control key.
            If e.Control Or CBool(ModifierKeys And Keys.Control) Then
                Select Case e.KeyCode
                    Case Keys.S
                        Call SaveError()
                End Select
            End If
        Catch ex As Exception
            ' Ignore Error
        Finally
        End Try
    End Sub

    Private Sub SaveError()
        Try
            dlgSave.FileName = "ErrorMessage.txt"
            dlgSave.Filter = "ASCII Text|*.txt"
            ' The dialog result is not checked; the file is written only through the FileOk
            ' handler, which runs just when the user confirms a name.
            dlgSave.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Errors from CreateErrorFile, including those from creating the file, land here: rights
    ''' errors get a fixed message, I/O errors show their own text, and any other error is dropped
    ''' without a message.
    ''' </summary>
    Private Sub dlgSave_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgSave.FileOk
        Try
            If (dlgSave.FileName > "") Then Call CreateErrorFile(dlgSave.FileName)

        Catch sex As Security.SecurityException
            Call MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As UnauthorizedAccessException
            Call MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As IO.IOException
            Call MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)

        Catch ex As Exception
            ' Ignore Error

        Finally
        End Try
    End Sub

    Private Sub CreateErrorFile(ByVal FileName As String)
        ' Nothing as the encoding makes the writer use UTF-8 and omit the encoding attribute. The
        ' file is created here, before the Try, so a failure to create it skips the Finally and
        ' goes straight to dlgSave_FileOk.
        Dim xoutput As New XmlTextWriter(FileName, Nothing)

        Try
            ' True writes standalone="yes" in the declaration, so the saved file holds XML even
            ' though the dialog offers a .txt name.
            xoutput.WriteStartDocument(True)
            xoutput.WriteStartElement("ErrorMessage")
            EVDEREL.EVDERELData.WriteElementString(xoutput, "ErrorSubroutine", mstErrorSubroutine)
            EVDEREL.EVDERELData.WriteElementString(xoutput, "AdditionalNotes", mstAdditionalNotes)
            ' The type checks follow the same order as ShowError. Each known type writes an
            ' ExceptionType element and then its own fields: ErrorCode for OLE DB and SQL errors,
            ' Procedure and Server for SQL errors, ParamName for argument errors. Any other
            ' exception writes only Message, Source and StackTrace, with no ExceptionType.
            If TypeOf (mstException) Is OleDb.OleDbException Then
                With CType(mstException, OleDb.OleDbException)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "ExceptionType", "System.Data.OleDb.OleDbException")
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "ErrorCode", .ErrorCode.ToString)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Message", .Message)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Source", .Source)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "StackTrace", .StackTrace)
                End With

            ElseIf TypeOf (mstException) Is SqlException Then
                With CType(mstException, SqlException)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "ExceptionType", "System.Data.SqlClient.SqlException")
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "ErrorCode", .ErrorCode.ToString)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Message", .Message)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Procedure", .Procedure)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Server", .Server)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Source", .Source)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "StackTrace", .StackTrace)
                End With

            ElseIf TypeOf (mstException) Is ArgumentException Then
                With CType(mstException, ArgumentException)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "ExceptionType", "System.ArgumentException")
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Message", .Message)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "ParamName", .ParamName)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Source", .Source)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "StackTrace", .StackTrace)
                End With

            ElseIf TypeOf (mstException) Is InvalidCastException Then
                With CType(mstException, InvalidCastException)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "ExceptionType", "System.InvalidCastException")
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Message", .Message)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Source", .Source)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "StackTrace", .StackTrace)
                End With

            Else
                With mstException
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Message", .Message)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "Source", .Source)
                    EVDEREL.EVDERELData.WriteElementString(xoutput, "StackTrace", .StackTrace)
                End With

            End If

            ' Walks the InnerException chain and numbers the elements so each level stays
            ' distinct: the first inner exception gives Message1 and StackTrace1, the next gives
            ' Message2, and so on. The counter ends the loop after 11 levels, so a twelfth inner
            ' exception is not written.
            Dim lintCounter As Integer = 0
            Dim ex As Exception = mstException.InnerException
            While ex IsNot Nothing And lintCounter < 11
                lintCounter += 1
                EVDEREL.EVDERELData.WriteElementString(xoutput, "Message" & lintCounter.ToString(), ex.Message)
                EVDEREL.EVDERELData.WriteElementString(xoutput, "StackTrace" & lintCounter.ToString(), ex.StackTrace)
                ex = ex.InnerException
            End While

        Catch ex As Exception
            ' Rethrowing passes the failure on to dlgSave_FileOk, while the Finally below still
            ' closes the writer.
            Throw

        Finally
            ' Runs even when a write above fails, so the root element and the document are still
            ' closed before the file is closed, unless the writer itself is in an error state.
            If xoutput.WriteState <> WriteState.Error Then
                xoutput.WriteEndElement()
                xoutput.WriteEndDocument()
            End If
            xoutput.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs once at load. The OleDb and Sql checks come before the generic cases so database errors
    ''' get their own wording; every type not matched falls through to SystemException.
    ''' </summary>
    Private Sub ShowError()
        ' *************************************************************************
        ' Purpose: Divert execution to proper error processing function.
        ' *************************************************************************

        If TypeOf (mstException) Is OleDb.OleDbException Then
            Call OleDbException(CType(mstException, OleDb.OleDbException))
        ElseIf TypeOf (mstException) Is SqlException Then
            Call SqlException(CType(mstException, SqlException))
        ElseIf TypeOf (mstException) Is ArgumentException Then
            Call SystemArgumentException(CType(mstException, ArgumentException))
        ElseIf TypeOf (mstException) Is ApplicationException Then
            ' Check if this is a polite message to the user.

            If (mstException.InnerException IsNot Nothing) AndAlso (TypeOf (mstException.InnerException) Is IO.IOException) Then
                ' An ApplicationException that wraps an IOException is shown as a message meant
                ' for the user: the outer message becomes the window title and the inner message
                ' the body. For example, a wrapped "file in use" error shows only that text.
                Me.Text = mstException.Message
                txtError.Text = mstException.InnerException.Message
            Else
                Call SystemException()
            End If

        Else
            Call SystemException()
        End If
    End Sub

    ''' <summary>
    ''' Argument errors get the same generic text as any other exception; the separate method keeps
    ''' their entry point apart in ShowError.
    ''' </summary>
    Private Sub SystemArgumentException(ByVal exSystemArgumentException As ArgumentException)
        Call SystemException()
    End Sub

    ''' <summary>
    ''' Dispatches on SqlException.Number, so the "EVDEREL:" prefix is unwrapped only when the
    ''' number is none of the listed ones. A prefixed message raised with number 229 still shows the
    ''' permission text. The fixed texts keep the exception type and source but replace the server's
    ''' message.
    ''' </summary>
    Private Sub SqlException(ByVal exSqlException As SqlException)
        Select Case exSqlException.Number
            Case 17 ' Network error.
                Call SystemException()

            Case 229 ' Permission denied.
                txtError.Text = _
                          "An error has occurred accessing the database." & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Message: Permission error." & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Error Type: " & mstException.GetType.ToString() & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Source: " & mstException.Source & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine

            Case 4060, 18456 ' Database not available. Login error.
                txtError.Text = _
                          "An error has occurred accessing the database." & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Message: Login failed" & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Error Type: " & mstException.GetType.ToString() & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Source: " & mstException.Source & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine

            Case Else ' EVDEREL generated error. Custom stored procedure.
                ' Messages starting with "EVDEREL:" are shown without the prefix and with the
                ' application title. For example, "EVDEREL:Order is locked" shows "Order is locked".
                If exSqlException.Message.StartsWith("EVDEREL:") Then
                    Me.Text = SystemSettings.ApplicationTitle
                    txtError.Text = exSqlException.Message.Substring(8)

                ElseIf exSqlException.Message.Contains("ConnectionString") Then ' MsSql internal error.
                    txtError.Text = _
                              "An error has occurred accessing the database." & _
                      System.Environment.NewLine & _
                      System.Environment.NewLine & _
                                "Message: SQL Connection error." & _
                      System.Environment.NewLine & _
                      System.Environment.NewLine & _
                                "Error Type: " & mstException.GetType.ToString() & _
                      System.Environment.NewLine & _
                      System.Environment.NewLine & _
                                "Source: " & mstException.Source & _
                      System.Environment.NewLine & _
                      System.Environment.NewLine

                Else
                    Call SystemException()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' ErrorCode is a signed Integer, and these hex literals are Integer as well, so they compare
    ''' equal to the negative values ErrorCode returns. Only these two codes get the connection
    ''' text; every other code falls back to SystemException.
    ''' </summary>
    Private Sub OleDbException(ByVal exOleDbException As OleDb.OleDbException)
        Select Case exOleDbException.ErrorCode
            Case &H80040E4D, &H80004005 ' Unable to continue. Failed to connect to db.
                txtError.Text = _
                          "An error has occurred in this application.." & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Message: Failed to connect to database." & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Error Type: " & mstException.GetType.ToString() & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine & _
                          "Source: " & mstException.Source & _
                  System.Environment.NewLine & _
                  System.Environment.NewLine

            Case Else
                Call SystemException()
        End Select
    End Sub

    ''' <summary>
    ''' The fallback text used by every other path: the exception's own message, its full type name
    ''' from GetType and its Source, each followed by a blank line.
    ''' </summary>
    Private Sub SystemException()
        txtError.Text = _
                  "An error has occurred in this application.." & _
          System.Environment.NewLine & _
          System.Environment.NewLine & _
                  "Message: " & mstException.Message & _
          System.Environment.NewLine & _
          System.Environment.NewLine & _
                  "Error Type: " & mstException.GetType.ToString() & _
          System.Environment.NewLine & _
          System.Environment.NewLine & _
                  "Source: " & mstException.Source & _
          System.Environment.NewLine & _
          System.Environment.NewLine
    End Sub

    Private Sub mnuPrintScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintScreen.Click
        ' *************************************************************************
        ' Purpose: This function prints the current screen (active window) 
        '          contents to the local printer.
        ' *************************************************************************

        Dim PictForm As New PrintForm ' PrintForm Control.

        PictForm.DocumentName = Me.Text ' Set document name.
        ' Zero margins on the default page settings leave the whole printable area for the window
        ' image.
        PictForm.PrinterSettings.DefaultPageSettings.Margins.Bottom = 0
        PictForm.PrinterSettings.DefaultPageSettings.Margins.Top = 0
        PictForm.PrinterSettings.DefaultPageSettings.Margins.Left = 0
        PictForm.PrinterSettings.DefaultPageSettings.Margins.Right = 0
        PictForm.PrintAction = Drawing.Printing.PrintAction.PrintToPrinter
        ' CompatibleModeFullWindow captures the entire window, title bar and borders included.
        ' PrintToPrinter sends the image straight to the printer with no preview, and the form
        ' then takes focus back.
        Call PictForm.Print(Me, PrintForm.PrintOption.CompatibleModeFullWindow) ' Printer Form.
        Me.Focus()
    End Sub
End Class

''' <summary>
''' Keeps one PrintDialog shared by both methods, so GetPrinterSettings returns whatever the last
''' PrinterSetup call left in that dialog.
''' </summary>
Public Class SuPrinterFunctions
    ''' <summary>
    ''' Stays Nothing until PrinterSetup stores the caller's dialog or GetPrinterSettings creates a
    ''' default one.
    ''' </summary>
    Private PrintDlg As System.Windows.Forms.PrintDialog = Nothing

    Public Function PrinterSetup(ByVal PrntDlg As PrintDialog, ByVal PrintDoc As PrintDocument) As System.Windows.Forms.DialogResult
        ' *************************************************************************
        ' Purpose:  Initiate Windows Printer Setup Dialog. Use external printer settings.
        ' *************************************************************************

        PrintDlg = PrntDlg
        ' The caller's dialog is stored before it is shown, so GetPrinterSettings later returns
        ' its settings whether the user clicked OK or Cancel. The result is returned for the
        ' caller to check.
        PrintDlg.Document = PrintDoc
        Return PrintDlg.ShowDialog
    End Function

    Public Function GetPrinterSettings() As PrinterSettings
        ' Without a prior setup, a new dialog with a new PrintDocument is created once and kept.
        ' Later calls therefore return the same default settings object until PrinterSetup
        ' replaces the dialog.
        If PrintDlg Is Nothing Then
            ' The user did not go through a SuPrinter setup dialog.  Instantiate
            ' our own local objects ... using the system defaults for printing

            PrintDlg = New PrintDialog
            PrintDlg.Document = New PrintDocument
        End If

        Return PrintDlg.PrinterSettings
    End Function
End Class

''' <summary>
''' Pairs a grid column key with an Infragistics sort direction.
''' </summary>
Public Structure ColumnSort
    ' *************************************************************************
    ' Purpose:  To provide sort direction for columns. Structure is used for
    '           class methods.
    ' *************************************************************************
    Dim ColumnKey As String
    Dim SortIndicator As SortIndicator

    Public Sub New(ByVal ColumnKey As String, ByVal SortIndicator As Infragistics.Win.UltraWinGrid.SortIndicator)
        Me.ColumnKey = ColumnKey
        Me.SortIndicator = SortIndicator
    End Sub
End Structure

Public Structure ColumnFilter
    ' *************************************************************************
    ' Purpose:  To provide filtering for columns. Structure is used for 
    '           class methods.
    ' *************************************************************************
    Dim ColumnKey As String
    Dim FilterComparison As Infragistics.Win.UltraWinGrid.FilterComparisionOperator
    ''' <summary>
    ''' Typed as Object so the value can match whatever type the filtered column holds.
    ''' </summary>
    Dim FilterValue As Object
    Dim LogicalOperator As Infragistics.Win.UltraWinGrid.FilterLogicalOperator

    Public Sub New(ByVal ColumnKey As String, ByVal FilterComparison As Infragistics.Win.UltraWinGrid.FilterComparisionOperator, ByVal FilterValue As Object)
        ' Chains to the four-argument constructor with Nothing, which for the LogicalOperator enum
        ' means its zero value.
        Me.New(ColumnKey, FilterComparison, FilterValue, Nothing)
    End Sub

    Public Sub New(ByVal ColumnKey As String, ByVal FilterComparison As Infragistics.Win.UltraWinGrid.FilterComparisionOperator, ByVal FilterValue As Object, ByVal LogicalOperator As Infragistics.Win.UltraWinGrid.FilterLogicalOperator)

        Me.ColumnKey = ColumnKey
        Me.FilterComparison = FilterComparison
        Me.FilterValue = FilterValue
        Me.LogicalOperator = LogicalOperator
    End Sub
End Structure

Public Structure FontSettings
    ' *************************************************************************
    ' Purpose:  To provide fontsettings for print format. Structure is used
    '           in class methods
    ' *************************************************************************
    Dim FontBold As Boolean
    Dim FontItalics As Boolean
    Dim FontUnderline As Boolean
    Dim FontStrikeout As Boolean
    Dim FontName As String
    Dim FontSize As Single
    Dim ForeColor As Integer

    ''' <summary>
    ''' Every style flag starts off, so only the name and size come from the caller.
    ''' </summary>
    Public Sub New(ByVal FontName As String, ByVal FontSize As Single)

        ' Setup default settings.
        FontBold = False
        FontItalics = False
        FontUnderline = False
        FontStrikeout = False

        ' Set values passed in.
        Me.FontName = FontName
        Me.FontSize = FontSize

        ' Read as an ARGB value: alpha FF (opaque) with red, green and blue all zero. Stored in an
        ' Integer, it is negative.
        ForeColor = &HFF000000 ' Black
    End Sub
End Structure
