// The stand-in's project file: plain text, one record a line, fields split by tabs. Lines:
//   PARAM name value            a project information parameter
//   TITLEBLOCK type param...    a title block type and the instance parameters it gives
//   SHEET number name           a sheet
//   PLACE type                  a title block of that type on the sheet above
//   VALUE param text            a parameter value of the title block above
// Lines starting with # are comments.
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public static class ProjectFile
    {
        public static Document Read(string path)
        {
            var doc = new Document(Path.GetFullPath(path));
            var titleBlocks = new Category(BuiltInCategory.OST_TitleBlocks, "Title Blocks");
            var sheets = new Category(BuiltInCategory.OST_Sheets, "Sheets");
            ViewSheet sheet = null;
            FamilyInstance placed = null;
            foreach (var raw in File.ReadAllLines(path))
            {
                if (raw.Trim() == "" || raw.StartsWith("#")) continue;
                var f = raw.Split('\t');
                string Field(int i) => i < f.Length ? f[i] : "";
                switch (f[0])
                {
                    case "PARAM":
                        doc.ProjectInformation.AddParameter(Field(1), Field(2));
                        break;
                    case "TITLEBLOCK":
                        var symbol = new FamilySymbol(doc, Field(1)) { Category = titleBlocks };
                        symbol.InstanceParameters.AddRange(f.Skip(2));
                        break;
                    case "SHEET":
                        sheet = new ViewSheet(doc, Field(1), Field(2)) { Category = sheets };
                        break;
                    case "PLACE":
                        var type = doc.Elements.OfType<FamilySymbol>().First(s => s.Name == Field(1));
                        placed = new FamilyInstance(doc, type) { Category = titleBlocks, OwnerViewId = sheet.Id };
                        foreach (var name in type.InstanceParameters) placed.AddParameter(name, "");
                        break;
                    case "VALUE":
                        var parameter = placed.LookupParameter(Field(1)) ?? placed.AddParameter(Field(1), "");
                        parameter.PutBack(Field(2));
                        break;
                    default:
                        throw new InvalidDataException(path + ": unknown record " + f[0]);
                }
            }
            return doc;
        }

        public static void Write(Document doc, string path)
        {
            var lines = new List<string>();
            foreach (Parameter p in doc.ProjectInformation.Parameters) lines.Add("PARAM\t" + p.Definition.Name + "\t" + p.AsString());
            foreach (var symbol in doc.Elements.OfType<FamilySymbol>())
                lines.Add(string.Join("\t", new[] { "TITLEBLOCK", symbol.Name }.Concat(symbol.InstanceParameters)));
            foreach (var sheet in doc.Elements.OfType<ViewSheet>())
            {
                lines.Add("SHEET\t" + sheet.SheetNumber + "\t" + sheet.Name);
                foreach (var placed in doc.Elements.OfType<FamilyInstance>().Where(e => sheet.Id.Equals(e.OwnerViewId)))
                {
                    lines.Add("PLACE\t" + placed.Symbol.Name);
                    foreach (Parameter p in placed.Parameters) lines.Add("VALUE\t" + p.Definition.Name + "\t" + p.AsString());
                }
            }
            File.WriteAllLines(path, lines);
        }
    }
}
