// Stand-in for FastReport .NET's Report and data dictionary: loads .frx templates, keeps parameters and data, prepares plain content.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using FastReport.Data;

namespace FastReport
{
    public class Report : Base
    {
        private readonly PageCollection pages;
        internal List<object> prepared;

        public Report() { pages = new PageCollection(this); Dictionary = new Dictionary(); }

        public PageCollection Pages => pages;
        public Dictionary Dictionary { get; set; }
        public ParameterCollection Parameters => Dictionary.Parameters;
        public string FileName { get; set; } = "";
        public PrintSettings PrintSettings { get; } = new PrintSettings();
        public bool IsPrepared => prepared != null;

        protected internal override IEnumerable<Base> Children() => pages;
        public override void AddChild(Base child) { pages.Add((PageBase)child); }
        public override void RemoveChild(Base child) { pages.Remove(child as PageBase); }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Reads a .frx template: its pages, bands, objects, parameters and data sources.</summary>
        public void Load(string fileName)
        {
            using (var s = File.OpenRead(fileName)) Load(s);
            FileName = fileName;
        }

        public void Load(Stream stream)
        {
            pages.Clear();
            Dictionary = new Dictionary();
            prepared = null;
            XElement root = XDocument.Load(stream).Root;
            FrxReader.SetProperties(this, root);
            foreach (XElement e in root.Elements())
            {
                if (e.Name.LocalName == "Dictionary") FrxReader.ReadDictionary(Dictionary, e);
                else if (e.Name.LocalName.EndsWith("Page") || e.Name.LocalName == "UnknownObject") AddChild(FrxReader.ReadObject(e));
            }
            // Data bands name their data source.
            foreach (XElement e in root.Descendants().Where(x => x.Attribute("DataSource") != null))
                if (FindObject((string)e.Attribute("Name") ?? "") is DataBand band)
                    band.DataSource = GetDataSource((string)e.Attribute("DataSource"));
        }

        public void LoadFromString(string frx)
        {
            using (var s = new MemoryStream(System.Text.Encoding.UTF8.GetBytes(frx))) Load(s);
        }

        public Parameter GetParameter(string name) => Dictionary.Parameters.FindByName(name);

        public object GetParameterValue(string name) => GetParameter(name)?.Value;

        public void SetParameterValue(string name, object value)
        {
            Parameter p = GetParameter(name);
            if (p == null) { p = new Parameter(name); Dictionary.Parameters.Add(p); }
            p.Value = value;
        }

        public void RegisterData(DataSet data) { foreach (DataTable t in data.Tables) RegisterData(t, t.TableName); }
        public void RegisterData(DataSet data, string name) { RegisterData(data); }
        public void RegisterData(DataTable data, string name) { Register(name, data.Rows.Cast<object>()); }
        public void RegisterData(DataView data, string name) { Register(name, data.Cast<object>()); }
        public void RegisterData(IEnumerable data, string name) { Register(name, data.Cast<object>()); }
        /// <summary>
        /// The nesting level and flags are dropped here and the objects are registered as they are.
        /// FastReport uses the nesting level to limit how deep business objects are read.
        /// </summary>
        public void RegisterData(IEnumerable data, string name, int maxNestingLevel) { RegisterData(data, name); }
        public void RegisterData(IEnumerable data, string name, BOConverterFlags flags, int maxNestingLevel) { RegisterData(data, name); }

        private void Register(string name, IEnumerable<object> rows)
        {
            DataSourceBase ds = Dictionary.DataSources.FirstOrDefault(d => d.ReferenceName == name) ?? Dictionary.DataSources.FindByName(name);
            if (ds == null) { ds = new TableDataSource { Name = name, ReferenceName = name, Alias = name }; Dictionary.DataSources.Add(ds); }
            ds.SetRows(rows);
        }

        public DataSourceBase GetDataSource(string alias) => Dictionary.DataSources.FindByAlias(alias) ?? Dictionary.DataSources.FindByName(alias);

        /// <summary>Builds the report's content: visible pages, bands (data bands once per row), texts and tables.</summary>
        public bool Prepare() { return Prepare(false); }

        public bool Prepare(bool append)
        {
            if (!append || prepared == null) prepared = new List<object>();
            new ReportRenderer(this, prepared).Run();
            return true;
        }

        /// <summary>The prepared content as HTML.</summary>
        public string PreparedHtml() { if (prepared == null) Prepare(); return ReportRenderer.ToHtml(prepared); }

        /// <summary>The prepared content as plain text.</summary>
        public string PreparedText() { if (prepared == null) Prepare(); return ReportRenderer.ToText(prepared); }

        public void Export(Export.ExportBase export, string fileName) { export.Export(this, fileName); }
        public void Export(Export.ExportBase export, Stream stream) { export.Export(this, stream); }

        /// <summary>
        /// Writes the prepared content as HTML text, whereas FastReport writes its own
        /// prepared-report format.
        /// </summary>
        public void SavePrepared(string fileName) { File.WriteAllText(fileName, PreparedHtml()); }

        public void SavePrepared(Stream stream) { new Export.ExportBase().Export(this, stream); }

        /// <summary>
        /// Writes only each object's type, name, text, hidden flag and cell spans, with no data
        /// dictionary and no other properties. FastReport's Save writes the whole template.
        /// </summary>
        public void Save(string fileName) { File.WriteAllText(fileName, FrxReader.Write(this).ToString()); }

        /// <summary>Shows the prepared content as text in a window (the stand-in's preview).</summary>
        public void Show() { Show(true); }

        public void Show(bool modal)
        {
            var f = new System.Windows.Forms.Form { Text = string.IsNullOrEmpty(FileName) ? "Report" : Path.GetFileName(FileName), Width = 800, Height = 600 };
            f.Controls.Add(new System.Windows.Forms.TextBox
            {
                Multiline = true, ReadOnly = true, ScrollBars = System.Windows.Forms.ScrollBars.Both, WordWrap = false,
                Dock = System.Windows.Forms.DockStyle.Fill, Text = PreparedText().Replace("\n", "\r\n")
            });
            if (modal) f.ShowDialog(); else f.Show();
        }

        public void ShowPrepared() { Show(); }
        /// <summary>
        /// Only prepares the report and sends nothing to a printer, unlike FastReport's Print.
        /// </summary>
        public void Print() { Prepare(); }
        /// <summary>
        /// Does nothing here, whereas FastReport opens the report designer.
        /// </summary>
        public void Design() { }
    }

    /// <summary>Reads objects from .frx XML by their element names.</summary>
    internal static class FrxReader
    {
        private static readonly Dictionary<string, Type> types = typeof(Base).Assembly.GetTypes()
            .Where(t => typeof(Base).IsAssignableFrom(t) && !t.IsAbstract && t.GetConstructor(Type.EmptyTypes) != null)
            .ToDictionary(t => t.Name);

        public static Base ReadObject(XElement e)
        {
            Type t;
            if (!types.TryGetValue(e.Name.LocalName, out t)) t = typeof(UnknownObject);
            var obj = (Base)Activator.CreateInstance(t);
            SetProperties(obj, e);
            foreach (XElement c in e.Elements())
            {
                Base child = ReadObject(c);
                try { obj.AddChild(child); } catch (Exception) { }
            }
            return obj;
        }

        public static void ReadDictionary(Dictionary dict, XElement e)
        {
            foreach (XElement c in e.Descendants())
            {
                string kind = c.Name.LocalName;
                if (kind == "Parameter")
                {
                    if (c.Parent != e && c.Parent.Name.LocalName == "Parameter") continue;
                    dict.Parameters.Add(ReadParameter(c));
                }
                else if (kind.EndsWith("DataSource") || kind == "TableDataSource")
                {
                    DataSourceBase ds = kind == "BusinessObjectDataSource" ? new BusinessObjectDataSource() : (DataSourceBase)new TableDataSource();
                    SetProperties(ds, c);
                    if (string.IsNullOrEmpty(ds.Alias)) ds.Alias = ds.Name;
                    dict.DataSources.Add(ds);
                }
            }
        }

        /// <summary>A parameter with the parameters nested in it (complex names such as "sForm.Im").</summary>
        private static Parameter ReadParameter(XElement e)
        {
            var p = new Parameter(Attr(e, "Name"));
            SetProperties(p, e);
            foreach (XElement c in e.Elements().Where(x => x.Name.LocalName == "Parameter")) p.Parameters.Add(ReadParameter(c));
            return p;
        }

        private static string Attr(XElement e, string name) => (string)e.Attribute(name) ?? "";

        public static void SetProperties(object obj, XElement e)
        {
            foreach (XAttribute a in e.Attributes())
            {
                try
                {
                    object target = obj;
                    string[] path = a.Name.LocalName.Split('.');
                    for (int i = 0; i < path.Length - 1 && target != null; i++)
                        target = target.GetType().GetProperty(path[i])?.GetValue(target);
                    var prop = target?.GetType().GetProperty(path[path.Length - 1]);
                    if (prop == null || !prop.CanWrite) continue;
                    prop.SetValue(target, Convert(a.Value, prop.PropertyType));
                }
                catch (Exception) { }
            }
        }

        public static object Convert(string s, Type t)
        {
            if (t == typeof(string) || t == typeof(object)) return s;
            if (t.IsEnum) return Enum.Parse(t, s, true);
            if (t == typeof(Type)) return Type.GetType(s);
            if (t == typeof(bool)) return s.Equals("true", StringComparison.OrdinalIgnoreCase);
            if (t.IsPrimitive || t == typeof(decimal)) return System.Convert.ChangeType(s, t, CultureInfo.InvariantCulture);
            return TypeDescriptor.GetConverter(t).ConvertFromInvariantString(s);
        }

        public static XElement Write(Base b)
        {
            var e = new XElement(b.GetType().Name, new XAttribute("Name", b.Name ?? ""));
            if (b is TextObjectBase t) e.Add(new XAttribute("Text", t.Text ?? ""));
            if (b is ComponentBase c && !c.Visible) e.Add(new XAttribute("Visible", "false"));
            if (b is Table.TableCell cell)
            {
                if (cell.ColSpan > 1) e.Add(new XAttribute("ColSpan", cell.ColSpan));
                if (cell.RowSpan > 1) e.Add(new XAttribute("RowSpan", cell.RowSpan));
            }
            foreach (Base ch in b.ChildObjects) e.Add(Write(ch));
            return e;
        }
    }
}

namespace FastReport.Data
{
    public enum BOConverterFlags { None = 0, AllowFields = 1, BrowsableOnly = 2 }

    public class DataComponentBase : Base
    {
        public string Alias { get; set; } = "";
        public string ReferenceName { get; set; } = "";
        public bool Enabled { get; set; } = true;
    }

    public class Column : DataComponentBase
    {
        public string DataType { get; set; }
    }

    public abstract class DataSourceBase : DataComponentBase
    {
        internal List<object> rows = new List<object>();
        internal int position;

        internal void SetRows(IEnumerable<object> data) { rows = data.ToList(); position = 0; }

        public int RowCount => rows.Count;
        public int CurrentRowNo { get { return position; } set { position = value; } }
        public object CurrentRow => position >= 0 && position < rows.Count ? rows[position] : null;
        public bool HasMoreRows => position < rows.Count;
        public void Init() { position = 0; }
        public void First() { position = 0; }
        public void Next() { position++; }
        public bool EOF => position >= rows.Count;

        /// <summary>The value of a column of the current row.</summary>
        public object this[string column] => GetValue(CurrentRow, column);

        internal static object GetValue(object row, string column)
        {
            switch (row)
            {
                case null: return null;
                case DataRow r: return r.Table.Columns.Contains(column) ? r[column] : null;
                case DataRowView v: return v.Row.Table.Columns.Contains(column) ? v[column] : null;
                default:
                    var p = row.GetType().GetProperty(column);
                    if (p != null) return p.GetValue(row);
                    return row.GetType().GetField(column)?.GetValue(row);
            }
        }
    }

    public class TableDataSource : DataSourceBase
    {
        public string TableName { get; set; }
    }

    public class BusinessObjectDataSource : DataSourceBase { }

    public class Parameter : Base
    {
        private object value;
        private bool hasValue;
        public Parameter() { }
        public Parameter(string name) { Name = name; }
        public string Expression { get; set; } = "";
        public string Description { get; set; } = "";
        public Type DataType { get; set; }
        public ParameterCollection Parameters { get; } = new ParameterCollection();

        /// <summary>The value set by the code; else the template's literal Expression; else the default of its type.</summary>
        public object Value
        {
            // An Expression that is not a literal, such as a calculation or a reference to data,
            // is never evaluated here. A value-typed parameter whose text does not convert gets
            // its type's default, and a string or untyped parameter gets the text. FastReport
            // evaluates the expression.
            get
            {
                if (hasValue) return value;
                string ex = Expression?.Trim() ?? "";
                if (ex.Length > 1 && ex[0] == '"' && ex[ex.Length - 1] == '"') ex = ex.Substring(1, ex.Length - 2);
                if (DataType != null && ex != "")
                    try { return Report_Convert(ex, DataType); } catch (Exception) { }
                if (DataType == typeof(string)) return ex;
                if (DataType != null && DataType.IsValueType) return Activator.CreateInstance(DataType);
                return ex == "" ? null : ex;
            }
            set { this.value = value; hasValue = true; }
        }

        private static object Report_Convert(string s, Type t) => FrxReader.Convert(s, t);
    }

    public class ParameterCollection : FRCollection<Parameter>
    {
        public Parameter FindByName(string name)
        {
            string[] parts = name.Split(new[] { '.' }, 2);
            Parameter p = this.FirstOrDefault(x => x.Name == parts[0]);
            return p == null || parts.Length == 1 ? p : p.Parameters.FindByName(parts[1]);
        }
    }

    public class DataSourceCollection : FRCollection<DataSourceBase>
    {
        public DataSourceBase FindByName(string name) => this.FirstOrDefault(d => d.Name == name);
        public DataSourceBase FindByAlias(string alias) => this.FirstOrDefault(d => d.Alias == alias);
    }

    public class Dictionary : Base
    {
        public DataSourceCollection DataSources { get; } = new DataSourceCollection();
        public ParameterCollection Parameters { get; } = new ParameterCollection();

        public DataComponentBase FindByAlias(string alias) => DataSources.FindByAlias(alias);

        /// <summary>Forgets what was registered; the data sources keep their data until it is registered again.</summary>
        public void ClearRegisteredData() { }
        public DataComponentBase FindByName(string name) => DataSources.FindByName(name);
    }
}
