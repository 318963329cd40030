// Stand-in for the ribbon types of Autodesk.Windows that the plug-in names. The ribbon is kept as
// plain objects; the button's WPF image and orientation types come from WPF, which Mono lacks, so
// code that sets them is followed through the source only.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;

namespace Autodesk.Windows
{
    public static class ComponentManager
    {
        /// <summary>
        /// The ribbon exists from the start here, whereas AutoCAD's ComponentManager.Ribbon is null
        /// until the ribbon has been created.
        /// </summary>
        public static RibbonControl Ribbon { get; } = new RibbonControl();
    }

    public class RibbonControl
    {
        /// <summary>
        /// Holds only a Home tab at first, whereas the host's ribbon shows the tabs of the current
        /// workspace.
        /// </summary>
        public List<RibbonTab> Tabs { get; } = new List<RibbonTab> { new RibbonTab { Id = "ID_TabHome", Title = "Home" } };
        public RibbonTab ActiveTab { get; set; }
        public RibbonTab FindTab(string id) => Tabs.FirstOrDefault(t => t.Id == id);
    }

    public class RibbonTab
    {
        public string Title { get; set; }
        public string Id { get; set; }
        public bool IsContextualTab { get; set; }
        public bool IsVisible { get; set; }
        public bool IsActive { get; set; }
        public List<RibbonPanel> Panels { get; } = new List<RibbonPanel>();
    }

    public class RibbonPanel
    {
        public RibbonPanelSource Source { get; set; }
    }

    public class RibbonPanelSource
    {
        public string Title { get; set; }
        public List<RibbonItem> Items { get; } = new List<RibbonItem>();
    }

    public class RibbonItem
    {
        public string Text { get; set; }
    }

    public class RibbonRowPanel : RibbonItem
    {
        public bool IsTopJustified { get; set; }
        public List<RibbonItem> Items { get; } = new List<RibbonItem>();
    }

    public enum RibbonItemSize { Standard = 0, Large = 1 }

    public class RibbonToolTip
    {
        public Uri HelpSource { get; set; }
        public string Command { get; set; }
        public string Title { get; set; }
        public object Content { get; set; }
        public bool IsHelpEnabled { get; set; }
    }

    public class RibbonButton : RibbonItem
    {
        public System.Windows.Media.ImageSource Image { get; set; }
        public System.Windows.Media.ImageSource LargeImage { get; set; }
        public bool ShowText { get; set; }
        public bool ShowImage { get; set; }
        public RibbonItemSize Size { get; set; }
        public System.Windows.Controls.Orientation Orientation { get; set; }
        public object ToolTip { get; set; }
        public ICommand CommandHandler { get; set; }
    }
}
