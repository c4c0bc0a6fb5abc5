/*
 * Reads the text of the Visualstyles.txt resource through vdResourceManager under ResorcePath and
 * keeps it in a static string.
 */
using System;

namespace talveRia.Resources
{
    internal static class ResourcesEx
    {
        private const string ResorcePath = "evdevia.ProfessionalLogic.talveRia.Resources";

        public static String Visualstyles = MiviTro.Serialize.vdResourceManager.GetResourceText(typeof(ResourcesEx), "Visualstyles.txt", ResorcePath, "", false);
    }
}
