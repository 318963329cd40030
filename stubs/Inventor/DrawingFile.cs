// The stand-in's drawing file: plain text, one record a line, fields split by tabs. Lines:
//   PROPERTY name value   an Inventor user-defined property
//   DEFINITION name       a title block definition; TEXT lines follow
//   TEXT text [PROMPT]    a text box of the definition above; PROMPT makes it a prompted entry
//   SHEET name            a sheet, as "Sheet:1"
//   TITLEBLOCK name       the title block on the sheet above; RESULT lines follow
//   RESULT prompt text    a prompted entry's text
// A .idw or .dwg in this format is an Inventor drawing; .ipt and .iam are part and assembly.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Inventor;

namespace InventorStandIn
{
    public static class DrawingFile
    {
        private const string Mark = "# Inventor stand-in drawing";

        public static bool IsInventor(string path) => File.Exists(path) && File.ReadLines(path).FirstOrDefault() == Mark;

        public static DrawingDocument Read(string path)
        {
            var ext = Path.GetExtension(path).ToLowerInvariant();
            var type = ext == ".ipt" ? DocumentTypeEnum.kPartDocumentObject
                     : ext == ".iam" ? DocumentTypeEnum.kAssemblyDocumentObject : DocumentTypeEnum.kDrawingDocumentObject;
            var doc = new DrawingDocument(Path.GetFullPath(path), type);
            // An AutoCAD drawing opens with no sheets of Inventor's own.
            if (!IsInventor(path)) return doc;
            Definition definition = null;
            SheetOf sheet = null;
            foreach (var raw in File.ReadAllLines(path))
            {
                if (raw.Trim() == "" || raw.StartsWith("#")) continue;
                var f = raw.Split('\t');
                string Field(int i) => i < f.Length ? f[i] : "";
                switch (f[0])
                {
                    case "PROPERTY": doc.Sets.UserDefined.Add(new Prop(Field(1), Field(2))); break;
                    case "DEFINITION": doc.Definitions.Add(definition = new Definition(Field(1))); break;
                    case "TEXT": definition.Boxes.Add(new Box(Field(1), Field(2) == "PROMPT")); break;
                    case "SHEET": doc.SheetList.Add(sheet = new SheetOf(Field(1))); break;
                    case "TITLEBLOCK": sheet.Block = new Block(doc, doc.Definitions.First(d => d.Name == Field(1))); break;
                    case "RESULT": sheet.Block.Results[sheet.Block.Def.Boxes.First(b => b.Prompted && b.Text == Field(1))] = Field(2); break;
                    default: throw new InvalidDataException(path + ": unknown record " + f[0]);
                }
            }
            return doc;
        }

        public static void Write(DrawingDocument doc, string path)
        {
            var lines = new List<string> { Mark };
            lines.AddRange(doc.Sets.UserDefined.Select(p => "PROPERTY\t" + p.Name + "\t" + p.Value));
            foreach (var d in doc.Definitions)
            {
                lines.Add("DEFINITION\t" + d.Name);
                lines.AddRange(d.Boxes.Select(b => "TEXT\t" + b.Text + (b.Prompted ? "\tPROMPT" : "")));
            }
            foreach (var s in doc.SheetList)
            {
                lines.Add("SHEET\t" + s.Name);
                if (s.Block == null) continue;
                lines.Add("TITLEBLOCK\t" + s.Block.Name);
                lines.AddRange(s.Block.Results.Select(r => "RESULT\t" + r.Key.Text + "\t" + r.Value));
            }
            File.WriteAllLines(path, lines);
        }
    }
}
