// Stand-in for the Revit API members that the add-in calls. A project is kept in memory: project
// information parameters, title block types, sheets and the title blocks placed on them, read from
// and written to the stand-in's own text format (ProjectFile.cs). Transactions record the
// parameters they change and put them back on RollBack.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public enum BuiltInCategory { OST_TitleBlocks = -2000280, OST_Sheets = -2003100 }

    public class ElementId
    {
        public ElementId(int id) { IntegerValue = id; }
        public int IntegerValue { get; }
        public override bool Equals(object obj) => obj is ElementId e && e.IntegerValue == IntegerValue;
        public override int GetHashCode() => IntegerValue;
    }

    public class Definition
    {
        internal Definition(string name) { Name = name; }
        public string Name { get; }
    }

    public class Parameter
    {
        private readonly Element owner;
        private string value;

        internal Parameter(Element owner, string name, string value)
        {
            this.owner = owner;
            Definition = new Definition(name);
            this.value = value;
        }

        public Definition Definition { get; }
        public string AsString() => value;

        /// <summary>Changes the value; only inside a started transaction, as in the host.</summary>
        public bool Set(string value)
        {
            var transaction = owner.Document.Started ?? throw new InvalidOperationException("Modification of the document is forbidden outside a transaction.");
            transaction.Remember(this, this.value);
            this.value = value;
            // True is returned for any text, while Revit's Parameter.Set can return false when the
            // value is not set.
            return true;
        }

        internal void PutBack(string old) => value = old;
    }

    public class ParameterSet : IEnumerable
    {
        internal readonly List<Parameter> Items = new List<Parameter>();
        public int Size => Items.Count;
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class Element
    {
        internal Element(Document document, string name)
        {
            Document = document;
            Name = name;
            Id = new ElementId(document.Elements.Count + 1);
            document.Elements.Add(this);
        }

        public Document Document { get; }
        public ElementId Id { get; }
        /// <summary>
        /// Unlike Revit, which refuses changes to a document outside a transaction, a name set here
        /// needs none and RollBack does not put it back.
        /// </summary>
        public virtual string Name { get; set; }
        public ParameterSet Parameters { get; } = new ParameterSet();
        public Category Category { get; internal set; }
        internal ElementId OwnerViewId { get; set; }
        internal virtual bool IsType => false;

        public Parameter LookupParameter(string name) => Parameters.Items.FirstOrDefault(p => p.Definition.Name == name);

        internal Parameter AddParameter(string name, string value)
        {
            var parameter = new Parameter(this, name, value);
            Parameters.Items.Add(parameter);
            return parameter;
        }
    }

    public class Category
    {
        internal Category(BuiltInCategory id, string name) { Id = id; Name = name; }
        internal BuiltInCategory Id { get; }
        public string Name { get; }
    }

    public class ProjectInfo : Element
    {
        internal ProjectInfo(Document document) : base(document, "Project Information") { }
    }

    public class ElementType : Element
    {
        internal ElementType(Document document, string name) : base(document, name) { }
        internal override bool IsType => true;
    }

    /// <summary>A title block type: its family's parameters are given to each placed instance.</summary>
    public class FamilySymbol : ElementType
    {
        internal FamilySymbol(Document document, string name) : base(document, name) { }
        internal readonly List<string> InstanceParameters = new List<string>();
    }

    public class FamilyInstance : Element
    {
        internal FamilyInstance(Document document, FamilySymbol symbol) : base(document, symbol.Name) { Symbol = symbol; }
        public FamilySymbol Symbol { get; }
    }

    public class View : Element
    {
        internal View(Document document, string name) : base(document, name) { }
    }

    public class ViewSheet : View
    {
        internal ViewSheet(Document document, string number, string name) : base(document, name) { SheetNumber = number; }
        /// <summary>
        /// As with Name, this can be set with no transaction started, and RollBack does not undo
        /// it.
        /// </summary>
        public string SheetNumber { get; set; }
    }

    public class Document
    {
        internal readonly List<Element> Elements = new List<Element>();
        internal Transaction Started;

        internal Document(string pathName)
        {
            PathName = pathName;
            ProjectInformation = new ProjectInfo(this);
        }

        public string PathName { get; internal set; }
        public string Title => System.IO.Path.GetFileNameWithoutExtension(PathName);
        public ProjectInfo ProjectInformation { get; }
    }

    public class FilteredElementCollector : IEnumerable<Element>
    {
        private IEnumerable<Element> elements;

        public FilteredElementCollector(Document document) { elements = document.Elements; }

        /// <summary>
        /// Revit's collector for a view gives the elements visible in that view, while this one
        /// gives only the elements whose owner view is that view.
        /// </summary>
        public FilteredElementCollector(Document document, ElementId viewId)
        {
            elements = document.Elements.Where(e => viewId.Equals(e.OwnerViewId));
        }

        public FilteredElementCollector OfClass(Type type)
        {
            elements = elements.Where(type.IsInstanceOfType).ToList();
            return this;
        }

        public FilteredElementCollector OfCategory(BuiltInCategory category)
        {
            elements = elements.Where(e => e.Category != null && e.Category.Id == category).ToList();
            return this;
        }

        public FilteredElementCollector WhereElementIsElementType()
        {
            elements = elements.Where(e => e.IsType).ToList();
            return this;
        }

        public FilteredElementCollector WhereElementIsNotElementType()
        {
            elements = elements.Where(e => !e.IsType).ToList();
            return this;
        }

        /// <summary>
        /// Unlike Revit, which throws when elements are taken from a collector that has no filter
        /// applied, this gives every element of the document.
        /// </summary>
        public IList<Element> ToElements() => elements.ToList();
        public IEnumerator<Element> GetEnumerator() => elements.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public enum TransactionStatus { Uninitialized, Started, RolledBack, Committed }

    public class Transaction : IDisposable
    {
        private readonly Document document;
        private readonly List<KeyValuePair<Parameter, string>> saved = new List<KeyValuePair<Parameter, string>>();

        public Transaction(Document document, string name)
        {
            this.document = document;
            Name = name;
        }

        public string Name { get; }
        public TransactionStatus Status { get; private set; } = TransactionStatus.Uninitialized;

        public TransactionStatus Start()
        {
            if (document.Started != null) throw new InvalidOperationException("A transaction is already started.");
            document.Started = this;
            return Status = TransactionStatus.Started;
        }

        internal void Remember(Parameter parameter, string old)
        {
            if (saved.All(s => s.Key != parameter)) saved.Add(new KeyValuePair<Parameter, string>(parameter, old));
        }

        public TransactionStatus Commit() => Finish(TransactionStatus.Committed);

        public TransactionStatus RollBack()
        {
            foreach (var s in saved) s.Key.PutBack(s.Value);
            return Finish(TransactionStatus.RolledBack);
        }

        private TransactionStatus Finish(TransactionStatus status)
        {
            if (Status != TransactionStatus.Started) throw new InvalidOperationException("The transaction has not been started.");
            document.Started = null;
            return Status = status;
        }

        public void Dispose()
        {
            if (Status == TransactionStatus.Started) RollBack();
        }
    }
}

namespace Autodesk.Revit.Attributes
{
    public enum TransactionMode { Manual = 1, ReadOnly = 2 }

    [AttributeUsage(AttributeTargets.Class)]
    public class TransactionAttribute : Attribute
    {
        public TransactionAttribute(TransactionMode mode) { Mode = mode; }
        public TransactionMode Mode { get; }
    }
}

namespace Autodesk.Revit.UI
{
    public enum Result { Failed = -1, Succeeded = 0, Cancelled = 1 }

    public interface IExternalCommand
    {
        Result Execute(ExternalCommandData commandData, ref string message, DB.ElementSet elements);
    }

    public class UIDocument
    {
        internal UIDocument(DB.Document document) { Document = document; }
        public DB.Document Document { get; }
    }

    public class UIApplication
    {
        public UIDocument ActiveUIDocument { get; internal set; }
    }

    public class ExternalCommandData
    {
        internal ExternalCommandData(UIApplication application) { Application = application; }
        public UIApplication Application { get; }
    }
}

namespace Autodesk.Revit.DB
{
    public class ElementSet : IEnumerable
    {
        private readonly List<Element> items = new List<Element>();
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    /// <summary>The application object the runner registers as "Revit.Application".</summary>
    public class RevitApplication : Com.IAutomationObject
    {
        /// <summary>
        /// A fixed value here, while Revit's VersionName names the product and its release.
        /// </summary>
        public string VersionName => "Revit";
    }
}
