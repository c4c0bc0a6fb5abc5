// Stands in for DevExpress.XtraReports' Word export (XtraReport.ExportToDocx): the report's pages as a
// Word document, written with DocumentFormat.OpenXml. Each row of text bricks (TableExport.Rows) becomes a
// paragraph, its bricks separated by tabs, bold where the brick's font is; a page break between pages.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace DevExpress.XtraReports.UI
{
    public partial class XtraReport
    {
        public void ExportToDocx(string path) { EnsureDocument(); DevExpress.XtraPrinting.TableExport.ToDocx(Pages, path); }
        public void ExportToDocx(Stream stream) { EnsureDocument(); DevExpress.XtraPrinting.TableExport.ToDocx(Pages, stream); }
    }
}

namespace DevExpress.XtraPrinting
{
    internal static partial class TableExport
    {
        public static void ToDocx(IList<Page> pages, string path)
        {
            using (var stream = new FileStream(path, FileMode.Create, FileAccess.ReadWrite)) ToDocx(pages, stream);
        }

        public static void ToDocx(IList<Page> pages, Stream stream)
        {
            using (var doc = WordprocessingDocument.Create(stream, WordprocessingDocumentType.Document))
            {
                var body = new W.Body();
                for (int p = 0; p < pages.Count; p++)
                {
                    if (p > 0) body.Append(new W.Paragraph(new W.Run(new W.Break { Type = W.BreakValues.Page })));
                    var context = new PageRenderContext { PageNumber = p + 1, PageCount = pages.Count };
                    foreach (var row in Rows(pages[p]))
                    {
                        var para = new W.Paragraph();
                        for (int i = 0; i < row.Count; i++)
                        {
                            var run = new W.Run();
                            // Of a brick's font this stub carries only bold into the document and
                            // lays each row out as tab-separated text, whereas DevExpress's own
                            // DOCX export also keeps the font's face, size and colour and the
                            // bricks' positions.
                            if (row[i].Font != null && row[i].Font.Bold) run.Append(new W.RunProperties(new W.Bold()));
                            if (i > 0) run.Append(new W.TabChar());
                            var lines = (row[i].GetText(context) ?? "").Replace("\r", "").Split('\n');
                            for (int l = 0; l < lines.Length; l++)
                            {
                                if (l > 0) run.Append(new W.Break());
                                run.Append(new W.Text(lines[l]) { Space = SpaceProcessingModeValues.Preserve });
                            }
                            para.Append(run);
                        }
                        body.Append(para);
                    }
                }
                doc.AddMainDocumentPart().Document = new W.Document(body);
            }
        }
    }
}
