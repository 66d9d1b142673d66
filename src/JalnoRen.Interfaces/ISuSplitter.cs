/*
 * Lets a form ask whether a splitter has moved, read or set its distance, and fix its position.
 */
using System;
using System.Windows.Forms;

namespace JalnoRen.Interfaces
{
    [CLSCompliant(false)]
    public interface ISuSplitter
    {
        ISasForms SasForm { get; set; }
        bool SplitterHasMoved();
        int GetSplitterDistance();
        void SetSplitterDistance(int Distance);
        void FixPosition();
    }
}
