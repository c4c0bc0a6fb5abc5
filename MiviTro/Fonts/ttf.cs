using System;
using System.IO;

namespace MiviTro.Fonts
{
    /// <summary>
    /// TrueType/OpenType file checks used by the text styles.
    /// </summary>
    internal static class ttf
    {
        /// <summary>
        /// True when the file starts with a TrueType, OpenType or TrueType-collection signature.
        /// </summary>
        public static bool IsValidTTTFile(string fontfullpath)
        {
            if (string.IsNullOrEmpty(fontfullpath) || !File.Exists(fontfullpath)) return false;
            try
            {
                using (FileStream fs = new FileStream(fontfullpath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                {
                    byte[] tag = new byte[4];
                    if (fs.Read(tag, 0, 4) != 4) return false;
                    uint v = ((uint)tag[0] << 24) | ((uint)tag[1] << 16) | ((uint)tag[2] << 8) | tag[3];
                    return v == 0x00010000 || v == 0x74727565 /*true*/ || v == 0x4F54544F /*OTTO*/ || v == 0x74746366 /*ttcf*/;
                }
            }
            catch (IOException) { return false; }
            catch (UnauthorizedAccessException) { return false; }
        }
    }
}
