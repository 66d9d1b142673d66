''' <summary>
''' Dialog that frmFaRooms shows modally after setting its business layer and room field names.
''' </summary>
<CLSCompliant(False)> _
Public Class frmFaRoomsCombine

End Class
