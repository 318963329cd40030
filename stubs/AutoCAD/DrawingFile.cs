// The stand-in's drawing file: plain text, one record a line, fields split by tabs. Lines:
//   PROPERTY name value   a summary-info custom property
//   LAYER name            a layer
//   BLOCK name            starts a block definition; ATTDEF tag prompt lines follow
//   LAYOUT name taborder  starts a layout ("Model" is model space); INSERT lines follow
//   INSERT block          a block reference in the layout or block above; ATTRIB tag text follow
// Lines starting with # are comments.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.AutoCAD.DatabaseServices;

namespace Autodesk.AutoCAD.ApplicationServices
{
    internal static class DrawingFile
    {
        public static Database Read(string path)
        {
            var db = new Database();
            var blocks = db.Table<BlockTable>(db.BlockTableId);
            var layers = db.Table<LayerTable>(db.LayerTableId);
            var custom = new Dictionary<string, string>();
            BlockTableRecord owner = null;
            BlockReference insert = null;
            int paper = 0;
            foreach (var raw in File.ReadAllLines(path))
            {
                if (raw.Trim() == "" || raw.StartsWith("#")) continue;
                var f = raw.Split('\t');
                string Field(int i) => i < f.Length ? f[i] : "";
                switch (f[0])
                {
                    case "PROPERTY":
                        custom[Field(1)] = Field(2);
                        break;
                    case "LAYER":
                        // Both records are added when a layer name repeats, and the indexer then
                        // finds the first; AutoCAD's symbol tables reject a duplicate name with
                        // eDuplicateRecordName.
                        layers.Records.Add(new KeyValuePair<string, ObjectId>(Field(1), db.Add(new LayerTableRecord { Name = Field(1) })));
                        break;
                    case "BLOCK":
                        owner = AddRecord(db, blocks, Field(1));
                        break;
                    case "LAYOUT":
                        var name = Field(1) == "Model" ? "*Model_Space" : "*Paper_Space" + (paper++ == 0 ? "" : (paper - 2).ToString());
                        owner = AddRecord(db, blocks, name);
                        owner.LayoutId = db.Add(new Layout { LayoutName = Field(1), TabOrder = int.Parse(Field(2)), BlockTableRecordId = owner.ObjectId });
                        break;
                    case "ATTDEF":
                        owner.Entities.Add(db.Add(new AttributeDefinition { Tag = Field(1), Prompt = Field(2) }));
                        break;
                    case "INSERT":
                        // The name is not checked against any BLOCK record, whereas an AutoCAD
                        // block reference always refers to an existing block table record.
                        insert = new BlockReference { Name = Field(1) };
                        owner.Entities.Add(db.Add(insert));
                        break;
                    case "ATTRIB":
                        insert.AttributeCollection.Ids.Add(db.Add(new AttributeReference { Tag = Field(1), TextString = Field(2) }));
                        break;
                    default:
                        throw new InvalidDataException(path + ": unknown record " + f[0]);
                }
            }
            db.SummaryInfo = new DatabaseSummaryInfo(custom);
            return db;
        }

        private static BlockTableRecord AddRecord(Database db, BlockTable blocks, string name)
        {
            var record = new BlockTableRecord { Name = name };
            blocks.Records.Add(new KeyValuePair<string, ObjectId>(name, db.Add(record)));
            return record;
        }

        public static void Write(Database db, string path)
        {
            var lines = new List<string>();
            foreach (var p in db.SummaryInfo.Custom) lines.Add("PROPERTY\t" + p.Key + "\t" + p.Value);
            foreach (var id in db.Table<LayerTable>(db.LayerTableId).Records.Select(r => r.Value))
                lines.Add("LAYER\t" + ((LayerTableRecord)db.Get(id)).Name);
            foreach (var id in db.Table<BlockTable>(db.BlockTableId).Records.Select(r => r.Value))
            {
                var record = (BlockTableRecord)db.Get(id);
                if (record.IsLayout)
                {
                    var layout = (Layout)db.Get(record.LayoutId);
                    lines.Add("LAYOUT\t" + layout.LayoutName + "\t" + layout.TabOrder);
                }
                else lines.Add("BLOCK\t" + record.Name);
                foreach (var entity in record.Entities.Select(db.Get))
                {
                    if (entity is AttributeDefinition def) lines.Add("ATTDEF\t" + def.Tag + "\t" + def.Prompt);
                    if (entity is BlockReference reference)
                    {
                        lines.Add("INSERT\t" + reference.Name);
                        foreach (var att in reference.AttributeCollection.Ids.Select(db.Get).Cast<AttributeReference>())
                            lines.Add("ATTRIB\t" + att.Tag + "\t" + att.TextString);
                    }
                }
            }
            File.WriteAllLines(path, lines);
        }
    }
}
