/*
 * Small holder types that pair a handle string with an object: a visual style's handle and name, a
 * visual style handle with its layout object, and a dictionary handle with an image. Two array
 * types collect the last two kinds of pair.
 */
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
using vdFiler;

namespace talveRia
{
    internal class VisualStyle
    {
        /// <summary>
        /// Both fields start as empty strings rather than null, so a style that never gets a handle
        /// or name still compares without a null check.
        /// </summary>
        public string mHandle = "";
        public string mName = "";
    }
    internal class VisualStyleDict
    {
        public string m_VisualStyleHandle;
        public vdObject m_Layout;
        public VisualStyleDict(string VisualStyleHandle, vdObject Lay)
        {
            m_VisualStyleHandle = VisualStyleHandle;
            m_Layout = Lay;

        }
    }
    internal class VisualStyleList:vdArray<VisualStyleDict>
    {
    }
    internal class ImageTable
    {
        public string m_DictionaryHandle;
        public vdImage m_img;
        public ImageTable(string DictionaryHandle, vdImage img)
        {
            m_DictionaryHandle = DictionaryHandle;
            m_img = img;
        }
    }
    internal class ImageTableList : MiviTro.Generics.vdArray<ImageTable>
    {
    }
   
}
