/*
 * Context map passed with events; this interface exposes only its entry count.
 */
namespace Inventor
{
    public interface NameValueMap
    {
        int Count { get; }
    }
}
