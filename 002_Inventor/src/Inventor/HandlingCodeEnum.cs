/*
 * Handling results that a handler returns to the host. The help handler reports kEventHandled.
 */
using System;
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [Guid("70109AAE-63C1-11D2-B78B-0060B0EC020B")]
    public enum HandlingCodeEnum
    {
        /// <summary>
        /// Written in hex, this is 513, so the three codes run consecutively from 513 to 515.
        /// </summary>
        kEventHandled = 0x201,
        kEventNotHandled = 514,
        kEventCanceled = 515
    }
}
