''' <summary>
''' 01/02/2010
'''	This form is an edit box for text.
''' </summary>
''' <remarks></remarks>
<CLSCompliant(False)> _
Public Class frmRwTextEditor
    Inherits SasBaseClasses.frmMiscBase

    ''' <summary>
    ''' Shows the form as a dialog to edit the text
    '''	strFormCaption - For the Form Caption
    ''' </summary>
    ''' <param name="strFormCaption"></param>
    ''' <returns></returns>
    ''' <remarks>OK</remarks>
    Public Function ShowForm(strFormCaption As String) As Boolean

        'Set the form caption
        Me.Text = strFormCaption

        'Show the form
        Me.ShowDialog()

        'Evaluate OK flag
        If _OK = True Then

            Return True

        End If

        'Must have pressed cancel
        Return Nothing

    End Function

    ''' <summary>
    ''' Property accepts the text to be edited
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>OK</remarks>
    Public Property TextEdit() As String

        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set


    End Property
    Private _Text As String
    Private Sub frmLabel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The box is filled only on Load, so TextEdit must be set before ShowForm is called.
        txtText.Text = _Text
    End Sub
    ''' <summary>
    ''' We canceled, set ok flag to false
    ''' </summary>
    ''' <remarks>OK</remarks>
    Protected Overrides Sub RecordCancel()

        ' Cancel leaves TextEdit holding the caller's original text.
        _OK = False

        Me.Close()

    End Sub


    ''' <summary>
    ''' We saved, set ok flag to true and store the text.
    ''' </summary>
    ''' <remarks>OK</remarks>
    Protected Overrides Sub RecordSave(ByVal Clear As Boolean)

        ' ShowForm reads this flag once ShowDialog returns, so it must be set before Close ends
        ' the dialog.
        _OK = True

        ' Copied back before closing so the caller can read the edited text from TextEdit after
        ' ShowForm returns.
        Me.TextEdit = txtText.Text

        Me.Close()

    End Sub
    Private _OK As Boolean

End Class
