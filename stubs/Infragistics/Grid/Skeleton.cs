// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
namespace Infragistics.Win.UltraWinGrid
{
    public partial class UltraGridCell { }
    public partial class UltraGridColumn { }
    public partial class UltraGridRow { }
    public partial class UltraCombo : System.Windows.Forms.Control { }
    public partial class ErrorEventArgs : System.EventArgs { }
}
