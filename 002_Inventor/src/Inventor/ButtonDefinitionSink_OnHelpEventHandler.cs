/*
 * Signature of a button's help handler, which reports a handling code back.
 */
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    public delegate void ButtonDefinitionSink_OnHelpEventHandler([In, MarshalAs(UnmanagedType.Interface)] NameValueMap Context, out HandlingCodeEnum HandlingCode);
}
