// Stand-in for the AutoCAD host's application services, editor, runtime attributes and ribbon
// types that the plug-in calls. The runner (Runner.cs) drives it: documents are opened from the
// stand-in's drawing files, and editor messages and prompts use the runner's console.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.EditorInput;

namespace Autodesk.AutoCAD.ApplicationServices
{
    public class Document
    {
        internal Document(string name, Database database)
        {
            Name = name;
            Database = database;
            Editor = new Editor();
        }

        public string Name { get; internal set; }
        public Database Database { get; }
        public Editor Editor { get; }

        /// <summary>
        /// The returned lock does nothing; AutoCAD's LockDocument locks the document until the
        /// DocumentLock it returns is disposed.
        /// </summary>
        public IDisposable LockDocument() => new Lock();

        private class Lock : IDisposable { public void Dispose() { } }
    }

    public class DocumentCollectionEventArgs : EventArgs
    {
        public DocumentCollectionEventArgs(Document document) { Document = document; }
        public Document Document { get; }
    }

    public delegate void DocumentCollectionEventHandler(object sender, DocumentCollectionEventArgs e);

    public class DocumentCollection : IEnumerable
    {
        private readonly List<Document> documents = new List<Document>();

        public Document MdiActiveDocument { get; internal set; }
        public Document CurrentDocument => MdiActiveDocument;
        public int Count => documents.Count;
        public IEnumerator GetEnumerator() => documents.GetEnumerator();

        public event DocumentCollectionEventHandler DocumentCreated;

        /// <summary>Opens a stand-in drawing file and makes it the active document.</summary>
        public Document Open(string fileName)
        {
            var full = Path.GetFullPath(fileName);
            var doc = new Document(full, DrawingFile.Read(full));
            documents.Add(doc);
            MdiActiveDocument = doc;
            DocumentCreated?.Invoke(this, new DocumentCollectionEventArgs(doc));
            return doc;
        }
    }

    public class SystemVariableChangedEventArgs : EventArgs
    {
        public SystemVariableChangedEventArgs(string name) { Name = name; }
        public string Name { get; }
    }

    public delegate void SystemVariableChangedEventHandler(object sender, SystemVariableChangedEventArgs e);

    /// <summary>The host's menu groups; Item throws for a group that is not loaded.</summary>
    public class MenuGroups
    {
        internal readonly List<string> Loaded = new List<string>();
        public Interop.AcadMenuGroup Item(object index)
        {
            // An integer index is only compared as text with group names, and a missing group
            // gives ArgumentException; AcadMenuGroups.Item also accepts a position and raises a
            // COMException.
            var name = Loaded.FirstOrDefault(n => string.Equals(n, index?.ToString(), StringComparison.OrdinalIgnoreCase));
            if (name == null) throw new ArgumentException("Menu group not found: " + index);
            return new Interop.AcadMenuGroup(name);
        }
    }

    public static class Application
    {
        internal static readonly Dictionary<string, object> Variables = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase)
        {
            ["WSCURRENT"] = "Drafting & Annotation"
        };

        public static DocumentCollection DocumentManager => Core.Application.DocumentManager;
        public static MenuGroups MenuGroups { get; } = new MenuGroups();
        /// <summary>
        /// An unknown name gives null here, whereas AutoCAD's GetSystemVariable throws for a name
        /// it does not know.
        /// </summary>
        public static object GetSystemVariable(string name) => Variables.TryGetValue(name, out var v) ? v : null;

        /// <summary>
        /// Nothing in this stub raises Idle or SystemVariableChanged, so handlers on them never
        /// run, unlike in AutoCAD.
        /// </summary>
        public static event EventHandler Idle;
        public static event SystemVariableChangedEventHandler SystemVariableChanged;
    }
}

namespace Autodesk.AutoCAD.ApplicationServices.Core
{
    public static class Application
    {
        public static DocumentCollection DocumentManager { get; } = new DocumentCollection();
        public static event EventHandler BeginQuit;
        internal static void RaiseBeginQuit() => BeginQuit?.Invoke(null, EventArgs.Empty);
    }
}

namespace Autodesk.AutoCAD.EditorInput
{
    public enum PromptStatus { None = 5000, OK = 5100, Cancel = -5002, Error = -5001 }

    public class PromptSelectionResult
    {
        internal PromptSelectionResult(PromptStatus status, int count) { Status = status; Count = count; }
        public PromptStatus Status { get; }
        public int Count { get; }
    }

    public class Editor
    {
        public void WriteMessage(string message) => Console.Write(message);

        /// <summary>
        /// Asks on the runner's console: a number of objects selects them; an empty line or
        /// anything else cancels, as Esc does.
        /// </summary>
        public PromptSelectionResult GetSelection()
        {
            Console.Write("\nSelect objects: ");
            var answer = Console.ReadLine();
            // No objects are picked: the result carries only a count, whereas AutoCAD's
            // PromptSelectionResult gives the chosen objects as a SelectionSet in Value.
            return int.TryParse(answer, out var n) && n > 0
                ? new PromptSelectionResult(PromptStatus.OK, n)
                : new PromptSelectionResult(PromptStatus.Cancel, 0);
        }
    }
}

namespace Autodesk.AutoCAD.Runtime
{
    public interface IExtensionApplication
    {
        void Initialize();
        void Terminate();
    }

    [Flags]
    public enum CommandFlags { Modal = 0, Transparent = 1, UsePickSet = 2, Redraw = 4, Session = 0x200000 }

    [AttributeUsage(AttributeTargets.Method)]
    public class CommandMethodAttribute : Attribute
    {
        public CommandMethodAttribute(string globalName) { GlobalName = globalName; }
        public CommandMethodAttribute(string groupName, string globalName, string localizedNameId, CommandFlags flags)
        {
            GroupName = groupName;
            GlobalName = globalName;
            LocalizedNameId = localizedNameId;
            Flags = flags;
        }
        public string GroupName { get; }
        public string GlobalName { get; }
        public string LocalizedNameId { get; }
        public CommandFlags Flags { get; }
    }

    [AttributeUsage(AttributeTargets.Method)]
    public class LispFunctionAttribute : Attribute
    {
        public LispFunctionAttribute(string globalName, string localizedNameId)
        {
            GlobalName = globalName;
            LocalizedNameId = localizedNameId;
        }
        public string GlobalName { get; }
        public string LocalizedNameId { get; }
    }

    public class Exception : System.Exception
    {
        public Exception(string message) : base(message) { }
    }
}

namespace Autodesk.AutoCAD.Interop
{
    public class AcadMenuGroup
    {
        internal AcadMenuGroup(string name) { Name = name; }
        public string Name { get; }
    }

    /// <summary>The application object the runner registers as "AutoCAD.Application".</summary>
    public class AcadApplication : Com.IAutomationObject
    {
        public string Name => "AutoCAD";
        /// <summary>
        /// Returns the managed Document here, whereas AutoCAD's COM ActiveDocument is an
        /// AcadDocument.
        /// </summary>
        public object ActiveDocument => ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument;
    }
}

namespace Autodesk.AutoCAD.Internal
{
    public static class Utils
    {
        /// <summary>
        /// Does nothing here; AutoCAD's FlushGraphics pushes pending graphics updates to the
        /// screen.
        /// </summary>
        public static void FlushGraphics() { }
    }
}

namespace Autodesk.AutoCAD.Geometry { }

namespace Autodesk.AutoCAD.Windows.ToolPalette { }
