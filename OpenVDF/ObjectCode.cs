namespace OpenVDF
{
    /// <summary>
    /// The record tags of a VDF stream: each table item and each figure is preceded by its code as a 4-byte
    /// integer, which StreamWriter writes and StreamReader checks (tables) or switches on (figures).
    /// The table tags are the numbers StreamWriter writes for them; the figure codes are distinct numbers
    /// that the reader and the writer share. COD_UNKNOWN marks a figure the format does not hold.
    /// </summary>
    public enum ObjectCode
    {
        COD_UNKNOWN = 0,
        COD_ARC = 1,
        COD_ATTRIB = 2,
        COD_BLOCK = 3,
        COD_ATTRIBDEF = 4,
        COD_CIRCLE = 5,
        COD_LAYER = 6,
        COD_DIMENSION = 7,
        COD_ELLIPSE = 8,
        COD_IMAGE = 9,
        COD_TEXTSTYLE = 10,
        COD_INSERT = 11,
        COD_LINE = 12,
        COD_POINT = 13,
        COD_DIMSTYLE = 14,
        COD_POLYFACE = 15,
        COD_XPROPERTY = 16,
        COD_POLYHATCH = 17,
        COD_POLYLINE = 18,
        COD_RECT = 19,
        COD_TEXT = 20,
        COD_VIEWPORT = 21,
        COD_LAYOUT = 22,
        COD_3DFACE = 23,
    }
}
