/*
 * Declares a calculator tied to a parent control, fed by string button keys and a decimal starting
 * value.
 */
using System;

namespace JalnoRen.Interfaces
{
    [CLSCompliant(false)]
    public interface ISasCalculator
    {
        ISasControls ParentControl { get; set; }
        void PushButton(string Button);
        void StartCalculation(decimal StartingNumber, string CalcButton);
    }
}
