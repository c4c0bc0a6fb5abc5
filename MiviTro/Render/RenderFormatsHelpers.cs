namespace RenderFormats
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Text;
    using MiviTro.Professional.Utilities;

    /// <summary>
    /// LZW compression of the text of the JavaScript (web) export: characters are codes 0..65535,
    /// the strings the compressor learns get the codes from 65536 on.
    /// </summary>
    internal static class lzw
    {
        const int FirstCode = 65536;

        public static List<int> Compress(string text, ProgressMeter meter)
        {
            List<int> codes = new List<int>();
            if (string.IsNullOrEmpty(text)) return codes;
            Dictionary<string, int> dict = new Dictionary<string, int>();
            int next = FirstCode;
            string w = text[0].ToString();
            for (int i = 1; i < text.Length; i++)
            {
                if (meter != null) meter.Progress();
                char c = text[i];
                string wc = w + c;
                if (wc.Length == 1 || dict.ContainsKey(wc))
                {
                    w = wc;
                    continue;
                }
                codes.Add(w.Length == 1 ? w[0] : dict[w]);
                dict.Add(wc, next++);
                w = c.ToString();
            }
            codes.Add(w.Length == 1 ? w[0] : dict[w]);
            return codes;
        }

        /// <summary>
        /// Replaces the text of a compressed export (the code arrays written by the JavaScript
        /// export) by the text it holds; other text stays as it is.
        /// </summary>
        public static void Decompress(ref string data, ProgressMeter meter)
        {
            if (string.IsNullOrEmpty(data)) return;
            int open = data.IndexOf("([[", StringComparison.Ordinal);
            if (open < 0 || data.IndexOf('{') >= 0 && data.IndexOf('{') < open) return;
            List<int> codes = new List<int>();
            int value = -1;
            for (int i = open + 1; i < data.Length; i++)
            {
                char ch = data[i];
                if (ch >= '0' && ch <= '9')
                {
                    value = (value < 0 ? 0 : value * 10) + (ch - '0');
                    continue;
                }
                if (value >= 0) { codes.Add(value); value = -1; }
                if (ch == ')') break;
            }
            if (codes.Count == 0) return;
            Dictionary<int, string> dict = new Dictionary<int, string>();
            int next = FirstCode;
            string w = CodeText(codes[0], dict);
            StringBuilder sb = new StringBuilder(w);
            for (int i = 1; i < codes.Count; i++)
            {
                if (meter != null) meter.Progress();
                int k = codes[i];
                string entry;
                if (k < FirstCode || dict.ContainsKey(k)) entry = CodeText(k, dict);
                else if (k == next) entry = w + w[0];
                else return;
                sb.Append(entry);
                dict.Add(next++, w + entry[0]);
                w = entry;
            }
            data = sb.ToString();
        }

        static string CodeText(int code, Dictionary<int, string> dict)
        {
            return code < FirstCode ? ((char)code).ToString() : dict[code];
        }
    }

    /// <summary>The zlib (FlateDecode) compression of PDF streams.</summary>
    internal static class zipUtil
    {
        public static byte[] PDFCompressStream(Stream input)
        {
            input.Seek(0, SeekOrigin.Begin);
            using (MemoryStream output = new MemoryStream())
            {
                ICSharpCode.SharpZipLib.Zip.Compression.Streams.DeflaterOutputStream z =
                    new ICSharpCode.SharpZipLib.Zip.Compression.Streams.DeflaterOutputStream(output, new ICSharpCode.SharpZipLib.Zip.Compression.Deflater(ICSharpCode.SharpZipLib.Zip.Compression.Deflater.BEST_COMPRESSION, false));
                z.IsStreamOwner = false;
                input.CopyTo(z);
                z.Finish();
                z.Dispose();
                return output.ToArray();
            }
        }
    }

    /// <summary>The resources of the format renders.</summary>
    internal static class ResourcesEx
    {
        /// <summary>
        /// The text of a script the SVG export can embed. The scripts are not part of the
        /// sources, so there is none and the export refers to the script file by name.
        /// </summary>
        public static string GetJavaScript(string name)
        {
            return null;
        }
    }
}
