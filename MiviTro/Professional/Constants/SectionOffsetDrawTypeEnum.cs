using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// SectionOffsetDrawTypeEnum is used to specify the type for sectiom jog offsets.
    /// </summary>
    [GuidAttribute("BAF0C498-9B7C-43bf-8C51-CE641E274703")]
    [ComVisible(true)]
    public enum SectionOffsetDrawTypeEnum
    {
        /// <summary>
        /// the offset works normal
        /// </summary>
        NoList,
        /// <summary>
        /// the offset is used only on hight lighter not on offset
        /// </summary>
        HighLight,
    }
}
