// Stands in for the outside "frame" library (namespace frame, class Class1) that 025's PD import calls as its
// second attempt to unpack a design file: it opens a password-protected zip archive and unpacks it into a folder.
// Written from that one call (PDimportFunctions.ImportPD); the unpacking is done by DotNetZip (Ionic.Zip).
using System;
using System.IO;
using Ionic.Zip;

namespace frame
{
    public static class Class1
    {
        /// <summary>
        /// Unpacks the archive <paramref name="file"/>, opened with <paramref name="password"/>, into
        /// <paramref name="folder"/>. When the archive holds an entry named <paramref name="entryName"/> that is
        /// itself a zip archive, that one is unpacked into the same folder too. Failures are thrown to the caller.
        /// </summary>
        public static void frame(string folder, string file, string password, string entryName)
        {
            Directory.CreateDirectory(folder);
            ExtractAll(file, folder, password);

            if (string.IsNullOrEmpty(entryName)) return;
            string inner = Path.Combine(folder, entryName);
            if (File.Exists(inner) && ZipFile.IsZipFile(inner, false))
                ExtractAll(inner, folder, password);
        }

        static void ExtractAll(string archive, string folder, string password)
        {
            using (var zip = ZipFile.Read(archive))
            {
                zip.Password = password;
                zip.ExtractAll(folder, ExtractExistingFileAction.OverwriteSilently);
            }
        }
    }
}
