using System.Windows.Forms;

namespace MiviTro.Professional.vdCommandLine
{
    /// <summary>
    /// This class is used to try initialize system assemblies
    /// </summary>
    public static class Dump
    {
        /// <summary>
        /// Returns always true after initialize static members
        /// </summary>
        public static bool StartUp {get{return true;}set{}}

    }

}
