using System;
using System.IO;
using System.Text;

namespace MiviTro.Serialize
{
    public static partial class vdResourceManager
    {
        /// <summary>The bytes of a resource found as GetResourceStream finds it; null when it is nowhere.</summary>
        public static byte[] GetResourceBytes(Type type, string name, string path)
        {
            using (Stream s = GetResourceStream(type, name, path, "", false))
            {
                if (s == null) return null;
                MemoryStream ms = new MemoryStream();
                s.CopyTo(ms);
                return ms.ToArray();
            }
        }

        /// <summary>The text of a resource found as GetResourceStream finds it; empty when it is nowhere.</summary>
        public static string GetResourceText(Type type, string name, string path, string subFolder, bool searchFiles)
        {
            using (Stream s = GetResourceStream(type, name, path, subFolder, searchFiles))
            {
                if (s == null) return "";
                using (StreamReader r = new StreamReader(s, Encoding.UTF8, true))
                    return r.ReadToEnd();
            }
        }
    }
}
