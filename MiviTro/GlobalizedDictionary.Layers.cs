namespace MiviTro.Serialize
{
    using System.IO;

    public partial class GlobalizedDictionary
    {
        string mFilePathName = "";

        public GlobalizedDictionary()
        {
        }

        /// <summary>
        /// A dictionary read from a text file of "key=value" lines (the first '=' divides them;
        /// empty lines and lines without '=' are skipped). A file that can't be read gives an
        /// empty dictionary.
        /// </summary>
        public GlobalizedDictionary(string filePathName)
        {
            mFilePathName = filePathName ?? "";
            try
            {
                foreach (string line in File.ReadAllLines(Activator.ValidateFilenamePath(mFilePathName)))
                {
                    int i = line.IndexOf('=');
                    if (i <= 0) continue;
                    this[line.Substring(0, i).Trim()] = line.Substring(i + 1).Trim();
                }
            }
            catch (IOException)
            {
            }
            catch (System.UnauthorizedAccessException)
            {
            }
        }

        /// <summary>The file the dictionary was read from; empty for the built-in one.</summary>
        public string FilePathName { get { return mFilePathName; } }
    }
}
