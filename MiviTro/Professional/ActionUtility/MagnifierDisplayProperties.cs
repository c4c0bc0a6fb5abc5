/*
 * Holds two display settings for the magnifier's perigram, a color and an alpha value, as plain
 * get/set properties with no validation or change notification. Attributes place both properties
 * under the Display category with a description. The color also names XMLColorConverter as its
 * type converter, which is used wherever the property is turned to or from text.
 */
using System.Resources;
using System.Drawing;
using System.ComponentModel;
using MiviTro.Serialize;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using System.Windows.Forms;
using MiviTro;
using MiviTro.Professional.ActionUtility;
using MiviTro.Professional.Dialogs;
using System.ComponentModel.Design;


namespace MiviTro.Professional.ActionUtility
{
    /// <summary>
    /// Display settings for the magnifier's perigram, the highlight around the magnified area.
    /// </summary>
    public class MagnifierDisplayProperties
    {
        /// <summary>
        /// The default is Color.Transparent.
        /// </summary>
        private Color mMagnifierPerigramColor = Color.Transparent;
        /// <summary>
        /// Alpha value. The description gives the range 0-255, but the setter does not clamp it.
        /// </summary>
        private int mMagnifierPerigramTransparency = 96;


        /// <summary>
        /// Leaves both fields at their initializer defaults: a Transparent color and an alpha of
        /// 96.
        /// </summary>
        public MagnifierDisplayProperties()
        {
        }

        /// <summary>
        /// Description and dmDescription carry the same text, so editing one alone would leave them
        /// out of step.
        /// </summary>
        [Category("Display"), Description("Determines the magnifier's perigram color (perigram color is used to highlight the area that is magnified).")]
        [TypeConverter(typeof(MiviTro.Serialize.XMLColorConverter))]
        [dmDescription("Determines the magnifier's perigram color (perigram color is used to highlight the area that is magnified).")]
        public Color MagnifierPerigramColor
        {
            get { return mMagnifierPerigramColor; }
            // Any Color is stored as given, and nothing ties it to the separate transparency
            // value.
            set { mMagnifierPerigramColor = value; }
        }

        [Category("Display"), Description("Determines the magnifier's perigram transparency (perigram transparency is used to highlight the area that is magnified). Transparency is a number between [0-255].")]
        [dmDescription("Determines the magnifier's perigram transparency (perigram transparency is used to highlight the area that is magnified). Transparency is a number between [0-255].")]
        public int MagnifierPerigramTransparency
        {
            get { return mMagnifierPerigramTransparency; }
            set { mMagnifierPerigramTransparency = value; }
        }
    }
}
