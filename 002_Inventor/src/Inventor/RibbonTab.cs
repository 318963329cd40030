/*
 * A ribbon tab, giving access to the panels it contains.
 */
namespace Inventor
{
    public interface RibbonTab
    {
        RibbonPanels RibbonPanels { get; }
    }
}
