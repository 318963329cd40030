/*
 * Handler shape for the ribbon-reset event, which receives only a context map.
 */
namespace Inventor
{
    public delegate void UserInterfaceEventsSink_OnResetRibbonInterfaceEventHandler(NameValueMap Context);
}
