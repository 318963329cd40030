/*
 * Raises the ribbon-reset event, which Activate hooks to UiEvents_OnResetRibbonInterface.
 */
namespace Inventor
{
    public interface UserInterfaceEvents
    {
        event UserInterfaceEventsSink_OnResetRibbonInterfaceEventHandler OnResetRibbonInterface;
    }
}
