' A text-entry control built on SuControlParent: the constructor hands the designer's text box,
' search button and label to the base class, and most properties simply read and write the inner
' txtEntry. FieldSaveEdit moves data between the box and one field of a DataRowView. When bolSave
' is true it writes the text back; otherwise it loads the field through NewData. Modified-state
' changes of the box are forwarded to the base handler only outside design mode.
Imports JalnoRen.Interfaces
Imports NortaNix
Imports System.ComponentModel

<CLSCompliant(False)> _
<DefaultEvent("TextBoxTextChanged"), DefaultProperty("TextBoxText")> _
Public Class SUEntry
    Inherits SuControlParent

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Here we give the SuControlParent class references to the labels and boxe.
        EntryBox = txtEntry
        SearchButton = cmdSearch
        EntryLabel = lblEntry
        ' This goes through the overridden SearchImage property below, so SearchImageSet also runs
        ' for the default magnifying-glass image.
        SearchImage = SearchImages.MagnifyingGlass

    End Sub

    Private Sub txtEntry_ModifiedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntry.ModifiedChanged
        ' Designer-hosted instances skip the base handler, so it runs only at run time.
        If Me.DesignMode Then Exit Sub
        EntryBoxModifiedChanged(sender, e)
    End Sub

    Public Overrides Sub FieldSaveEdit(ByVal bolSave As Boolean, ByVal FieldName As String, ByVal drvSystem As System.Data.DataRowView)
        Try

            If bolSave Then

                ' Nothing is written when the box is empty and the field is already DBNull, so the
                ' row is left untouched.
                If TextBoxText = "" And drvSystem(FieldName) Is System.DBNull.Value Then Exit Sub
                ' An empty box is stored as DBNull, not as an empty string.
                If TextBoxText = "" Then drvSystem(FieldName) = System.DBNull.Value : Exit Sub

                If drvSystem(FieldName) Is System.DBNull.Value Then
                    drvSystem(FieldName) = TextBoxText
                Else
                    ' Compares against the field's string form and assigns only when they differ.
                    ' For example, a field holding 5 with text "5" is left alone, while text "05"
                    ' is written.
                    If TextBoxText <> drvSystem(FieldName).ToString Then drvSystem(FieldName) = TextBoxText
                End If

            Else
                ' Load direction: the raw field value, DBNull included, is passed to NewData
                ' tagged as Imported.
                Me.NewData(drvSystem(FieldName), ValidationCodes.Imported)

            End If

        Catch ex As Exception
            ' Failures in either direction are logged against this control with the current method
            ' name and are not rethrown.
            SharedFunctions.LogSystemException(CType(Me, ISasControls), ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

#Region "properties"

    <Category("TextBox"), _
    DefaultValue(False), _
    Description("Indicates if tab characters are accepted as input for multi-line TextBox.")> _
    Public Overrides Property AcceptsTab() As Boolean
        Get
            Return txtEntry.AcceptsTab
        End Get
        Set(ByVal Value As Boolean)
            txtEntry.AcceptsTab = Value
        End Set
    End Property

    <Category("TextBox"), _
    DefaultValue(GetType(System.Windows.Forms.CharacterCasing), "Normal"), _
    Description("Indicates if all characters should be left alone or converted to uppercase or lowercase in the TextBox.")> _
    Public Overrides Property CharacterCasing() As CharacterCasing
        Get
            Return txtEntry.CharacterCasing
        End Get
        Set(ByVal Value As CharacterCasing)
            txtEntry.CharacterCasing = Value
        End Set
    End Property

    <Browsable(False), DefaultValue(""), _
    Category("Data"), _
    Description("The value from the previous record displayed in the text box. Used for repeats.")> _
    Public Overrides Property PreviousText() As String
        Get
            ' Only the getter masks. The setter still stores the value in the base, but a box with
            ' a PasswordChar reports an empty previous text.
            If txtEntry.PasswordChar = vbNullChar Then ' we don't want to store passwords
                Return MyBase.PreviousText
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            MyBase.PreviousText = Value
        End Set
    End Property

    <Description("Specifies the maximum number of characters that can be entered into the TextBox."), _
    DefaultValue(32767), _
    Category("TextBox")> _
    Public Overrides Property MaxLength() As Integer
        Get
            Return txtEntry.MaxLength
        End Get
        Set(ByVal Value As Integer)
            txtEntry.MaxLength = Value
        End Set
    End Property

    <Category("TextBox"), _
    DefaultValue(False), _
    Browsable(True), _
    Description("If true, the user can't type into this box.")> _
    Public Overrides Property TextBoxReadOnly() As Boolean
        Get
            Return txtEntry.ReadOnly
        End Get
        Set(ByVal Value As Boolean)

            txtEntry.ReadOnly = Value

        End Set
    End Property

    <Category("SearchButtonExtended"), _
    DefaultValue(GetType(SearchImages), "MagnifyingGlass"), _
    Description("The picture on the Search Buttton.")> _
    Public Overrides Property SearchImage() As SearchImages
        Get
            Return MyBase.SearchImage
        End Get
        Set(ByVal Value As SearchImages)
            MyBase.SearchImage = Value
            ' The choice is stored in the base first, then SearchImageSet applies it.
            SearchImageSet(Value)

        End Set
    End Property
#End Region


End Class
