/*
 * One ribbon, reached through Ribbons, giving access to its tabs.
 */
namespace Inventor
{
    public interface Ribbon
    {
        RibbonTabs RibbonTabs { get; }
    }
}
