/*
 * Enumerable drawing sheets that also report their count.
 */
using System.Collections;

namespace Inventor
{
    public interface Sheets : IEnumerable
    {
        int Count { get; }
    }
}
