/*
 * Defines COM-visible PDF helpers that count pages, render a page preview, open a page and read
 * page sizes, each given a file name.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.Utilities
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("716EC1D0-5CB5-497D-BE4E-AC0B652C2D76")
    ]
    public interface IvdDocumentComInterops
    {
        int PDFNumPages(string fname);
        /// <summary>
        /// The preview is marshalled to COM callers as an IDispatch pointer.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object PDFPageBitmapPreview(string pdffilename, int pageid, int width, int height);
        int PDFOpen(string filename, int pageindex);
        Double[] PDFGetPageSizeByIndex(string pdffilename, int index);
    }
}
