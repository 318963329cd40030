/*
 * A command's shown name and internal name, the base of ButtonDefinition.
 */
namespace Inventor
{
    public interface ControlDefinition
    {
        string DisplayName { get; }
        string InternalName { get; }
    }
}
