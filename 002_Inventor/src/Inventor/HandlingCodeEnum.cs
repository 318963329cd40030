using System;
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [TypeIdentifier("D98A091D-3A0F-4C3E-B36E-61F62068D488", "Inventor.HandlingCodeEnum")]
    [Guid("70109AAE-63C1-11D2-B78B-0060B0EC020B")]
    public enum HandlingCodeEnum
    {
        kEventHandled = 0x201,
        kEventNotHandled = 514,
        kEventCanceled = 515
    }
}
