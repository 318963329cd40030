/*
 * Declares the host file manager. IsInventorDWG takes a full file name and returns whether the
 * host treats that file as one of its own DWG drawings; StandardAddInServer relies on this to
 * separate those from other DWG files.
 */
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{
    [ComImport]
    [Guid("B00506C6-BEB7-47F6-8B1B-A5CB5DCD09B3")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [DefaultMember("Type")]
    public interface FileManager
    {
        [DispId(0)]
        ObjectTypeEnum Type { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0)] get; }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50378257)]
        bool IsInventorDWG([In, MarshalAs(UnmanagedType.BStr)] string FullFileName);
    }

}
