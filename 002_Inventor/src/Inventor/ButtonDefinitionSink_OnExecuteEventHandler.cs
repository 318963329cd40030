using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [TypeIdentifier("D98A091D-3A0F-4C3E-B36E-61F62068D488", "Inventor.ButtonDefinitionSink_OnExecuteEventHandler")]
    public delegate void ButtonDefinitionSink_OnExecuteEventHandler([In, MarshalAs(UnmanagedType.Interface)] NameValueMap Context);
}
