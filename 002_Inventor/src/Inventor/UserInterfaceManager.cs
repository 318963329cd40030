/*
 * Entry point to the ribbons and to user-interface events; Activate uses its events.
 */
namespace Inventor
{
    public interface UserInterfaceManager
    {
        Ribbons Ribbons { get; }
        UserInterfaceEvents UserInterfaceEvents { get; }
    }
}
