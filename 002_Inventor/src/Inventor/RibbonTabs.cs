/*
 * Enumerable tabs of a ribbon, indexed by an object key.
 */
using System.Collections;

namespace Inventor
{
    public interface RibbonTabs : IEnumerable
    {
        RibbonTab this[object Index] { get; }
    }
}
