using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [TypeIdentifier("D98A091D-3A0F-4C3E-B36E-61F62068D488", "Inventor.ApplicationEventsSink_OnOpenDocumentEventHandler")]
    public delegate void ApplicationEventsSink_OnOpenDocumentEventHandler([In, MarshalAs(UnmanagedType.Interface)] _Document DocumentObject, [In, MarshalAs(UnmanagedType.BStr)] string FullDocumentName, [In] EventTimingEnum BeforeOrAfter, [In, MarshalAs(UnmanagedType.Interface)] NameValueMap Context, out HandlingCodeEnum HandlingCode);
}
