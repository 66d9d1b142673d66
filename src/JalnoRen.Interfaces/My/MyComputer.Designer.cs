#pragma warning disable 1591

namespace JalnoRen.Interfaces.My
{
    
    /// <summary>
    /// Allows strongly-typed access to the Computer class capabilities.<!-- For details on using this class see the Microsoft Visual Basic 2005 Common Application Framework.chm help file -->
    /// </summary>
    [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer
    {
        
        [global::System.Diagnostics.DebuggerHidden()]
        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        public MyComputer() : 
                base()
        {
        }
    }
}

#pragma warning restore 1591
