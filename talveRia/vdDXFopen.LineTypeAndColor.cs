/*
 * Resolves pen-style names to line types in a given collection, adding unknown names to it, and
 * converts color numbers by exchanging 0 and 256.
 */
using System;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using System.Globalization;
using MiviTro.Professional.vdCollections;

namespace talveRia
{
    public partial class vdDXFopen
    {
        private MiviTro.Professional.vdPrimaries.vdLineType ConvertLineType(  string penstyle, MiviTro.Professional.vdCollections.vdLineTypes linetypes)
        {
            // The three reserved names match case-insensitively under the invariant culture; any
            // other name is looked up exactly as given.
            switch (penstyle.ToUpper(CultureInfo.InvariantCulture))
            {
                case "BYBLOCK":
                    return linetypes.ByBlock;
                case "BYLAYER":
                    return linetypes.ByLayer;
                case "CONTINUOUS":
                    return linetypes.Solid;
                default:
                    if (linetypes.FindName(penstyle) != null)
                    {
                        return linetypes.FindName(penstyle);
                    }
                    break;
            }
            // An empty name that the lookup didn't find falls back to the solid line type and is
            // never added.
            if (penstyle == "")
            {
                return linetypes.Solid;
            }
            // Any other unknown name is added, so later lookups find it.
            return linetypes.Add(penstyle);
        }

        private short fixcolor(short color)
        {
            // Only 0 and 256 change places, so 0 gives 256, 256 gives 0, and 7 stays 7.
            if (color == 0)
                return 256;
            if (color == 256)
                return 0;
            return color;
       }

       
    
}
}
