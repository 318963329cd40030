// Stand-in for the AutoCAD .NET database API that the plug-in calls. A drawing is kept in memory:
// symbol tables, block records with their entities, layouts and summary-info custom properties.
// Transactions record what they open for write and put it back on Abort, or on Dispose without
// Commit. Drawings are read from and written to the stand-in's own text format (DrawingFile.cs).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.AutoCAD.DatabaseServices
{
    public enum OpenMode { ForRead = 0, ForWrite = 1, ForNotify = 2 }

    public struct ObjectId : IEquatable<ObjectId>
    {
        internal readonly int Handle;
        internal ObjectId(int handle) { Handle = handle; }
        public static ObjectId Null => new ObjectId(0);
        public bool IsNull => Handle == 0;
        public bool Equals(ObjectId other) => Handle == other.Handle;
        public override bool Equals(object obj) => obj is ObjectId o && Equals(o);
        public override int GetHashCode() => Handle;
        public override string ToString() => "(" + Handle + ")";
    }

    public abstract class DBObject
    {
        public ObjectId ObjectId { get; internal set; }
        public Database Database { get; internal set; }
        /// <summary>What a transaction keeps to put back on Abort.</summary>
        internal virtual object State { get => null; set { } }
    }

    public abstract class Entity : DBObject { }

    public class AttributeDefinition : Entity
    {
        public string Tag { get; set; }
        public string Prompt { get; set; }
    }

    public class AttributeReference : Entity
    {
        public string Tag { get; set; }
        public string TextString { get; set; }
        internal override object State { get => TextString; set => TextString = (string)value; }
    }

    public class AttributeCollection : IEnumerable
    {
        internal readonly List<ObjectId> Ids = new List<ObjectId>();
        public IEnumerator GetEnumerator() => Ids.GetEnumerator();
    }

    public class BlockReference : Entity
    {
        public string Name { get; internal set; }
        public AttributeCollection AttributeCollection { get; } = new AttributeCollection();
    }

    public class BlockTableRecord : DBObject, IEnumerable
    {
        internal readonly List<ObjectId> Entities = new List<ObjectId>();
        public string Name { get; internal set; }
        public bool IsLayout => !LayoutId.IsNull;
        public ObjectId LayoutId { get; internal set; }
        public IEnumerator GetEnumerator() => Entities.GetEnumerator();
    }

    public class Layout : DBObject
    {
        public string LayoutName { get; internal set; }
        public int TabOrder { get; internal set; }
        public ObjectId BlockTableRecordId { get; internal set; }
    }

    public abstract class SymbolTable : DBObject, IEnumerable
    {
        internal readonly List<KeyValuePair<string, ObjectId>> Records = new List<KeyValuePair<string, ObjectId>>();
        public bool Has(string key) => Records.Any(r => string.Equals(r.Key, key, StringComparison.OrdinalIgnoreCase));
        /// <summary>
        /// A name that is not in the table makes First throw InvalidOperationException in this
        /// stub, whereas AutoCAD's indexer throws its runtime exception with eKeyNotFound.
        /// </summary>
        public ObjectId this[string key] => Records.First(r => string.Equals(r.Key, key, StringComparison.OrdinalIgnoreCase)).Value;
        public IEnumerator GetEnumerator() => Records.Select(r => r.Value).GetEnumerator();
    }

    public class BlockTable : SymbolTable { }

    public class LayerTable : SymbolTable { }

    public class LayerTableRecord : DBObject
    {
        public string Name { get; internal set; }
    }

    public class DatabaseSummaryInfo
    {
        internal readonly Dictionary<string, string> Custom;
        internal DatabaseSummaryInfo(Dictionary<string, string> custom) { Custom = custom; }
    }

    public class DatabaseSummaryInfoBuilder
    {
        private readonly Hashtable table;
        public DatabaseSummaryInfoBuilder(DatabaseSummaryInfo info)
        {
            table = new Hashtable();
            foreach (var p in info.Custom) table[p.Key] = p.Value;
        }
        public IDictionary CustomPropertyTable => table;
        public DatabaseSummaryInfo ToDatabaseSummaryInfo() =>
            new DatabaseSummaryInfo(table.Cast<DictionaryEntry>().ToDictionary(e => (string)e.Key, e => (string)e.Value));
    }

    public class ResultBuffer : IEnumerable
    {
        private readonly List<object> values = new List<object>();
        /// <summary>
        /// This stub stores and enumerates plain objects, whereas AutoCAD's ResultBuffer takes and
        /// yields TypedValue items that carry a type code.
        /// </summary>
        public ResultBuffer(params object[] values) { this.values.AddRange(values); }
        public IEnumerator GetEnumerator() => values.GetEnumerator();
    }

    public class Database
    {
        private readonly Dictionary<int, DBObject> objects = new Dictionary<int, DBObject>();
        private DatabaseSummaryInfo summaryInfo = new DatabaseSummaryInfo(new Dictionary<string, string>());
        internal readonly Stack<Transaction> Open = new Stack<Transaction>();

        /// <summary>
        /// The stub starts with empty block and layer tables, whereas AutoCAD's parameterless
        /// constructor builds a default drawing with model space, paper space and layer 0.
        /// </summary>
        public Database()
        {
            BlockTableId = Add(new BlockTable());
            LayerTableId = Add(new LayerTable());
            TransactionManager = new TransactionManager(this);
        }

        public ObjectId BlockTableId { get; }
        public ObjectId LayerTableId { get; }
        public TransactionManager TransactionManager { get; }

        public DatabaseSummaryInfo SummaryInfo
        {
            get => summaryInfo;
            set
            {
                if (Open.Count > 0) Open.Peek().Remember(summaryInfo);
                summaryInfo = value;
            }
        }

        internal void PutBack(DatabaseSummaryInfo info) => summaryInfo = info;

        internal ObjectId Add(DBObject obj)
        {
            var id = new ObjectId(objects.Count + 1);
            obj.ObjectId = id;
            obj.Database = this;
            objects[id.Handle] = obj;
            return id;
        }

        internal DBObject Get(ObjectId id) =>
            objects.TryGetValue(id.Handle, out var obj) ? obj : throw new Autodesk.AutoCAD.Runtime.Exception("eInvalidObjectId");

        internal T Table<T>(ObjectId id) where T : DBObject => (T)Get(id);
    }

    public class TransactionManager
    {
        private readonly Database db;
        internal TransactionManager(Database db) { this.db = db; }
        public Transaction StartTransaction() => new Transaction(db);
    }

    public class Transaction : IDisposable
    {
        private readonly Database db;
        private readonly List<KeyValuePair<DBObject, object>> saved = new List<KeyValuePair<DBObject, object>>();
        private readonly List<DatabaseSummaryInfo> savedInfo = new List<DatabaseSummaryInfo>();
        private bool done;

        internal Transaction(Database db)
        {
            this.db = db;
            db?.Open.Push(this);
        }

        public DBObject GetObject(ObjectId id, OpenMode mode)
        {
            // A transaction with no database of its own, such as OpenCloseTransaction, looks the
            // id up in the active document's database; in AutoCAD an ObjectId carries its own
            // database.
            var obj = (db ?? ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database).Get(id);
            if (mode == OpenMode.ForWrite && saved.All(s => s.Key != obj)) saved.Add(new KeyValuePair<DBObject, object>(obj, obj.State));
            return obj;
        }

        internal void Remember(DatabaseSummaryInfo info)
        {
            if (savedInfo.Count == 0) savedInfo.Add(info);
        }

        public void Commit() => Finish(false);

        public void Abort() => Finish(true);

        private void Finish(bool restore)
        {
            if (done) return;
            done = true;
            if (restore)
            {
                foreach (var s in saved) s.Key.State = s.Value;
                if (savedInfo.Count > 0) db.PutBack(savedInfo[0]);
            }
            if (db != null && db.Open.Count > 0 && db.Open.Peek() == this) db.Open.Pop();
        }

        public void Dispose() => Finish(true);
    }

    /// <summary>Reads objects without the transaction manager; it changes nothing it opens.</summary>
    public class OpenCloseTransaction : Transaction
    {
        public OpenCloseTransaction() : base(null) { }
    }
}
