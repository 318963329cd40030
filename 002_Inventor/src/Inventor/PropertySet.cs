/*
 * An enumerable, named set of properties; Add takes the value first, then the name.
 */
using System.Collections;

namespace Inventor
{
    public interface PropertySet : IEnumerable
    {
        string Name { get; }
        Property Add(object PropValue, object Name);
    }
}
