/*
 * A named property whose value can be read and replaced.
 */
namespace Inventor
{
    public interface Property
    {
        string Name { get; }
        object Value { get; set; }
    }
}
