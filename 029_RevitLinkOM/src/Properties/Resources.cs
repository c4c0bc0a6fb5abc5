using System.IO;
using System.Reflection;

namespace RevitLinkOM.Properties
{
    /// <summary>
    /// The add-in's data: the design program's cable, method and CPC lists as XML text, embedded from
    /// Resources\*.xml. The design program writes them with its "Gen cables list" / "Gen cables list
    /// min" commands (cables.xml, methods.xml, cpctypes.xml, cables.min.xml).
    /// </summary>
    internal static class Resources
    {
        static string Text(string name)
        {
            Stream s = Assembly.GetExecutingAssembly().GetManifestResourceStream("RevitLinkOM.Resources." + name);
            if (s == null)
            {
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
