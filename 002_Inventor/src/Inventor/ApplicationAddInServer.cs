/*
 * Declares the contract the host calls on an add-in. Activate receives the site and a first-time
 * flag, Deactivate runs on unload, and ExecuteCommand takes a numeric command id. The Automation
 * property hands other COM clients an object marshalled as IDispatch.
 */
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{
    [ComImport]
    [Guid("E3571293-DB40-11D2-B783-0060B0F159EF")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ApplicationAddInServer
    {
        [DispId(50336257)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Activate([In, MarshalAs(UnmanagedType.Interface)] ApplicationAddInSite AddInSiteObject, [In] bool FirstTime);

        [DispId(50336258)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Deactivate();

        [DispId(50336259)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ExecuteCommand([In] int CommandID);

        [DispId(50336260)]
        object Automation { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50336260)][return: MarshalAs(UnmanagedType.IDispatch)] get; }
    }

}
