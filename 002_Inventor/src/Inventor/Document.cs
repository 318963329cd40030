/*
 * Declares a host document as a dispatch interface that exposes its object type, its document type
 * and its property sets. Each read is a late-bound IDispatch call by DispId.
 */
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{
    [ComImport]
    [Guid("70109AA1-63C1-11D2-B78B-0060B0EC020B")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [DefaultMember("Type")]
    public interface Document
    {

        [DispId(0)]
        ObjectTypeEnum Type { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0)] get; }

        [DispId(50332172)]
        DocumentTypeEnum DocumentType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50332172)] get; }

        /// <summary>
        /// Returned as a COM interface, so its lifetime is governed by the host's reference
        /// counting.
        /// </summary>
        [DispId(50332191)]
        PropertySets PropertySets { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50332191)][return: MarshalAs(UnmanagedType.Interface)] get; }
    }

}
