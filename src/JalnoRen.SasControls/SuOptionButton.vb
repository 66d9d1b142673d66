Option Compare Text
Option Explicit On
Option Strict On
Imports System.Windows.Forms

''' <summary>
''' A plain option button.
''' </summary>
Public Class SuOptionButton
    Inherits System.Windows.Forms.RadioButton

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates the components container that Dispose releases.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

End Class
