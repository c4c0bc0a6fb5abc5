/*
 * Helpers of the vdDXFopen reader that normalize imported text, resolve line type names and remap
 * color codes. Text is re-decoded through the encoder pair when needed, has ^M^J turned into line
 * breaks, then passes through vdfReader.ConvertString. Line type names resolve against the given
 * collection, and unknown names are added to it.
 */
using System;
using System.Text;
using MiviTro.Professional.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.dxfEntities;
using MiviTro.Professional.DWGLoader;
using MiviTro.Professional.dxfInOut;
using MiviTro.Serialize;
using MiviTro.DWG;
using MiviTro.DWFx;
using MiviTro.Professional.Dgn;
using MiviTro.Professional.dxfReaders;
using MiviTro.Professional.Utils;
using Microsoft.VisualBasic;
using MiviTro.Professional.Ruler;
using MiviTro.Professional.IO;
using System.Globalization;

namespace talveRia
{
    public partial class vdDXFopen
    {
        private string ConvertString(string str)
        {
            // Re-decoding is skipped when encoder is null, when Initialencoder is UTF8, or when
            // the text contains \M+.
            if (encoder != null && str.IndexOf("\\M+") == -1 
                && Initialencoder != Encoding.UTF8)
            {
                // Bytes produced by Initialencoder are read back with encoder, so the characters
                // are reinterpreted through the second encoding.
                byte[] unicodeBytes = Initialencoder.GetBytes(str.ToCharArray());
                str = encoder.GetString(unicodeBytes);
            }
            if (str.Contains("^M^J"))
            {
                str = str.Replace("^M^J", "\r\n");
            }
            return vdfReader.ConvertString(str);
        }
        private vdLineType ConvertLineType(string penstyle, vdLineTypes linetypes)
        {
            switch (penstyle.ToUpper(System.Globalization.CultureInfo.InvariantCulture))
            {
                case "BYBLOCK":
                    return linetypes.ByBlock;
                case "BYLAYER":
                    return linetypes.ByLayer;
                case "CONTINUOUS":
                    return linetypes.Solid;
                default:
                    // Lookup uses the original casing; an unmatched name falls through below.
                    if (linetypes.FindName(penstyle) != null)
                    {
                        return linetypes.FindName(penstyle);
                    }
                    break;
            }
            // An empty name maps to Solid, while any other unknown name is added and returned.
            if (penstyle == "")
            {
                return linetypes.Solid;
            }
            return linetypes.Add(penstyle);
        }
        private short fixcolor(short color)
        {
            // Swaps 0 and 256 both ways; any other value, such as 7, is returned unchanged.
            if (color == 0)
            {
                return 256;
            }
            else if (color == 256)
            {
                return 0;
            }
            return color;
        }
    }
}
