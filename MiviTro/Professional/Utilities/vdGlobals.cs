using System;
using System.IO;
using System.Threading;
using Microsoft.Win32;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;
using System.Text;
using MiviTro.Generics;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.Utilities
{
    /// <summary>
    /// Static helpers for file names, existence checks along search folders, registry values and
    /// splitting a render into tiles.
    /// </summary>
    public static class vdGlobals
    {

        /// <summary>
        /// Decodes the whole buffer and keeps only the text before the first null character, so
        /// padding after a terminator is dropped.
        /// </summary>
        static internal String CharArrayToString(byte[] array, Encoding eco)
        {

            String res = eco.GetString(array, 0, array.Length);
            int ind = res.IndexOf('\0');
            if (ind >= 0) res = res.Substring(0, ind);
            return res;
        }

        /// <summary>
        /// Returns the directory information for the specified file path, or an empty string.
        /// </summary>
        static public string GetDirectoryName(string FilePath)
        {
            // Null or empty input returns an empty string instead of reaching Path and throwing.
            if ((FilePath == null) || (FilePath == "")) return "";
            String res = "";
            try
            {
                res = Path.GetDirectoryName(FilePath);
                // Path.GetDirectoryName returns null for a root such as "C:\", which is mapped to
                // an empty string here.
                if (res == null)
                    res = "";
            }
            catch { res = ""; }

            // Returns a fresh string built from the characters rather than the instance Path
            // returned.
            return new string(res.ToCharArray());
        }

        /// <summary>
        /// Returns the file name and extension of the specified file path.
        /// </summary>
        static public string GetFileName(string FilePath)
        {
            // Null or empty input returns an empty string; any exception from Path also yields an
            // empty string.
            if ((FilePath == null) || (FilePath == "")) return "";
            String res = "";
            try
            { 
                res = Path.GetFileName(FilePath);
            }
            catch { res = ""; }

            return new string(res.ToCharArray());
        }

        /// <summary>
        /// Returns the file name of the specified file path without the extension.
        /// </summary>
        static internal string GetFileNameWithoutExtensionNoCopy(string FilePath)
        {
            // On an exception the input path is returned unchanged instead of a name without
            // extension.
            try
            {
                return Path.GetFileNameWithoutExtension(FilePath);
            }
            catch { return FilePath; }
        }

        /// <summary>
        /// Returns the file name of the specified file path without the extension.
        /// </summary>
        static public string GetFileNameWithoutExtension(string FilePath)
        {
            try
            {
                String res = Path.GetFileNameWithoutExtension(FilePath);
                return new string(res.ToCharArray());
            }
            catch { return FilePath; }
        }

        /// <summary>
        /// Determines whether the specified file exists.
        /// </summary>
        static public bool IsFileExist(string FullFilePathName)
        {
            // Only the empty string is rejected up front; a null or malformed path makes the
            // FileInfo constructor throw, which leaves f null and returns false.
            if (FullFilePathName == "") return false;
            FileInfo f = null;
            try { f = new FileInfo(FullFilePathName); }
            catch { }
            if ((f != null) && f.Exists) return true;
            return false;
        }

        /// <summary>
        /// Returns true and sets ret to the full path when the file exists; otherwise ret keeps the
        /// input name. A timeout of zero makes UNC-style paths always report missing, a negative
        /// one waits without limit.
        /// </summary>
        static internal bool FileInfoExist(string filename,int millisecondsTimeout,out string ret)
        { 
            ret = filename;
              bool check = false;
            bool exists = false;
            System.Uri result = null;
            // Only an absolute file URI with a host part, such as a path on a network share, gets
            // the timed check.
            if (System.Uri.TryCreate(filename, UriKind.Absolute, out result))
            {
                if (!string.IsNullOrEmpty(result.Host) && result.IsFile == true)
                    check = true;
            }
       
            FileInfo finfo = null;
            try
            {
                finfo = new FileInfo(filename);  
            }
            catch { }
            if (finfo != null)
            { 
                if (check)
                {
                    if (millisecondsTimeout == 0) return false;
                    if (millisecondsTimeout > 0)
                    {
                        // The existence probe runs on its own thread so that a slow or unreachable
                        // share cannot block the caller past the timeout.
                        System.Threading.Thread ctByName = new System.Threading.Thread(() =>
                       {
                           exists = finfo.Exists;
                       });
                        ctByName.Start();
                        bool ret1 = ctByName.Join(millisecondsTimeout);
                        // When the join times out the result is reported as missing, even if the
                        // probe thread finishes later.
                        if (!ret1)
                            exists = false;

                    }
                    else
                        exists = finfo.Exists;
                }
                else exists = finfo.Exists;
                       
                     
                    if (exists)
                    {
                        ret = finfo.FullName;
                        return true;
                    }             
            }
            return false;
        }

        /// <summary>
        /// Looks for the file first at its given path, then in each semicolon-separated SupportPath
        /// folder, then extraPath1, then extraPath2; the first hit wins and its full path goes into
        /// ret.
        /// </summary>
        static internal bool GetExistingFullPathName(string _filename, out string ret,string SupportPath,string extraPath1,string extraPath2,int millisecondsTimeout)
        {
            string SecondPath = "";
            string filename = MiviTro.Serialize.Activator.ValidateFilenamePath(_filename);
            bool exits = false;
            ret = filename;
            if (filename == "" || filename == null) return false;
            
            string Ofilename = GetFileName(filename);
            
            // The given path is tried on its own only when it holds more than a bare file name; a
            // bare name is looked up only in the search folders.
            if (string.Compare(Ofilename, filename, System.StringComparison.InvariantCultureIgnoreCase) != 0)
            {
                exits = FileInfoExist(filename, millisecondsTimeout, out ret);  
                if (exits) return exits;
            }

            // With no search folders at all, the lookup ends here as not found.
            if (SupportPath == null || SupportPath == "")
            {
                if (extraPath1 == null || extraPath1 == "")
                {
                    if (extraPath2 == null || extraPath2 == "") return false;
                }
            }
            if (SupportPath != null && SupportPath != "")
            {
                string[] ipaths = SupportPath.Split(';');
                
                for (int i = 0; i < ipaths.GetLength(0); i++)
                {
                    SecondPath = ipaths[i];
                    // Blank entries, such as from ";;" or a trailing ";", are skipped.
                    SecondPath = SecondPath.Trim();
                    if(SecondPath == "") continue;
                    // Only the file name part is joined to each folder, so any folder in the
                    // original path is ignored here.
                    SecondPath = SecondPath + System.IO.Path.DirectorySeparatorChar + Ofilename;


                    exits = FileInfoExist(SecondPath, millisecondsTimeout, out ret);
                    if (exits) return exits;

                }
            }
             
          

            if (extraPath1 != null && extraPath1 != "")
            {
                SecondPath = extraPath1 + System.IO.Path.DirectorySeparatorChar + Ofilename;

                exits= FileInfoExist(SecondPath, millisecondsTimeout, out ret);
                if (exits) return exits;

            }
            
            
            if (extraPath2 != null && extraPath2 != "")
            {
                SecondPath = extraPath2 + System.IO.Path.DirectorySeparatorChar + Ofilename;

                exits = FileInfoExist(SecondPath, millisecondsTimeout, out ret);
                if (exits) return exits;

            }    
            return false;
        }

     

        /// <summary>
        /// Supplied for backward compatibility.
        /// </summary>
        static public string getuservalue(RegistryKey baseRegistryPath, string SectionName, string defaultValue)
        {
            return MiviTro.Serialize.Activator.getuservalue(baseRegistryPath,SectionName, defaultValue, "");
        }

        /// <summary>
        /// Supplied for backward compatibility.
        /// </summary>
        static public void writeuservalue(Microsoft.Win32.RegistryKey baseRegistryPath, string SectionName, string Value)
        {
            MiviTro.Serialize.Activator.writeuservalue(baseRegistryPath, SectionName, Value, "");
        }

        /// <summary>
        /// Performs a global render by splititng the total output space into smaller render areas and joining them to form the final image.
        ///  Auto-determines the maximum render area size depending on the available memory bytes.
        /// </summary>
        /// <param name="renderProps">the render view properties</param>
        /// <param name="Membytes">In input determines the memory buffer size in bytes for global render, used when maxWidth and maxHeight are both zero. If zero the render is not split.
        /// In output it returns the memory bytes of the maximum render area (4 bytes per pixel).</param>
        /// <param name="maxWidth">Defines the maximum width of the render output area for global render. If zero it will be set automatically. The vdRender
        /// is not affected.</param>
        /// <param name="maxHeight">Defines the maximum height of the render output area for global render. If zero it will be set automatically. The vdRender
        /// is not affected.</param>
        /// <returns>An array with the divided render properties. All the renderprops members are defined except the mpRGB pointers. The caller must provide an array for the RGB output.</returns>
        static internal vdArray<vdRenderViewProperties> SplitRender(vdRenderViewProperties renderProps, ref int Membytes, int maxWidth, int maxHeight)
        {
            // Returns one entry holding renderProps itself when no split is needed; otherwise one
            // entry per tile in row-major order.
            vdArray<vdRenderViewProperties> res = new vdArray<vdRenderViewProperties>();
            int w = renderProps.mWidth;
            int h = renderProps.mHeight;
            if ((maxWidth == 0) && (maxHeight == 0))
            {
                if (Membytes == 0)
                {
                    res.AddItem(renderProps);
                }
                // A square tile sized to fit the buffer at 4 bytes per pixel: for example
                // 4,000,000 bytes gives 1000 x 1000 pixels.
                maxWidth = maxHeight = ((int)System.Math.Sqrt(Membytes / 4));
            }

            // The whole image fits, or one limit is zero, so a single untouched render is
            // returned.
            if (res.Count == 0)
                if ((maxWidth == 0) || (maxHeight == 0) || ((maxWidth >= w) && (maxHeight >= h)))
                {
                    res.AddItem(renderProps);
                }
            // Reports the memory of the largest tile back to the caller through Membytes.
            Membytes = maxWidth * maxHeight * 4;

            // Perspective views are not tiled; instead the size is halved until it fits, and div
            // counts the halvings. For example 3000 x 2000 with a 1000 limit halves twice to 750 x
            // 500 with div 2.
            if (renderProps.mperspectivemod == vdRender.VdConstPerspectiveMod.PerspectON)
            {
                if (res.Count == 0)
                    res.AddItem(renderProps);
                // The loop is skipped at zero memory, since a zero limit would make it run until
                // both sizes fall to zero.
                if (Membytes > 0)
                    while ((renderProps.mWidth > maxWidth) || (renderProps.mHeight > maxHeight))
                    {
                        renderProps.mWidth = (int)(renderProps.mWidth * 0.5);
                        renderProps.mHeight = (int)(renderProps.mHeight * 0.5);
                        renderProps.div++;
                    }//while
            }

            if (res.Count > 0) return res;
            // World units per pixel, taken from the full image height.
            double viewFinderSizeY = renderProps.mViewSize / h;
            Box ext = new Box(renderProps.Extends);
            int cols = 1, rows = 1;
            if (w > maxWidth)
                cols = 1 + (w / maxWidth);
            if (h > maxHeight)
                rows = 1 + (h / maxHeight);
            int width_ = (int)(((double)w) / ((double)cols));
            int height_ = (int)(((double)h) / ((double)rows));
            for (int i = 0; i < rows; i++)
                for (int j = 0; j < cols; j++)
                {
                    vdRenderViewProperties renderProps1 = new vdRenderViewProperties();
                    renderProps1.mUL.X = renderProps.mUL.X + j * width_;
                    renderProps1.mUL.Y = renderProps.mUL.Y + i * height_;
                    renderProps1.mOriginalWidth = renderProps1.mWidth = width_;
                    renderProps1.mOriginalHeight = renderProps1.mHeight = height_;
                    // The last column and row take the remainder so that the tiles cover exactly w
                    // and h pixels: 2500 - 2 * 833 = 834.
                    if (j == (cols - 1))
                        renderProps1.mWidth = w - width_ * j;
                    if (i == (rows - 1))
                        renderProps1.mHeight = h - height_ * i;
                    renderProps1.mViewSize = renderProps1.mHeight * viewFinderSizeY;
                    // Each tile center is the tile pixel center scaled to world units, measured
                    // from the extents left edge and downward from the top edge.
                    renderProps1.mViewCenter.x = ext.Left + ((renderProps1.mUL.X - renderProps.mUL.X) + (renderProps1.mWidth * 0.5))*viewFinderSizeY;
                    renderProps1.mViewCenter.y = ext.Top - ((renderProps1.mUL.Y - renderProps.mUL.Y) + (renderProps1.mHeight * 0.5))*viewFinderSizeY;
                    renderProps1.mViewCenter.z = renderProps1.mViewCenter.z;
                    res.AddItem(renderProps1);
                }
            return res;
        }
    }
}
