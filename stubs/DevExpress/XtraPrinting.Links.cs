// Stands in for DevExpress.XtraPrinting links and printing system: a component's printed text with page header/footer, previewed or written as plain text/HTML.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace DevExpress.XtraPrinting
{
    /// <summary>Something that can give its printed content as text (grid, tree list...).</summary>
    internal interface IPlainTextPrintable
    {
        string GetPrintText();
        string GetHtmlTable();
    }


    /// <summary>A page header or footer area: lines of text (left, centre, right).</summary>
    public partial class PageArea
    {
        public List<string> Content { get; } = new List<string>();
        public Font Font { get; set; } = SystemFonts.DefaultFont;
        public BrickAlignment LineAlignment { get; set; }
        internal string Text => string.Join("   ", Content.Where(c => !string.IsNullOrEmpty(c)));
    }
    public partial class PageHeaderArea : PageArea
    {
        public PageHeaderArea() { }
        public PageHeaderArea(string[] content, Font font, BrickAlignment lineAlignment) { Content.AddRange(content); Font = font; LineAlignment = lineAlignment; }
    }
    public partial class PageFooterArea : PageArea
    {
        public PageFooterArea() { }
        public PageFooterArea(string[] content, Font font, BrickAlignment lineAlignment) { Content.AddRange(content); Font = font; LineAlignment = lineAlignment; }
    }
    public partial class PageHeaderFooter
    {
        public PageHeaderFooter() { }
        public PageHeaderFooter(PageHeaderArea header, PageFooterArea footer) { if (header != null) Header = header; if (footer != null) Footer = footer; }
        public PageHeaderArea Header { get; private set; } = new PageHeaderArea();
        public PageFooterArea Footer { get; private set; } = new PageFooterArea();
    }

    public partial class CreateAreaEventArgs : EventArgs
    {
        public CreateAreaEventArgs(BrickGraphics graph) { Graph = graph; }
        public BrickGraphics Graph { get; }
    }
    public delegate void CreateAreaEventHandler(object sender, CreateAreaEventArgs e);

    public enum XlsExportMode { SingleFile, SingleFilePageByPage, DifferentFiles }
    public enum XlsxExportMode { SingleFile, SingleFilePageByPage, DifferentFiles }
    public enum TextExportMode { Value, Text }
    public partial class XlsExportOptions
    {
        public XlsExportMode ExportMode { get; set; }
        public TextExportMode TextExportMode { get; set; }
        public bool ShowGridLines { get; set; }
        public string SheetName { get; set; } = "";
        public bool ExportHyperlinks { get; set; } = true;
    }
    public partial class XlsxExportOptions
    {
        public XlsxExportMode ExportMode { get; set; }
        public TextExportMode TextExportMode { get; set; }
        public bool ShowGridLines { get; set; }
        public string SheetName { get; set; } = "";
        public bool ExportHyperlinks { get; set; } = true;
    }
    public partial class XlsExportOptionsEx : XlsExportOptions { public DevExpress.Export.ExportType ExportType { get; set; } }
    public partial class XlsxExportOptionsEx : XlsxExportOptions
    {
        public DevExpress.Export.ExportType ExportType { get; set; }
        public event DevExpress.Export.CustomizeCellEventHandler CustomizeCell;
    }
    public partial class ExportOptions
    {
        public XlsExportOptions Xls { get; } = new XlsExportOptions();
        public XlsxExportOptions Xlsx { get; } = new XlsxExportOptions();
    }

    public partial class PrintingDocument
    {
        public float ScaleFactor { get; set; } = 1f;
        public int AutoFitToPagesWidth { get; set; }
        public string Name { get; set; } = "";
    }

    /// <summary>Holds links and the document they build.</summary>
    public partial class PrintingSystemBase : Component
    {
        public PrintingSystemBase() { }
        public PrintingDocument Document { get; } = new PrintingDocument();
        public ExportOptions ExportOptions { get; } = new ExportOptions();
        public LinkCollection Links { get; } = new LinkCollection();
        public string PrinterName { get; set; } = "";
        internal string Text => string.Join(Environment.NewLine + "\f" + Environment.NewLine, Links.Select(l => l.BuildText()));
        public void ShowPrintDialog() => PrintPreview.Show(Document.Name, Text);
        public void PreviewFormEx_Show() => PrintPreview.Show(Document.Name, Text);
    }
    public partial class PrintingSystem : PrintingSystemBase
    {
        public PrintingSystem() { }
        public PrintingSystem(IContainer container) { container?.Add(this); }
    }

    public partial class LinkCollection : List<LinkBase>
    {
        public void AddRange(LinkBase[] links) => base.AddRange(links);
        public void AddRange(object[] links) { foreach (var l in links) if (l is LinkBase b) Add(b); }
    }

    /// <summary>A printable part of a document; its text is built on CreateDocument.</summary>
    public partial class LinkBase : Component
    {
        PrintingSystemBase ps;
        public LinkBase() { }
        public LinkBase(PrintingSystemBase ps) { PrintingSystem = ps; }
        public PrintingSystemBase PrintingSystem { get => ps ?? (ps = new PrintingSystem()); set { ps = value; if (value != null && !value.Links.Contains(this)) value.Links.Add(this); } }
        public PrintingSystemBase PrintingSystemBase { get => PrintingSystem; set => PrintingSystem = value; }
        public bool Landscape { get; set; }
        public PaperKind PaperKind { get; set; } = PaperKind.A4;
        public Margins Margins { get; set; } = new Margins(100, 100, 100, 100);
        public object PageHeaderFooter { get; set; } = new PageHeaderFooter();
        public string RtfReportHeader { get; set; } = "";
        public string RtfReportFooter { get; set; } = "";
        public event CreateAreaEventHandler CreateReportHeaderArea;
        public event CreateAreaEventHandler CreateReportFooterArea;
        public event CreateAreaEventHandler CreateMarginalHeaderArea;
        public event CreateAreaEventHandler CreateMarginalFooterArea;
        public event CreateAreaEventHandler CreateDetailArea;
        internal string DocumentText { get; private set; }

        protected virtual string BodyText() => "";
        internal virtual string BodyHtml() => "<pre>" + System.Net.WebUtility.HtmlEncode(BodyText()) + "</pre>";
        static string Area(CreateAreaEventHandler h, object sender)
        {
            if (h == null) return "";
            var g = new BrickGraphics();
            h(sender, new CreateAreaEventArgs(g));
            return g.ToText();
        }
        /// <summary>The document as text: page header, report header, body, report footer, page footer.</summary>
        internal string BuildText()
        {
            var hf = PageHeaderFooter as PageHeaderFooter;
            var parts = new[]
            {
                hf?.Header.Text, Area(CreateMarginalHeaderArea, this), RtfToText(RtfReportHeader), Area(CreateReportHeaderArea, this),
                Area(CreateDetailArea, this), BodyText(),
                Area(CreateReportFooterArea, this), RtfToText(RtfReportFooter), Area(CreateMarginalFooterArea, this), hf?.Footer.Text
            };
            return DocumentText = string.Join(Environment.NewLine, parts.Where(p => !string.IsNullOrEmpty(p)));
        }
        static string RtfToText(string rtf)
        {
            if (string.IsNullOrEmpty(rtf) || !rtf.TrimStart().StartsWith("{\\rtf")) return rtf;
            using (var box = new RichTextBox()) { try { box.Rtf = rtf; return box.Text; } catch (Exception) { return rtf; } }
        }
        public virtual void CreateDocument() => BuildText();
        public void CreateDocument(PrintingSystemBase ps) { PrintingSystem = ps; CreateDocument(); }
        public void ShowPreview() => ShowPreviewDialog();
        public void ShowPreviewDialog() { CreateDocument(); PrintPreview.ShowDialog(null, PrintingSystem.Document.Name, DocumentText); }
        public void ShowPreviewDialog(IWin32Window owner) { CreateDocument(); PrintPreview.ShowDialog(owner, PrintingSystem.Document.Name, DocumentText); }
        public void ShowRibbonPreviewDialog(object lookAndFeel) => ShowPreviewDialog();
        public void ShowPreviewDialog(IWin32Window owner, DevExpress.LookAndFeel.UserLookAndFeel lookAndFeel) => ShowPreviewDialog(owner);
        public void Print() => ShowPreviewDialog();
        public void Print(string printerName) => ShowPreviewDialog();
        public void PrintDlg() => ShowPreviewDialog();
        /// <summary>The document's text lines and tables on PDF pages (landscape as the link says).</summary>
        public void ExportToPdf(string path) { CreateDocument(); using (var pdf = new StandInPdf.PdfPages(Landscape)) { pdf.Text(DocumentText); pdf.Save(path); } }
        public void ExportToText(string path) { CreateDocument(); File.WriteAllText(path, DocumentText, Encoding.UTF8); }
        public void ExportToDocx(string path) => ExportToText(path);
        public void ExportToRtf(string path) => ExportToText(path);
        /// <summary>Writes an HTML table that spreadsheet programs open.</summary>
        public void ExportToXls(string path) { CreateDocument(); File.WriteAllText(path, "<html><head><meta charset=\"utf-8\"></head><body>" + BodyHtml() + "</body></html>", Encoding.UTF8); }
        public void ExportToXls(string path, XlsExportOptions options) => ExportToXls(path);
        public void ExportToXlsx(string path) => ExportToXls(path);
        public void ExportToXlsx(string path, XlsxExportOptions options) => ExportToXls(path);
        public void ExportToHtml(string path) => ExportToXls(path);
        public void Refresh() => CreateDocument();
    }

    public partial class Link : LinkBase
    {
        public Link() { }
        public Link(PrintingSystemBase ps) : base(ps) { }
    }

    /// <summary>Prints a component (grid, tree list...) as its plain text.</summary>
    public partial class PrintableComponentLink : LinkBase
    {
        public PrintableComponentLink() { }
        public PrintableComponentLink(PrintingSystemBase ps) : base(ps) { }
        public PrintableComponentLink(IContainer container) { container?.Add(this); }
        public object Component { get; set; }
        protected override string BodyText() => Component is IPlainTextPrintable p ? p.GetPrintText() : (Component as Control)?.Text ?? "";
        internal override string BodyHtml() => Component is IPlainTextPrintable p ? p.GetHtmlTable() : base.BodyHtml();
    }
    public partial class PrintableComponentLinkBase : PrintableComponentLink { }

    /// <summary>Shows a link's document.</summary>
    public partial class PrintTool : IDisposable
    {
        public PrintTool(PrintingSystemBase ps) { PrintingSystem = ps; }
        public PrintingSystemBase PrintingSystem { get; }
        /// <summary>The preview window (shown by ShowPreview/ShowPreviewDialog).</summary>
        public DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase PreviewForm => previewForm ?? (previewForm = new DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase());
        DevExpress.XtraPrinting.Preview.PrintPreviewFormExBase previewForm;
        public void ShowPreview() => ShowPreviewDialog();
        public void ShowPreviewDialog() { PreviewForm.SetText(PrintingSystem.Document.Name, PrintingSystem.Text); PreviewForm.ShowDialog(); }
        public void ShowPreviewDialog(IWin32Window owner, DevExpress.LookAndFeel.UserLookAndFeel lookAndFeel) { PreviewForm.SetText(PrintingSystem.Document.Name, PrintingSystem.Text); PreviewForm.ShowDialog(owner); }
        public void Print() => ShowPreviewDialog();
        public void Dispose() { }
    }
}

namespace DevExpress.XtraPrintingLinks
{
    using DevExpress.XtraPrinting;

    /// <summary>Several links printed one after another.</summary>
    public partial class CompositeLink : LinkBase
    {
        public CompositeLink() { }
        public CompositeLink(PrintingSystemBase ps) : base(ps) { }
        public CompositeLink(IContainer container) { container?.Add(this); }
        public LinkCollection Links { get; } = new LinkCollection();
        protected override string BodyText() => string.Join(Environment.NewLine + "\f" + Environment.NewLine, Links.Select(l => l.BuildText()));
        internal override string BodyHtml() => string.Concat(Links.Select(l => { l.BuildText(); return l.BodyHtml(); }));
    }
}

namespace DevExpress.XtraPrinting.Preview
{
    /// <summary>The print preview window: the document's text.</summary>
    public partial class PrintPreviewFormExBase : Form
    {
        readonly PrintControl box = new PrintControl { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, Font = new Font(FontFamily.GenericMonospace, 9f) };
        public PrintPreviewFormExBase()
        {
            Width = 900; Height = 700; Controls.Add(box);
            // The preview's menu and tool bar; the callers hide links by position (10: edit text, 12: save to file).
            var m = PrintBarManager;
            var dock = new DevExpress.XtraBars.BarDockControl { Dock = DockStyle.Top, Manager = m };
            Controls.Add(dock); m.DockControls.Add(dock); m.Form = this;
            var tools = new DevExpress.XtraBars.Bar(m, "Toolbar") { DockStyle = DevExpress.XtraBars.BarDockStyle.Top };
            m.MainMenu = new DevExpress.XtraBars.Bar(m, "Main Menu") { DockStyle = DevExpress.XtraBars.BarDockStyle.Top };
            m.MainMenu.AddItem(new DevExpress.XtraBars.BarSubItem { Caption = "Файл" });
            foreach (var c in new[] { "Поиск", "Открыть", "Печать", "Быстрая печать", "Параметры страницы", "Масштаб", "Первая страница", "Предыдущая", "Следующая", "Последняя", "Редактировать текст", "Экспорт", "Сохранить в файл" })
                tools.AddItem(new DevExpress.XtraBars.BarButtonItem { Caption = c });
            Load += (s, e) => m.EndInit();
        }
        public DevExpress.XtraBars.BarManager PrintBarManager { get; } = new DevExpress.XtraBars.BarManager();
        public PrintControl PrintControl => box;
        internal void SetText(string title, string text) { Text = string.IsNullOrEmpty(title) ? "Предварительный просмотр" : title; box.Text = text; }
    }
    /// <summary>The preview's page view (the document's text).</summary>
    public partial class PrintControl : TextBox { public bool ShowPageMargins { get; set; } = true; }
}
