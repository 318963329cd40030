/*
 * Signature of the quit handler: it takes a timing phase and a context and returns a handling
 * code.
 */
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    public delegate void ApplicationEventsSink_OnQuitEventHandler([In] EventTimingEnum BeforeOrAfter, [In, MarshalAs(UnmanagedType.Interface)] NameValueMap Context, out HandlingCodeEnum HandlingCode);
}
