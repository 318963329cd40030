/*
 * Declares a ribbon panel's control collection. It can be enumerated, looked up with a variant
 * index, and extended by adding a button built from a button definition.
 */
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{

    [ComImport]
    [Guid("DE07F599-C9C0-4843-8EFE-D5083EBEFB1D")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CommandControls : IEnumerable
    {
        /// <summary>
        /// The C# default values apply only when a caller leaves arguments out. AddToUserInterface
        /// passes all five explicitly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(50425601)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CommandControl AddButton([In, MarshalAs(UnmanagedType.Interface)] ButtonDefinition ButtonDefinition, [In] bool UseLargeIcon = false, [In] bool ShowText = true, [In, MarshalAs(UnmanagedType.BStr)] string TargetControlInternalName = "", [In] bool InsertBeforeTargetControl = false);

        /// <summary>
        /// Index is marshalled as a VARIANT, so any boxed value can be passed and the host decides
        /// how to interpret it.
        /// </summary>
        [DispId(0)]
        CommandControl this[[In, MarshalAs(UnmanagedType.Struct)] object Index] { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0)][return: MarshalAs(UnmanagedType.Interface)] get; }
    }

}
