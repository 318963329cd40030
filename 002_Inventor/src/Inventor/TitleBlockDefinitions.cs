/*
 * Enumerable title block definitions that also report their count.
 */
using System.Collections;

namespace Inventor
{
    public interface TitleBlockDefinitions : IEnumerable
    {
        int Count { get; }
    }
}
