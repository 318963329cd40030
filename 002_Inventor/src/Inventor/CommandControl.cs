/*
 * A placed ribbon control, giving access to the definition it shows.
 */
namespace Inventor
{
    public interface CommandControl
    {
        ControlDefinition ControlDefinition { get; }
    }
}
