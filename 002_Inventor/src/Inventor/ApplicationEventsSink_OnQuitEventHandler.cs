using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [TypeIdentifier("D98A091D-3A0F-4C3E-B36E-61F62068D488", "Inventor.ApplicationEventsSink_OnQuitEventHandler")]
    public delegate void ApplicationEventsSink_OnQuitEventHandler([In] EventTimingEnum BeforeOrAfter, [In, MarshalAs(UnmanagedType.Interface)] NameValueMap Context, out HandlingCodeEnum HandlingCode);
}
