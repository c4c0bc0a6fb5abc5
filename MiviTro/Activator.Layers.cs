namespace MiviTro.Serialize
{
    using System.IO;

    public partial class Activator
    {
        static string mResourcesDirectory;

        /// <summary>
        /// Makes path the resources folder (GetResourcesDirectory answers it, ending with a
        /// separator); null or empty goes back to the "Resources" folder beside the engine.
        /// </summary>
        public static void SetResourcesDirectory(string path)
        {
            if (string.IsNullOrEmpty(path)) { mResourcesDirectory = null; return; }
            path = ValidateFilenamePath(path);
            if (!path.EndsWith(Path.DirectorySeparatorChar.ToString())) path += Path.DirectorySeparatorChar;
            mResourcesDirectory = path;
        }
    }
}
