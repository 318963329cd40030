/*
 * Declares the host application's automation object as a dispatch-only COM interface. Each
 * property read goes through IDispatch by its DispId rather than by vtable slot, so the DispIds
 * must match the host's. From this object an add-in reaches the event source, the file checks, the
 * command definitions and the ribbon manager that StandardAddInServer uses.
 */
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{
    [ComImport]
    [Guid("70109AA0-63C1-11D2-B78B-0060B0EC020B")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [DefaultMember("Type")]
    public interface Application
    {

        /// <summary>
        /// DispId 0 is the dispatch default value, which matches DefaultMember("Type"), so reading
        /// the object's default value yields its type.
        /// </summary>
        [DispId(0)]
        ObjectTypeEnum Type { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0)] get; }

        [DispId(50331922)]
        ApplicationEvents ApplicationEvents { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50331922)][return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(50331982)]
        FileManager FileManager { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50331982)][return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(50331949)]
        CommandManager CommandManager { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50331949)][return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(50331990)]
        UserInterfaceManager UserInterfaceManager { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50331990)][return: MarshalAs(UnmanagedType.Interface)] get; }
    }

}
