namespace IniFile.My {
    using System.CodeDom.Compiler;
    
    using System.ComponentModel;
    
    using System.Diagnostics;

    [EditorBrowsableAttribute(EditorBrowsableState.Never)]
    [GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer {
        [EditorBrowsableAttribute(EditorBrowsableState.Never)]
        [DebuggerHiddenAttribute()]
        public MyComputer() : 
                base() {
        }
    }
}
