/*
 * Declares the host command manager, reached through Application.CommandManager. Its
 * ControlDefinitions property is where button definitions are created and looked up.
 */
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using Inventor;

namespace Inventor
{
    [ComImport]
    [Guid("9C88D3A9-C3EB-11D3-B79E-0060B0F159EF")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [DefaultMember("Type")]
    public interface CommandManager
    {
        [DispId(0)]
        ObjectTypeEnum Type { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0)] get; }

        [DispId(50344733)]
        ControlDefinitions ControlDefinitions { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(50344733)][return: MarshalAs(UnmanagedType.Interface)] get; }
    }

}
