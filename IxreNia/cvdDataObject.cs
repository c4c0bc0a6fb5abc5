/*
 * Presents a Windows Forms IDataObject, such as clipboard or drag-and-drop data, to COM as a list
 * indexed in GetFormats() order. GetItem converts known formats: text is returned as is, the
 * engine's VDML formats become byte arrays, bitmaps become IPictureDisp, and file drops become
 * string arrays. FindItemType maps a registered format id back to its position in the list. With
 * no data object, Count is 0, GetItem returns null and FindItemType returns 65535.
 */
using System;
using System.Windows.Forms;

using vdDocument = MiviTro.Professional.vdObjects.vdDocument;
using IxveVo;
using IxreNia.STDOLE;
using System.Runtime.InteropServices;

namespace IxreNia
{
/// <summary>
/// Summary description for cvdDataObject.
/// </summary>

[ClassInterface(ClassInterfaceType.None)]
    [Guid("4C233268-CAAA-41cc-B13E-0EF530E73EF5")]
    [ComDefaultInterface(typeof(vdDataObject))]
[ComVisible(true)]

public class cvdDataObject : vdDataObject
{
    protected IDataObject dataObject;

    public cvdDataObject(IDataObject obj)
    {
        dataObject = obj;
    }

    #region vdDataObject Members

    public int Count => dataObject?.GetFormats().Length ?? 0;

    /// <summary>
    /// Formats are fetched again on each call, and an Index outside 0..Count-1 throws. ItemType
    /// receives the registered numeric id of the format before the data is read.
    /// </summary>
    public object GetItem(int Index, ref int ItemType)
    {
        if (dataObject == null)
            return null;
        
        var formats = dataObject.GetFormats();
        
        var format = DataFormats.GetFormat(formats[Index]);
        
        ItemType = format.Id;
        
        var value = dataObject.GetData(formats[Index]);
        
        if (format.Name.CompareTo(DataFormats.Text) == 0)
            return value;
        
        if (format.Name.CompareTo(vdDocument.ClipboardVDMLBytesFormat) == 0)
            return (byte[])value;
        
        if (format.Name.CompareTo(vdDocument.ClipboardVDMLFormat) == 0)
        {
            // GetBuffer returns the stream's whole internal buffer, which can be longer than the
            // data written. The clone gives the caller its own array, and a value that is not a
            // MemoryStream yields null.
            return (value as System.IO.MemoryStream)?.GetBuffer().Clone();
        }
        if (format.Name.CompareTo(DataFormats.Bitmap) == 0)
        {
            return Utilities.BitmapToIPictureDisp(new DataObject(DataFormats.Bitmap, value).GetImage() as System.Drawing.Bitmap);
        }
        if (format.Name.CompareTo(DataFormats.FileDrop) == 0)
        {
            var strCol = new DataObject(DataFormats.FileDrop, value).GetFileDropList();
            var strArray = new string[strCol.Count];
            strCol.CopyTo(strArray, 0);
            return strArray;
        }
        
        // Any other stream is returned as an array of exactly its length; every other value is
        // passed through unchanged.
        return value is System.IO.MemoryStream stream ? stream.ToArray() : value;
    }

    public int FindItemType(int ItemType)
    {
        if (dataObject == null)
            return ushort.MaxValue;
        
        var one = DataFormats.GetFormat(ItemType);
        var arr = dataObject.GetFormats();
        // 65535 is returned when no format matches. Names are compared without regard to case
        // against the name registered for ItemType.
        const int notFound = ushort.MaxValue;
        var index = 0;
        
        foreach (var item in arr)
        {
            if (string.Compare(item, one.Name, true) == 0)
            {
                return index;
            }

            index++;
        }

        return notFound;
    }

    /// <summary>
    /// Registers the VDML format name with Windows Forms, if needed, and returns its numeric id,
    /// which FindItemType and ItemType use.
    /// </summary>
    public int VdrawClipboardFormat => DataFormats.GetFormat(vdDocument.ClipboardVDMLFormat).Id;
    #endregion
}
}
