#pragma warning disable 1591

namespace JalnoRen.Interfaces.My {
    
    
    /// <summary>
    /// Provides strongly-typed version of the ApplicationBase class for the current Application.<!-- For details on using this class see the Microsoft Visual Basic 2005 Common Application Framework.chm help file -->
    /// </summary>
    [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    internal class MyApplication : global::Microsoft.VisualBasic.ApplicationServices.ApplicationBase {
    }
}

#pragma warning restore 1591
