/*
 * Downloads a file named by a path or URL into a subfolder of the system temporary folder, and
 * records each written file and its folder so they can be removed later. DownLoad parses the name
 * into an absolute Uri and hands local files to vdGlobals.FileInfoExist. Otherwise it streams the
 * HTTP content to the path built by CreateFenberelCacheFile, registering that path with
 * vdTemporaryDownloadedFilesCollection.AddFile before writing. ClearCache later deletes those
 * files and any folders left without files.
 */
using System;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;
using MiviTro.Generics;
using System.Collections.Generic;
using System.Net;
using System.IO;
using System.Net.Cache;
using System.Net.Security;
using System.Security.Permissions;
using System.Security.Principal;
using System.Net.Http;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Keeps track of the files and folders that were downloaded to the temporary cache.
    /// </summary>
    public static class vdTemporaryDownloadedFilesCollection
    {

        /// <summary>
        /// Single shared instance that holds both lists and also serves as the lock object, so
        /// AddFile and ClearCache never change the lists at the same time.
        /// </summary>
        static StaticVariables mStaticVariables = new StaticVariables();
        private class StaticVariables
        {
            public StringArray mFiles = new StringArray();
            public StringArray mDirectories = new StringArray();
        }

        internal static void AddFile(string fullpathname)
        {

            lock (mStaticVariables)
            {
                // Null or empty names are ignored, and a path that Contains reports as already
                // listed is skipped.
                if ((fullpathname == null) || (fullpathname == ""))
                    return;
                if (mStaticVariables.mFiles.Contains(fullpathname, true))
                    return;

                mStaticVariables.mFiles.AddItem(fullpathname);
                string directory = "";
                // The parent folder is recorded so ClearCache can try to remove it once its files
                // are gone; several files in one folder share a single entry.
                directory = Path.GetDirectoryName(fullpathname);
                if (!mStaticVariables.mDirectories.Contains(directory, true))
                    mStaticVariables.mDirectories.AddItem(directory); 
                
            }
        }
        /// <summary>
        /// Clears the VCAD temporary cache files.
        /// </summary>
        public static void ClearCache()
        {
            lock (mStaticVariables)
            {

                // Entries that survive are collected here and copied back after each loop, so the
                // tracked lists are not changed while they are being enumerated.
                StringArray names = new StringArray();
                StringArray directories = new StringArray();
                bool deleted = false;
                foreach (string fullpath in mStaticVariables.mFiles)
                {
                    deleted = false;
                    if (File.Exists(fullpath))
                    {
                        try
                        {
                            File.Delete(fullpath);
                            deleted = true;
                        }
                        catch (System.Exception)
                        {
                        }
                    }
                    // A file that could not be deleted stays tracked for a later ClearCache call,
                    // and so does one that no longer exists; delete errors are swallowed.
                    if (!deleted)
                        names.AddItem(fullpath);
                }
                mStaticVariables.mFiles.RemoveAll();
                mStaticVariables.mFiles.AddRange(names,true,true);

                foreach (string fullpath in mStaticVariables.mDirectories)
                {
                    deleted = false;
                    if (Directory.Exists(fullpath))
                    {
                        try
                        {
                            // Only folders with no files left are removed, and not recursively; a
                            // folder that is kept remains tracked.
                            if (Directory.GetFiles(fullpath, "*.*").Length == 0)
                            {
                                Directory.Delete(fullpath, false);
                                deleted = true;
                            }
                        }
                        catch (System.Exception)
                        {
                        }
                    }
                    if (!deleted)
                        directories.AddItem(fullpath);
                }
                mStaticVariables.mDirectories.RemoveAll();
                mStaticVariables.mDirectories.AddRange(directories,true,true);

            }
        }

    }

    internal class WebRequest_DownLoadFile
    {
        private static string CreateFenberelCacheFile(Uri UriFile)
        {
            if (UriFile == null)
                return null;
            if (UriFile.IsFile)
                return UriFile.LocalPath;

            // Files from the same remote folder share one cache subfolder, named by the
            // hexadecimal hash of the folder part of the URL, and each file keeps its remote name.
            // A file Uri needs no cache and maps to its local path.
            string directory = Path.GetDirectoryName(UriFile.ToString());
            string fname = Path.GetFileName(UriFile.OriginalString);
            string path = Path.GetTempPath() + @"\\Fenberel Temporary Internet Files\\" + directory.GetHashCode().ToString("X");
            Directory.CreateDirectory(path);
            return path + Path.DirectorySeparatorChar.ToString() + fname;
        }
       
        public static bool IsCacheFile(Uri UriFile,HttpWebResponse response, Stream responseStream)
        {
            // Returns true only when the response was served from the cache as a FileStream and
            // the cache file on disk has the same length as that stream; any missing piece gives
            // false.
            string filename = CreateFenberelCacheFile(UriFile);
            if (filename == null)
                return false;
            if (response != null)
                if (response.IsFromCache)
                    if (responseStream != null)
                        if (responseStream is FileStream)
                            if (File.Exists(filename))
                            {
                                FileStream fstream = responseStream as FileStream;
                                if (new FileInfo(filename).Length == fstream.Length)
                                    return true;
                            }
            return false;

        }
        internal static System.Net.Cache.RequestCacheLevel ConvertedCacheLevel(int cachelevel)
        {
            // Maps the integer setting 0 to 6 onto RequestCacheLevel in the order listed; any
            // other value, for example 9 or -1, falls back to Revalidate.
            switch (cachelevel)
            {
                case 0: return System.Net.Cache.RequestCacheLevel.Default;
                case 1: return System.Net.Cache.RequestCacheLevel.BypassCache;
                case 2: return System.Net.Cache.RequestCacheLevel.CacheOnly;
                case 3: return System.Net.Cache.RequestCacheLevel.CacheIfAvailable;
                case 4: return System.Net.Cache.RequestCacheLevel.Revalidate;
                case 5: return System.Net.Cache.RequestCacheLevel.Reload;
                case 6: return System.Net.Cache.RequestCacheLevel.NoCacheNoStore;
                default: return System.Net.Cache.RequestCacheLevel.Revalidate;
            }
        }
        [WebPermission(SecurityAction.Assert, Unrestricted =true)]
        [EnvironmentPermission(SecurityAction.Assert, Unrestricted = true)]
        [FileIOPermission(SecurityAction.Assert, AllLocalFiles = FileIOPermissionAccess.Read | FileIOPermissionAccess.Write | FileIOPermissionAccess.Append)]
        public static string DownLoad(string filename, ProgressMeter progressmeter, int cachelevel, vdDocument document)
        {

            string result = null;
            Uri UriFile = null;

            try
            {
                // Backslashes become "//" so a Windows-style path can parse as an absolute Uri; a
                // name that cannot be parsed returns null.
                filename = filename.Replace("\\", "//");
                if (!Uri.TryCreate(filename, UriKind.Absolute, out UriFile))
                    return null;
                if (UriFile == null)
                    return null;
            }
            catch (System.Exception)
            {
                return null;
            }
            if (UriFile.IsFile)
            {
                // Local file Uris are not copied; the local path is checked with the document's
                // network timeout and returned, or null if it is not found.
                if (vdGlobals.FileInfoExist(UriFile.LocalPath, document.LoadLocalNetworkFilesTimeout, out result))
                    return result;
                return null;
            }

            // The meter is started here and stopped after the try block, so it is stopped whether
            // the download succeeds or fails.
            progressmeter.start("Downloading File " + filename, 100);

            try
            {
                HttpClient client = new HttpClient();

                var response = client.GetAsync(UriFile).GetAwaiter().GetResult();
                var task = client.GetStreamAsync(UriFile);
                var responseStream = task.GetAwaiter().GetResult();
                var outputFile = CreateFenberelCacheFile(UriFile);
                // The content length is read from the headers of the first response and may be
                // absent; in that case the loop writes data without updating the progress bar.
                long? ContentLength = response.Content.Headers.ContentLength;
                document.ExecuteInvalidLicValUrl(filename);

                FileStream outputStream = new FileStream(outputFile, FileMode.Create, FileAccess.Write, FileShare.Read);
                try
                {
                    // The file is registered before any bytes are written, so ClearCache can also
                    // remove a partial file left by a failed download.
                    vdTemporaryDownloadedFilesCollection.AddFile(outputFile);
                    byte[] readBytes = new byte[4096];
                    long readLenTotal = 0;
                    int iret = responseStream.Read(readBytes, 0, readBytes.Length);
                    while (iret > 0)
                    {
                        readLenTotal = readLenTotal + iret;
                        // Progress is the fraction of the expected length read so far; for
                        // example, 8192 of 16384 bytes gives 0.5.
                        if (ContentLength.HasValue && ContentLength.Value > 0)
                            progressmeter.SetProgressBarPercent((double)(readLenTotal) / (double)ContentLength.Value);
                        // Pending UI messages are processed after each 4096-byte block, so the
                        // window keeps responding during the blocking read loop.
                        System.Windows.Forms.Application.DoEvents();
                        outputStream.Write(readBytes, 0, iret);
                        iret = responseStream.Read(readBytes, 0, readBytes.Length);
                    }
                }
                finally
                {
                    // Closed in finally so the cache file handle is released even when reading or
                    // writing throws.
                    outputStream.Close();
                }
                responseStream.Close();
                result = outputFile;
            }
            catch (System.Exception)
            {
                // Any failure during the request, the read or the write gives the caller null
                // instead of an exception.
                result = null;
            }

            progressmeter.stop();
            return result;
        }
    }
}
