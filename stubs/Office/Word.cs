// Stand-in for Word.Application (Microsoft Word through COM): opens the files the code exported, finds and replaces text, keeps the formatting set, saves the text back.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;

namespace OfficeStandIn.Word
{
    [ComVisible(true), ProgId("Word.Application")]
    public class Application
    {
        public bool Visible { get; set; }
        public int DisplayAlerts { get; set; }
        public bool ScreenUpdating { get; set; } = true;
        /// <summary>
        /// Fixed here; Word reports its installed version.
        /// </summary>
        public string Version => "16.0";
        public Documents Documents { get; }
        /// <summary>
        /// Here the document opened or added last; Word gives the one in the active window.
        /// </summary>
        public Document ActiveDocument => Documents.Count > 0 ? Documents[Documents.Count] : throw new COMException("No document is open.");

        public Application() { Documents = new Documents(this); }

        /// <summary>
        /// SaveChanges is ignored and nothing is saved; Word saves open documents when it is -1
        /// (wdSaveChanges).
        /// </summary>
        public void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            foreach (Document d in Documents.ToList()) d.Close();
        }
    }

    public class Documents : IEnumerable
    {
        private readonly Application app;
        private readonly List<Document> docs = new List<Document>();
        internal Documents(Application app) { this.app = app; }

        public int Count => docs.Count;
        public Document this[object index] => index is string s ? docs.First(d => d.Name == s || d.FullName == s) : docs[Convert.ToInt32(index) - 1];
        internal List<Document> ToList() => docs.ToList();
        internal void Remove(Document d) { docs.Remove(d); }

        public Document Open(object FileName, object ConfirmConversions = null, object ReadOnly = null, object AddToRecentFiles = null,
            object PasswordDocument = null, object PasswordTemplate = null, object Revert = null, object WritePasswordDocument = null,
            object WritePasswordTemplate = null, object Format = null, object Encoding = null, object Visible = null)
        {
            // Format, ReadOnly and Visible are ignored, and the bytes are taken as UTF-8 text
            // unless they are a zip package.
            var d = new Document(this, Path.GetFullPath(FileName.ToString()), File.ReadAllBytes(FileName.ToString()));
            docs.Add(d);
            return d;
        }

        public Document Add(object Template = null, object NewTemplate = null, object DocumentType = null, object Visible = null)
        {
            var d = new Document(this, "", Encoding.UTF8.GetBytes("<html><head><meta charset=\"utf-8\"></head><body>\n</body></html>\n"));
            docs.Add(d);
            return d;
        }

        public IEnumerator GetEnumerator() => docs.ToList().GetEnumerator();
    }

    /// <summary>A document: the file's text (HTML or plain text) and its tables; a binary file is kept as it is.</summary>
    public class Document
    {
        private readonly Documents owner;
        private readonly byte[] original;
        internal string text;
        private readonly bool binary;
        private List<Table> tables;
        private readonly Dictionary<int, Style> styles = new Dictionary<int, Style>();

        internal Document(Documents owner, string path, byte[] bytes)
        {
            this.owner = owner;
            FullName = path;
            original = bytes;
            // A file starting with "PK", as .docx packages do, is kept unread: Find finds nothing
            // in it and SaveAs writes its bytes back unchanged, whereas Word edits and saves such
            // a file.
            binary = bytes.Length > 1 && bytes[0] == 'P' && bytes[1] == 'K';
            text = binary ? "" : Encoding.UTF8.GetString(bytes);
        }

        public string FullName { get; private set; }
        public PageSetup PageSetup { get; } = new PageSetup();
        public string Name => Path.GetFileName(FullName);
        public bool Saved { get; set; } = true;

        public Range Content => new Range(this, 0, text.Length);
        public Range Range(object Start = null, object End = null) => new Range(this, Start == null ? 0 : Convert.ToInt32(Start), End == null ? text.Length : Convert.ToInt32(End));

        public Style Styles(object index)
        {
            int i = Convert.ToInt32(index);
            if (!styles.ContainsKey(i)) styles[i] = new Style();
            return styles[i];
        }

        /// <summary>The document's tables, read from its HTML.</summary>
        public Tables Tables
        {
            get
            {
                if (tables == null)
                    tables = Regex.Matches(text, @"<table\b.*?</table>", RegexOptions.Singleline | RegexOptions.IgnoreCase)
                        .Cast<Match>().Select(m => new Table(this, m)).ToList();
                return new Tables(tables);
            }
        }

        internal void Changed() { tables = null; Saved = false; }

        public void Save() { SaveAs(FullName); }

        /// <summary>Writes the text (with the default style's font, when one was set) or, for a binary file, its bytes.</summary>
        public void SaveAs(object FileName, object FileFormat = null, object LockComments = null, object Password = null, object AddToRecentFiles = null,
            object WritePassword = null, object ReadOnlyRecommended = null, object EmbedTrueTypeFonts = null, object SaveNativePictureFormat = null,
            object SaveFormsData = null, object SaveAsAOCELetter = null, object Encoding = null)
        {
            // FileFormat is ignored; the text is written as it is, while Word converts to the
            // format given.
            string path = FileName.ToString();
            if (binary) { File.WriteAllBytes(path, original); }
            else
            {
                string outText = text;
                Style def;
                if (styles.TryGetValue(-1, out def) && (def.Font.Name != null || def.Font.Size > 0) && outText.Contains("<head>"))
                {
                    string css = "<style>body,td{" + (def.Font.Name != null ? "font-family:'" + def.Font.Name + "';" : "")
                        + (def.Font.Size > 0 ? "font-size:" + def.Font.Size + "pt;" : "") + "}</style>";
                    outText = Regex.Replace(outText, @"<style>body,td\{[^}]*\}</style>", "");
                    outText = outText.Replace("<head>", "<head>" + css);
                }
                File.WriteAllText(path, outText, new UTF8Encoding(false));
            }
            FullName = Path.GetFullPath(path);
            Saved = true;
        }

        public void SaveAs2(object FileName, object FileFormat = null) { SaveAs(FileName, FileFormat); }

        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            // Only true or -1 saves; -2 (wdPromptToSaveChanges), on which Word asks, closes
            // without saving here.
            if (SaveChanges is bool b && b || SaveChanges is int i && i == -1) Save();
            owner.Remove(this);
        }
    }

    /// <summary>A4 page in points, Word's default margins.</summary>
    public class PageSetup
    {
        /// <summary>
        /// These values are not read from the file, and changing them alters no output, unlike
        /// Word's page setup.
        /// </summary>
        public float PageHeight { get; set; } = 841.9f;
        public float TopMargin { get; set; } = 56.7f;
        public float BottomMargin { get; set; } = 56.7f;
    }

    public class Style
    {
        public Font Font { get; } = new Font();
        public int LanguageID { get; set; }
        public ParagraphFormat ParagraphFormat { get; } = new ParagraphFormat();
    }

    public class Font
    {
        public string Name { get; set; }
        public float Size { get; set; }
        public int Bold { get; set; }
        public int Italic { get; set; }
    }

    public class ParagraphFormat
    {
        public float SpaceBefore { get; set; }
        public bool SpaceBeforeAuto { get; set; }
        public float SpaceAfter { get; set; }
        public bool SpaceAfterAuto { get; set; }
        public int LineSpacingRule { get; set; }
        public float LineSpacing { get; set; }
        public int Alignment { get; set; }
    }

    /// <summary>A span of the document's text.</summary>
    public class Range
    {
        internal readonly Document doc;
        internal int start, end;
        internal Range(Document doc, int start, int end) { this.doc = doc; this.start = start; this.end = end; Find = new Find(this); }

        public int Start => start;
        public int End => end;
        public Find Find { get; }
        /// <summary>
        /// A fresh ParagraphFormat and Font for each Range object, kept nowhere, so settings made
        /// through a range reach no saved output; Word applies them to the text.
        /// </summary>
        public ParagraphFormat ParagraphFormat { get; } = new ParagraphFormat();
        public Font Font { get; } = new Font();

        public virtual string Text
        {
            get { return doc.text.Substring(start, end - start); }
            set
            {
                doc.text = doc.text.Substring(0, start) + value + doc.text.Substring(end);
                end = start + value.Length;
                doc.Changed();
            }
        }
    }

    public class Replacement
    {
        public string Text { get; set; } = "";
        public void ClearFormatting() { }
    }

    /// <summary>Finds text from the range onward; a hit narrows the range to it, as Word does.</summary>
    public class Find
    {
        private readonly Range range;
        private bool started;
        internal Find(Range range) { this.range = range; }

        public string Text { get; set; } = "";
        public bool Forward { get; set; } = true;
        public bool Found { get; private set; }
        public bool MatchCase { get; set; }
        public int Wrap { get; set; }
        public bool Format { get; set; }
        public Replacement Replacement { get; } = new Replacement();

        public void ClearFormatting() { }

        private static string Special(string s) => (s ?? "").Replace("^m", "\f").Replace("^p", "\r").Replace("^t", "\t").Replace("^l", "\v");

        /// <summary>
        /// MatchWholeWord, MatchWildcards, Forward and Wrap are ignored: the search runs forward to
        /// the document's end, not only within the range as Word does with wrapping off.
        /// </summary>
        public bool Execute(object FindText = null, object MatchCase = null, object MatchWholeWord = null, object MatchWildcards = null,
            object MatchSoundsLike = null, object MatchAllWordForms = null, object Forward = null, object Wrap = null, object Format = null,
            object ReplaceWith = null, object Replace = null, object MatchKashida = null, object MatchDiacritics = null,
            object MatchAlefHamza = null, object MatchControl = null)
        {
            if (FindText != null) Text = FindText.ToString();
            string what = Special(Text);
            Found = false;
            if (what == "") return false;
            string with = Special(ReplaceWith?.ToString() ?? Replacement.Text);
            int mode = Replace == null ? 0 : Convert.ToInt32(Replace);
            var cmp = (MatchCase is bool mc ? mc : this.MatchCase) ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            Document doc = range.doc;
            int from = started ? range.end : range.start;
            started = true;
            int at = from <= doc.text.Length ? doc.text.IndexOf(what, from, cmp) : -1;
            if (at < 0) return false;
            Found = true;
            // Replace-all here rewrites the whole document, whereas Word limits it to the searched
            // range.
            if (mode == 2) { doc.text = Regex.Replace(doc.text, Regex.Escape(what), with.Replace("$", "$$"), cmp == StringComparison.Ordinal ? RegexOptions.None : RegexOptions.IgnoreCase); doc.Changed(); return true; }
            range.start = at; range.end = at + what.Length;
            if (mode == 1) range.Text = with;
            return true;
        }
    }

    public class Tables : IEnumerable
    {
        private readonly List<Table> list;
        internal Tables(List<Table> list) { this.list = list; }
        public int Count => list.Count;
        public Table this[object index] => list[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class Table
    {
        private readonly List<Row> rows;
        internal Table(Document doc, Match m)
        {
            Range = new Range(doc, m.Index, m.Index + m.Length);
            rows = Regex.Matches(m.Value, @"<tr\b.*?</tr>", RegexOptions.Singleline | RegexOptions.IgnoreCase).Cast<Match>()
                .Select(r => new Row(doc, m.Index + r.Index, r.Value)).ToList();
        }

        public Range Range { get; }
        public Rows Rows(object index = null) => index == null ? new Rows(rows) : new Rows(rows)[index];
        public int Spacing { get; set; }
        public bool AllowAutoFit { get; set; }
    }

    /// <summary>The rows of a table; settings made on all of them reach each row.</summary>
    public class Rows : IEnumerable
    {
        private readonly List<Row> list;
        internal Rows(List<Row> list) { this.list = list; }
        public int Count => list.Count;
        public Rows this[object index] => new Rows(new List<Row> { list[Convert.ToInt32(index) - 1] });
        /// <summary>
        /// Height and HeightRule are only stored and never reach the saved file; Word resizes the
        /// rows.
        /// </summary>
        public int HeightRule { get { return list.Select(r => r.HeightRule).FirstOrDefault(); } set { list.ForEach(r => r.HeightRule = value); } }
        public float Height { get { return list.Select(r => r.Height).FirstOrDefault(); } set { list.ForEach(r => r.Height = value); } }
        public Range Range => list.Count == 1 ? list[0].Range : null;
        public Cells Cells => list.Count == 1 ? list[0].Cells : null;
        public IEnumerator GetEnumerator() => list.Select(r => new Rows(new List<Row> { r })).ToList().GetEnumerator();
    }

    public class Row
    {
        internal Row(Document doc, int at, string html)
        {
            Range = new Range(doc, at, at + html.Length);
            Cells = new Cells(Regex.Matches(html, @"<t[dh]\b[^>]*>(.*?)</t[dh]>", RegexOptions.Singleline | RegexOptions.IgnoreCase).Cast<Match>()
                .Select(c => new Cell(doc, at + c.Groups[1].Index, c.Groups[1].Length)).ToList());
        }

        public Range Range { get; }
        public Cells Cells { get; }
        public int HeightRule { get; set; }
        public float Height { get; set; } = 12;
    }

    public class Cells : IEnumerable
    {
        private readonly List<Cell> list;
        internal Cells(List<Cell> list) { this.list = list; }
        public int Count => list.Count;
        public Cell this[object index] => list[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>A table cell; its Range.Text ends with Word's end-of-cell mark (CR, BEL).</summary>
    public class Cell
    {
        private readonly Document doc;
        private readonly int at, length;
        internal Cell(Document doc, int at, int length) { this.doc = doc; this.at = at; this.length = length; }
        public CellRange Range => new CellRange(doc, at, at + length);
    }

    public class CellRange : Range
    {
        internal CellRange(Document doc, int start, int end) : base(doc, start, end) { }
        public override string Text
        {
            get { return System.Net.WebUtility.HtmlDecode(Regex.Replace(base.Text.Replace("<br>", "\r"), "<[^>]+>", "")) + "\r\a"; }
            set { base.Text = (value ?? "").Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;"); }
        }
    }
}
