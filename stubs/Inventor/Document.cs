// Stand-in for an Inventor document: user-defined properties, title block definitions with their
// text boxes, and sheets with their title blocks and prompted texts.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Inventor;

namespace InventorStandIn
{
    public class DrawingDocument : Document, _Document
    {
        private Change open;

        public DrawingDocument(string fullFileName, DocumentTypeEnum type)
        {
            FullFileName = fullFileName;
            DocumentType = type;
        }

        public ObjectTypeEnum Type => ObjectTypeEnum.kDocumentObject;
        public string FullFileName { get; set; }
        public string DisplayName => FullFileName == "" ? "Drawing1" : System.IO.Path.GetFileName(FullFileName);
        public DocumentTypeEnum DocumentType { get; }
        public Sets Sets { get; } = new Sets();
        public PropertySets PropertySets => Sets;
        public Definitions2 Definitions { get; } = new Definitions2();
        public TitleBlockDefinitions TitleBlockDefinitions => Definitions;
        public SheetList SheetList { get; } = new SheetList();
        public Sheets Sheets => SheetList;

        internal Change Start(string name) => open = new Change(this, name);
        internal void Finish(Change change) { if (open == change) open = null; }
        internal void Changed(Action undo) => open?.Undo.Add(undo);
    }

    public class Sets : PropertySets
    {
        public Set UserDefined { get; } = new Set("Inventor User Defined Properties");
        /// <summary>
        /// Only the user-defined set exists, and it is found only by its name; Inventor's documents
        /// also carry summary and design tracking sets and accept an index number.
        /// </summary>
        public PropertySet this[object Index] => (string)Index == UserDefined.Name ? UserDefined : throw new ArgumentException("No property set " + Index);
        public IEnumerator GetEnumerator() => new[] { UserDefined }.GetEnumerator();
    }

    public class Set : List<Prop>, PropertySet
    {
        public Set(string name) { Name = name; }
        public string Name { get; }

        public Property Add(object PropValue, object Name)
        {
            if (this.Any(p => p.Name == (string)Name)) throw new ArgumentException("Property exists: " + Name);
            var prop = new Prop((string)Name, PropValue);
            Add(prop);
            return prop;
        }
    }

    public class Prop : Property
    {
        public Prop(string name, object value)
        {
            Name = name;
            Value = value;
        }
        public string Name { get; }
        public object Value { get; set; }
    }

    public class Definitions2 : List<Definition>, TitleBlockDefinitions { }

    public class Definition : TitleBlockDefinition, DrawingSketch, TextBoxes
    {
        public Definition(string name) { Name = name; }
        public string Name { get; }
        public List<Box> Boxes { get; } = new List<Box>();
        public DrawingSketch Sketch => this;
        public TextBoxes TextBoxes => this;
        public ObjectTypeEnum Type => ObjectTypeEnum.kDocumentObject;
        public int Count => Boxes.Count;
        public IEnumerator GetEnumerator() => Boxes.GetEnumerator();
    }

    /// <summary>A text box; a prompted one's FormattedText holds its prompt.</summary>
    public class Box : TextBox
    {
        public Box(string text, bool prompted)
        {
            Text = text;
            FormattedText = prompted ? "<Prompt>" + text + "</Prompt>" : text;
        }
        public string Text { get; }
        public string FormattedText { get; }
        public bool Prompted => FormattedText.Contains("<Prompt");
    }

    public class SheetList : List<SheetOf>, Sheets { }

    public class SheetOf : Sheet
    {
        public SheetOf(string name) { Name = name; }
        public string Name { get; }
        public Block Block { get; set; }
        public TitleBlock TitleBlock => Block;
    }

    public class Block : TitleBlock
    {
        private readonly DrawingDocument document;
        internal readonly Dictionary<Box, string> Results = new Dictionary<Box, string>();

        public Block(DrawingDocument document, Definition definition)
        {
            this.document = document;
            Def = definition;
        }

        public Definition Def { get; }
        public string Name => Def.Name;
        public TitleBlockDefinition Definition => Def;

        public string GetResultText(TextBox DefinitionTextBox) =>
            Results.TryGetValue((Box)DefinitionTextBox, out var text) ? text : "";

        public void SetPromptResultText(TextBox DefinitionTextBox, string Text)
        {
            var box = (Box)DefinitionTextBox;
            var had = Results.TryGetValue(box, out var old);
            document.Changed(() => { if (had) Results[box] = old; else Results.Remove(box); });
            Results[box] = Text;
        }
    }
}
