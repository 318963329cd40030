/*
 * A document, of which this interface exposes only the full file name.
 */
namespace Inventor
{
    public interface _Document
    {
        string FullFileName { get; }
    }
}
