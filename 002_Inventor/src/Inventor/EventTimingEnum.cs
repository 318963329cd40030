/*
 * Event phases that the host reports to handlers. StandardAddInServer acts on kBefore for quit and
 * on kAfter for open.
 */
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [Guid("0B18EEF4-8293-11D2-B770-0060B0F159EF")]
    public enum EventTimingEnum
    {
        kBefore = 0x1001,
        kAfter = 0x1002,
        kAbort = 0x1003
    }
}
