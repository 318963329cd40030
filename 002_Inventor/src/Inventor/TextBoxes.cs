/*
 * Enumerable text boxes that also report their count.
 */
using System.Collections;

namespace Inventor
{
    public interface TextBoxes : IEnumerable
    {
        int Count { get; }
    }
}
