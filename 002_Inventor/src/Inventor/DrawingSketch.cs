/*
 * Declares a drawing sketch as a dispatch interface. Besides the usual Type default member, its
 * TextBoxes property gives access to the sketch's text boxes.
 */
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{
    [ComImport]
    [Guid("1644E1D5-9BD5-11D5-8DF7-0010B541CAA8")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [DefaultMember("Type")]
    public interface DrawingSketch
    {
        [DispId(0)]
        ObjectTypeEnum Type { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0)] get; }

        [DispId(83890716)]
        TextBoxes TextBoxes { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(83890716)][return: MarshalAs(UnmanagedType.Interface)] get; }
    }

}
