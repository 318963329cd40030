/*
 * Enumerable panels of a tab; Add creates one, optionally placed relative to a named target panel.
 */
using System.Collections;

namespace Inventor
{
    public interface RibbonPanels : IEnumerable
    {
        RibbonPanel Add(string DisplayName, string InternalName, string ClientId, string TargetPanelInternalName = "", bool InsertBeforeTargetPanel = false);
    }
}
