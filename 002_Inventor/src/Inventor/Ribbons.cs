/*
 * Enumerable ribbons of the user interface, indexed by an object key.
 */
using System.Collections;

namespace Inventor
{
    public interface Ribbons : IEnumerable
    {
        Ribbon this[object Index] { get; }
    }
}
