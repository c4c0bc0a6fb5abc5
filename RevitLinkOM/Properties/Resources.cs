using System.IO;
using System.Reflection;

namespace RevitLinkOM.Properties
{
    /// <summary>
    /// The add-in's data: the design program's cable, method and CPC lists as XML text, embedded from
    /// Resources\*.xml (or, when the add-in was built without them, read from its Resources folder). The design program writes them with its "Gen cables list" / "Gen cables list
    /// min" commands (cables.xml, methods.xml, cpctypes.xml, cables.min.xml).
    /// </summary>
    internal static class Resources
    {
        static string Text(string name)
        {
            Stream s = Assembly.GetExecutingAssembly().GetManifestResourceStream("RevitLinkOM.Resources." + name);
            if (s == null)
            {
                // Built without it: the file the design program wrote, put in the Resources folder beside the add-in.
                string file = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "Resources", name);
                if (File.Exists(file)) return File.ReadAllText(file);
                throw new FileNotFoundException("The add-in was built without its " + name + " resource (written by the design program's cables list commands).", name);
            }
            using (StreamReader r = new StreamReader(s))
            {
                return r.ReadToEnd();
            }
        }

        internal static string cables_min { get { return Text("cables.min.xml"); } }
        internal static string cables { get { return Text("cables.xml"); } }
        internal static string methods { get { return Text("methods.xml"); } }
        internal static string cpctypes { get { return Text("cpctypes.xml"); } }
    }
}
