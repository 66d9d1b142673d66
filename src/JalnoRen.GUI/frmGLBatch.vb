Imports System.Data.SqlClient

Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports NortaNix

''' <summary>
''' Batch maintenance form class.
''' </summary>     
<CLSCompliant(False)> _
Public Class frmGlBatch

   Public Sub New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub

#Region "Form Functions and Methods"

   ''' <summary>
   ''' Initialize form.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>           
   Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      ' Initialize form
      FormSearchParameters()

   End Sub

   ''' <summary>
   ''' Search parameters.
   ''' </summary>
   Protected Overridable Sub FormSearchParameters()

      ' VB array bounds are upper indexes, so (1) gives two slots, one per parameter below;
      ' adding a filter means raising the bound.
      SearchParameters = New SqlClient.SqlParameter(1) {}
      SearchParameters(0) = New SqlParameter("@BatchType", BatchType.ToString)
      ' Together with @BatchType, this limits the search to unposted batches of this form's
      ' type.
      SearchParameters(1) = New SqlParameter("@Posted", False)

   End Sub

   ''' <summary>
   ''' Save batch data.
   ''' </summary>
   ''' <param name="e"></param>           
   Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

      ' Every save clears Closed, so a saved batch is left open.
      dcMainDataControl.EditDataRow(SU.Fields.Closed.ToString) = False

   End Sub
#End Region

End Class
