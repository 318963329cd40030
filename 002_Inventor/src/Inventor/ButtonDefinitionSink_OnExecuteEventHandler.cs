/*
 * Signature of the handler that runs when a button definition is executed.
 */
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    public delegate void ButtonDefinitionSink_OnExecuteEventHandler([In, MarshalAs(UnmanagedType.Interface)] NameValueMap Context);
}
