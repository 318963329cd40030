/*
 * Signature of the open-document handler. The host passes the document, its full name, the timing
 * phase and a context map, and reads back a handling code.
 */
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    public delegate void ApplicationEventsSink_OnOpenDocumentEventHandler([In, MarshalAs(UnmanagedType.Interface)] _Document DocumentObject, [In, MarshalAs(UnmanagedType.BStr)] string FullDocumentName, [In] EventTimingEnum BeforeOrAfter, [In, MarshalAs(UnmanagedType.Interface)] NameValueMap Context, out HandlingCodeEnum HandlingCode);
}
