''' <summary>
''' Post Batch form.
''' </summary>     
<CLSCompliant(False)> _
Public Class frmGlBatchPost

   ''' <summary>
   ''' Posting behaviour comes from the designer settings and the inherited frmSuBatchPost.
   ''' </summary>
   Public Sub New()
      InitializeComponent()
   End Sub

End Class
