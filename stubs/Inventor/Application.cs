// Stand-in for the Inventor application: it implements the Inventor interfaces that the add-in
// carries (002/src/Inventor) and the members the add-in reaches through dynamic (ActiveDocument,
// TransactionManager). Documents come from the stand-in's drawing files (DrawingFile.cs).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Inventor;

namespace InventorStandIn
{
    public class InventorApplication : Inventor.Application, Com.IAutomationObject
    {
        public ObjectTypeEnum Type => ObjectTypeEnum.kApplicationObject;
        public Events Events { get; } = new Events();
        public ApplicationEvents ApplicationEvents => Events;
        public FileManager FileManager { get; } = new Files();
        public CommandManager CommandManager { get; } = new Commands();
        public UserInterface UserInterface { get; } = new UserInterface();
        public UserInterfaceManager UserInterfaceManager => UserInterface;
        public Transactions TransactionManager { get; } = new Transactions();
        public DrawingDocument ActiveDocument { get; set; }
    }

    public class Site : ApplicationAddInSite
    {
        public Site(Inventor.Application application) { Application = application; }
        public ObjectTypeEnum Type => ObjectTypeEnum.kApplicationObject;
        public Inventor.Application Application { get; }
    }

    public class Context : NameValueMap
    {
        public int Count => 0;
    }

    public class Events : ApplicationEvents
    {
        public event ApplicationEventsSink_OnOpenDocumentEventHandler OnOpenDocument;
        public event ApplicationEventsSink_OnQuitEventHandler OnQuit;

        public HandlingCodeEnum Open(_Document document, string file, EventTimingEnum timing)
        {
            var code = HandlingCodeEnum.kEventNotHandled;
            OnOpenDocument?.Invoke(document, file, timing, new Context(), out code);
            return code;
        }

        public HandlingCodeEnum Quit(EventTimingEnum timing)
        {
            var code = HandlingCodeEnum.kEventNotHandled;
            OnQuit?.Invoke(timing, new Context(), out code);
            return code;
        }
    }

    /// <summary>A .dwg is Inventor's when it is in this stand-in's drawing format.</summary>
    public class Files : FileManager
    {
        public ObjectTypeEnum Type => ObjectTypeEnum.kApplicationObject;
        public bool IsInventorDWG(string FullFileName) => DrawingFile.IsInventor(FullFileName);
    }

    public class Commands : CommandManager
    {
        public ObjectTypeEnum Type => ObjectTypeEnum.kApplicationObject;
        public Definitions Definitions { get; } = new Definitions();
        public ControlDefinitions ControlDefinitions => Definitions;
    }

    public class Definitions : List<ControlDefinition>, ControlDefinitions
    {
        public ControlDefinition this[object Index] => Index is int i ? base[i - 1] : this.First(d => d.InternalName == (string)Index);

        /// <summary>
        /// Classification, ClientId, both icons and ButtonDisplay are ignored; only the names and
        /// texts are kept on the new Button.
        /// </summary>
        public ButtonDefinition AddButtonDefinition(string DisplayName, string InternalName, CommandTypesEnum Classification, object ClientId,
            string DescriptionText, string ToolTipText, object StandardIcon, object LargeIcon, ButtonDisplayEnum ButtonDisplay)
        {
            var button = new Button(DisplayName, InternalName, DescriptionText, ToolTipText);
            Add(button);
            return button;
        }
    }

    public class Button : ButtonDefinition
    {
        public Button(string display, string name, string description, string tip)
        {
            DisplayName = display;
            InternalName = name;
            Description = description;
            ToolTip = tip;
        }

        public string DisplayName { get; }
        public string InternalName { get; }
        public string Description { get; }
        public string ToolTip { get; }
        public event ButtonDefinitionSink_OnExecuteEventHandler OnExecute;
        public event ButtonDefinitionSink_OnHelpEventHandler OnHelp;

        public void Execute() => OnExecute?.Invoke(new Context());

        public HandlingCodeEnum Help()
        {
            var code = HandlingCodeEnum.kEventNotHandled;
            OnHelp?.Invoke(new Context(), out code);
            return code;
        }
    }

    public class UserInterface : UserInterfaceManager, UserInterfaceEvents
    {
        public RibbonList Ribbons { get; } = new RibbonList();
        Ribbons UserInterfaceManager.Ribbons => Ribbons;
        public UserInterfaceEvents UserInterfaceEvents => this;
        public event UserInterfaceEventsSink_OnResetRibbonInterfaceEventHandler OnResetRibbonInterface;

        /// <summary>As the host does when the ribbon is reset: its panels go, then add-ins are asked.</summary>
        public void Reset()
        {
            foreach (var tab in Ribbons.SelectMany(r => r.Tabs)) tab.Panels.Clear();
            OnResetRibbonInterface?.Invoke(new Context());
        }
    }

    public class RibbonList : List<RibbonBar>, Ribbons
    {
        public RibbonList()
        {
            foreach (var name in new[] { "ZeroDoc", "Part", "Assembly", "Drawing" }) Add(new RibbonBar(name));
        }
        public Ribbon this[object Index] => this.First(r => r.Name == (string)Index);
    }

    public class RibbonBar : Ribbon
    {
        public RibbonBar(string name) { Name = name; }
        public string Name { get; }
        /// <summary>
        /// Each ribbon gets the same two tabs, far fewer than Inventor's, so asking the TabList
        /// indexer for any other tab name fails.
        /// </summary>
        public List<Tab> Tabs { get; } = new List<Tab> { new Tab("id_TabPlaceViews"), new Tab("id_TabAnnotate") };
        public RibbonTabs RibbonTabs => new TabList(Tabs);
    }

    public class TabList : RibbonTabs
    {
        private readonly List<Tab> tabs;
        public TabList(List<Tab> tabs) { this.tabs = tabs; }
        public RibbonTab this[object Index] => tabs.First(t => t.InternalName == (string)Index);
        public IEnumerator GetEnumerator() => tabs.GetEnumerator();
    }

    public class Tab : RibbonTab, RibbonPanels
    {
        public Tab(string name) { InternalName = name; }
        public string InternalName { get; }
        public List<Panel> Panels { get; } = new List<Panel>();
        public RibbonPanels RibbonPanels => this;
        public IEnumerator GetEnumerator() => Panels.GetEnumerator();

        /// <summary>
        /// TargetPanelInternalName, InsertBeforeTargetPanel and ClientId are ignored, so the panel
        /// always goes last, where Inventor would place it beside the target panel.
        /// </summary>
        public RibbonPanel Add(string DisplayName, string InternalName, string ClientId, string TargetPanelInternalName, bool InsertBeforeTargetPanel)
        {
            var panel = new Panel(DisplayName, InternalName);
            Panels.Add(panel);
            return panel;
        }
    }

    public class Panel : RibbonPanel, CommandControls
    {
        public Panel(string display, string name)
        {
            DisplayName = display;
            InternalName = name;
        }
        public string DisplayName { get; }
        public string InternalName { get; }
        public List<Control> Controls { get; } = new List<Control>();
        public CommandControls CommandControls => this;
        public CommandControl this[object Index] => Controls[(int)Index - 1];
        public IEnumerator GetEnumerator() => Controls.GetEnumerator();

        /// <summary>
        /// UseLargeIcon, ShowText and the target control are ignored, and the control is always
        /// appended, while Inventor places it before or after the named target.
        /// </summary>
        public CommandControl AddButton(ButtonDefinition ButtonDefinition, bool UseLargeIcon, bool ShowText, string TargetControlInternalName, bool InsertBeforeTargetControl)
        {
            var control = new Control(ButtonDefinition);
            Controls.Add(control);
            return control;
        }
    }

    public class Control : CommandControl
    {
        public Control(ControlDefinition definition) { ControlDefinition = definition; }
        public ControlDefinition ControlDefinition { get; }
    }

    public class Transactions
    {
        /// <summary>
        /// Only this stub's DrawingDocument works here, and any other Document fails the cast,
        /// whereas Inventor starts a transaction on any document.
        /// </summary>
        public Change StartTransaction(Inventor.Document Document, string DisplayName) => ((DrawingDocument)Document).Start(DisplayName);
    }

    /// <summary>Keeps the prompted texts it changes and puts them back on Abort.</summary>
    public class Change : Transaction
    {
        private readonly DrawingDocument document;
        internal readonly List<Action> Undo = new List<Action>();

        internal Change(DrawingDocument document, string name)
        {
            this.document = document;
            DisplayName = name;
        }

        public string DisplayName { get; }
        public void End() => document.Finish(this);

        public void Abort()
        {
            for (int i = Undo.Count - 1; i >= 0; i--) Undo[i]();
            document.Finish(this);
        }
    }
}
