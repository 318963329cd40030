/*
 * Declares the collection of command definitions. It can be enumerated, indexed by a variant key,
 * and used as a factory: AddButtonDefinition creates a button from display and internal names, a
 * classification, an optional client id, description and tooltip text, and icons.
 */
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{

    [ComImport]
    [Guid("B9D982C4-3FFF-4796-AD6D-C6D1F16D7BA9")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ControlDefinitions : IEnumerable
    {
        [DispId(0)]
        ControlDefinition this[[In, MarshalAs(UnmanagedType.Struct)] object Index] { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0)][return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// Parameters marked Optional without a default are sent as missing when omitted. The icon
        /// parameters are VARIANTs, so an IPictureDisp such as PictureDispConverter produces can be
        /// passed in them. ButtonDisplay falls back to kDisplayTextInLearningMode.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(50371330)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ButtonDefinition AddButtonDefinition([In, MarshalAs(UnmanagedType.BStr)] string DisplayName, [In, MarshalAs(UnmanagedType.BStr)] string InternalName, [In] CommandTypesEnum Classification, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ClientId, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string DescriptionText, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string ToolTipText, [In, Optional, MarshalAs(UnmanagedType.Struct)] object StandardIcon, [In, Optional, MarshalAs(UnmanagedType.Struct)] object LargeIcon, [In] ButtonDisplayEnum ButtonDisplay = ButtonDisplayEnum.kDisplayTextInLearningMode);
    }

}
