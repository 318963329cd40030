/*
 * Enumerable collection of property sets, indexed by an object key.
 */
using System.Collections;

namespace Inventor
{
    public interface PropertySets : IEnumerable
    {
        PropertySet this[object Index] { get; }
    }
}
