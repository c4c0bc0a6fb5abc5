using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstLineWeight is used to specify the widths of various lines.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("110A971F-05FA-4746-A6EF-90191092A044")]
    [ComVisible(true)]
    public enum VdConstLineWeight
    {
        /// <summary>
        /// Constant specifying a line weight of 100/100 mm.
        /// </summary>
        LW_100 = 100,
        /// <summary>
        /// Constant specifying a line weight of 106/100 mm
        /// </summary>
        LW_106 = 106,
        /// <summary>
        /// Following the documented LW_100 and LW_106, each remaining width is in hundredths of a
        /// millimetre, so LW_25 is 0.25 mm and LW_211 is 2.11 mm.
        /// </summary>
        LW_120 = 120,
        LW_13 = 13,
        LW_140 = 140,
        LW_15 = 15,
        LW_158 = 158,
        LW_18 = 18,
        LW_20 = 20,
        LW_200 = 200,
        LW_211 = 211,
        LW_25 = 25,
        LW_30 = 30,
        LW_35 = 35,
        LW_40 = 40,
        LW_5 = 5,
        LW_50 = 50,
        LW_53 = 53,
        LW_60 = 60,
        LW_70 = 70,
        LW_80 = 80,
        LW_9 = 9,
        LW_90 = 90,
        /// <summary>
        /// Constant specifying the line weight is determined by block.
        /// </summary>
        LW_BYBLOCK = -2,
        /// <summary>
        /// Constant specifying the line weight is determined by layer.
        /// </summary>
        LW_BYLAYER = -1,
        /// <summary>
        /// Constant specifying the line weight is determined by document.
        /// </summary>
        LW_DOCUMENTDEFAULT = -3,
        /// <summary>
        /// LW_0 is the default value of the enum. The negative members are ByBlock, ByLayer and
        /// document-default rules, not widths, so any code that uses the number as a width has to
        /// test for them first.
        /// </summary>
        LW_0 = 0,
    }
}
