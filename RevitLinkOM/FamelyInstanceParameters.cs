/*
 * Ensures the document has an instance parameter named "[eom] Spaces" bound to the Spaces
 * category. CreateMyDBSharedParameter first asks ShareParameterExists, returning true when such a
 * binding is already present. Otherwise it writes a fresh shared parameter file beside the add-in
 * assembly, defines the parameter there, binds it, and returns false. Any exception is rethrown as
 * a plain Exception carrying the original message.
 */
using System;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;
using acp = Autodesk.Revit.ApplicationServices;
using System.IO;
using System.Reflection;

namespace RevitLinkOM
{
    class FamelyInstanceParameters
    {
        public static bool CreateMyDBSharedParameter(FamilyInstance db)
        {
            String groupName = "[eom] Spaces";
            try
            {

                if (ShareParameterExists(db.Document, groupName))
                {
                    return true;
                }

                // The old file is deleted and recreated so it holds only the group and definition
                // created below.
                String addinFolder = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
                String sfile = addinFolder + "\\EOMPanelFamelySharedParameters.txt";

                if (File.Exists(sfile))
                {
                    File.Delete(sfile);
                }
                FileStream fs = File.Create(sfile);
                // Closed at once so the handle is released before Revit opens the file.
                fs.Close();

                acp.Application app = db.Document.Application;
                // This changes the application-wide shared parameter file setting, which stays
                // pointed at this file after the call.
                app.SharedParametersFilename = sfile;
                DefinitionFile dF = app.OpenSharedParameterFile();
                DefinitionGroup defg = dF.Groups.Create("EOM Group");
                Definition MyDbDef = defg.Definitions.Create(Util.getExternalDefinitionOptions(groupName));

                Category MyDbDefCategory = db.Document.Settings.Categories.get_Item("Spaces");
                CategorySet MyDbDefCategorySet = app.Create.NewCategorySet();

                MyDbDefCategorySet.Insert(MyDbDefCategory);
                InstanceBinding MyDbInstBinding = app.Create.NewInstanceBinding(MyDbDefCategorySet);

                // Modifies the document, so the caller must have a transaction open.
                db.Document.ParameterBindings.Insert(MyDbDef, MyDbInstBinding);
                return false;
            }
            catch (Exception e)
            {
                throw new Exception("Failed to create shared parameter: " + e.Message);
            }
        }

        private static bool ShareParameterExists(Document doc, String paramName)
        {
            BindingMap bind = doc.ParameterBindings;
            DefinitionBindingMapIterator itr = bind.ForwardIterator();
            itr.Reset();

            while (itr.MoveNext())
            {
                // get the definition key for the current element
                Autodesk.Revit.DB.Definition def = itr.Key;
                // The name match is case-sensitive, and a same-named parameter counts only if its
                // binding includes a category named "Spaces".
                if (string.Compare(def.Name, paramName) != 0)
                { }
                else
                {
                    ElementBinding binding = bind.get_Item(def) as ElementBinding;
                    CategorySet categories = binding.Categories;
                    foreach (Category c in categories)
                    {
                        if (c.Name == "Spaces")
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }
    }
}
