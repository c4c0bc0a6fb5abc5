/*
 * Static helpers that the add-in's browser and commands call for Revit electrical data: text
 * formatting of elements and parameters, parameter lookup by name, collectors for spaces,
 * equipment and power circuits, shared-parameter file and group handling, circuit wiring-path
 * building, a numbered log file, and XML exchange through the link directory. Export walks the
 * elementOM tree with AddX and writes rvt_eom.xml under EOMRevitBrowserWF.LinkDirectory. Reading
 * goes the other way: getEOMParameters turns an XML file into per-id dictionaries, and
 * setParameters writes them onto circuits and panels through elementOM.SetParameters. State shared
 * between calls lives in static fields: the cached extensible-storage schema, the cached
 * shared-parameter DefinitionFile, the enum range used for category names, and the log counter
 * with its error flag, which InitLog resets and exportLink reads at the end.
 */
#region Namespaces

using System;
using System.Collections.Generic;

using System.IO;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing.Drawing2D;
using System.Xml.Linq;
using System.ComponentModel.Design;
using System.Globalization;

using System.Linq;
using System.Reflection;
using System.Reflection.Emit;

using Autodesk.Revit.Attributes;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using Autodesk.Revit.DB;
using Autodesk.Revit.ApplicationServices;

using Creator = Autodesk.Revit.Creation.Document;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.ExtensibleStorage;
using Autodesk.Revit.DB.Mechanical;
using Document = Autodesk.Revit.DB.Document;

using EOMRevitBrowserWFC;

using RevitLinkOM;

#endregion

public class UtilBrowser
{
#region Static Data
/// <summary>
/// Title for the message boxes shown by InfoMsg, ErrorMsg and QuestionMsg.
/// </summary>
const string _caption
    = "Revit MEP API Sample";

    /// <summary>
    /// Cached extensible-storage schema; null until BuildSchemaObjects finds or builds it, after
    /// which StoreDataInElement reuses it for the rest of the session.
    /// </summary>
    static Schema schema = null;
    /// <summary>
    /// Lowest and highest BuiltInCategory values as ints, filled lazily by
    /// SetMinAndMaxBuiltInCategory; BuiltInCategoryString treats _minBic still being 0 as not yet
    /// loaded.
    /// </summary>
    static int _minBic;
    static int _maxBic;

    /// <summary>
    /// Number of the last log line written; Log increments it and puts it in front of each line,
    /// and InitLog sets it back to 0.
    /// </summary>
    public static int log_line = 0;
    /// <summary>
    /// Set back to false by InitLog; exportLink reads it after saving to choose between the warning
    /// and the success message.
    /// </summary>
    public static bool eom_errors = false;

    public const string Caption = "Revit-ElectricalOM Link";

    /// <summary>
    /// Factor that WiringPath multiplies the caller's elevation by before building any point; an
    /// elevation of 2 becomes about 6.5617.
    /// </summary>
    public static double mToInch = 3.280839895013123;

    public static double InchToM = 0.3048;
    /// <summary>
    /// Shared-parameter file cached by GetSharedParamsFile; while it stays null, every call tries
    /// again to open or create the file.
    /// </summary>
    public static DefinitionFile pfile = null;
#endregion

#region Conversion to string

/// <summary>
/// Returns an empty string only for exactly 1, so 0, 2 and -1 all get "s".
/// </summary>
public static string PluralSuffix(int n)
{
    return 1 == n ? "" : "s";
}

/// <summary>
/// Gives "." for 0 and ":" for any other count, negatives included.
/// </summary>
public static string DotOrColon(int n)
{
    return 0 == n ? "." : ":";
}

/// <summary>
/// Return a string for a real number
/// formatted to two decimal places.
/// </summary>
public static string RealString(double a)
{
    // The "0.##" format keeps at most two decimals and drops trailing zeros: 3.14159 gives "3.14",
    // 2.5 gives "2.5" and 2.0 gives "2".
    return a.ToString("0.##");
}
#endregion // Conversion to string

#region Actions on sequences
/// <summary>
/// Concatenate string representations of all
/// the element ids in the given collection.
/// </summary>
public static string IdList(
    IList<FamilyInstance> elements)
{
    // The separator goes before every id except the first, so ids 10 and 20 give "10, 20", and an
    // empty list gives an empty string.
    string ids = string.Empty;
    foreach (Element e in elements)
    {
        if (0 < ids.Length) { ids += ", "; }
        ids += e.Id.Value.ToString();
    }
    return ids;
}
#endregion // Actions on sequences

#region Selecting and logging element information
public static string ElementDescription(
    Element e)
{
    // Elements without a category fall back to the name of their API class.
    string description = (null == e.Category)
        ? e.GetType().Name
        : e.Category.Name;

    if (null != e.Name)
    {
        // The name is quoted, so category Doors with name D1 gives "Doors 'D1'".
        description += " '" + e.Name + "'";
    }

    

    return description;
}

public static string ElementDescriptionAndId(
    Element e)
{
    // Starts from the API class name and appends the category when there is one.
    string description
        = e.GetType().Name;

    if (null != e.Category)
    {
        description += " " + e.Category.Name;
    }

    // The id always comes last, with the name in front of it when there is one; an instance of
    // category Doors named D1 with id 42 gives "FamilyInstance Doors <D1 42>".
    string idAndName = e.Id.Value.ToString();

    if (null != e.Name)
    {
        idAndName = e.Name + " " + idAndName;
    }

    return string.Format("{0} <{1}>",
      description, idAndName);
}

/// <summary>
/// Return text defining how a family instance 
/// will appear in the Revit browser.
/// </summary>
public static string BrowserDescription(
    Element e)
{
    // Family instances are labelled by their family name and any other element by its category
    // name, so a non-instance passed here must have a category.
    FamilyInstance i
        = e as FamilyInstance;

    string category_name
        = null == i
        ? e.Category.Name
        : i.Symbol.Family.Name;

    return category_name + " " + e.Name;
}

#endregion // Selecting and logging element information

#region Retrieving messages from the user
public static void InfoMsg(string msg)
{
    MessageBox.Show(msg, _caption,
      MessageBoxButtons.OK,
      MessageBoxIcon.Information);
}

public static void ErrorMsg(string msg)
{
    MessageBox.Show(msg, _caption,
      MessageBoxButtons.OK,
      MessageBoxIcon.Error);
}

public static bool QuestionMsg(string msg)
{
    // True only when the user answers Yes; answering No gives false.
    return
      (DialogResult.Yes == MessageBox.Show(msg, _caption,
        MessageBoxButtons.YesNo,
        MessageBoxIcon.Question));
}
#endregion // Retrieving messages from the user

#region Element location, parameters and collectors

/// <summary>
/// Return the location point of an element,
/// or the start point of its location curve.
/// </summary>
public static bool GetElementLocation(out XYZ p, Element e)
{
    // Starts at the origin with found set to false, which is what the caller gets for an element
    // without a location.
    p = XYZ.Zero;
    bool found = false;
    Location location = e.Location;

    if (null != location)
    {
        LocationPoint lp = location as LocationPoint;

        if (null != lp)
        {
            p = lp.Point;
            found = true;
        }
        else
        {
            // Any location that is not a point is read as a curve, and its start point (end index
            // 0) is returned, not its midpoint.
            LocationCurve lc = location as LocationCurve;
            p = lc.Curve.GetEndPoint(0);
            found = true;
        }
    }
    return found;
}

static Parameter GetParameterFromName(Element elem, string name)
{
    // Linear scan over all parameters; the first one whose definition name matches exactly
    // (case-sensitive) is returned, and null if none does.
    foreach (Parameter parameter in elem.Parameters)
    {
        if (parameter.Definition.Name == name)
        {
            return parameter;
        }
    }
    return null;
}

public static Definition GetParameterDefinitionFromName(Element elem, string name)
{
    // Returns the definition of that first match, or null when the element has no parameter of
    // that name.
    Parameter parameter = GetParameterFromName(elem, name);

    if (null != parameter)
    {
        return parameter.Definition;
    }
    return null;
}

public static double GetParameterValueFromName(Element elem, string name)
{
    Parameter parameter = GetParameterFromName(elem, name);

    if (null == parameter)
    {
        // A missing parameter is an error here rather than a default value, and the message names
        // the element id, e.g. "'Voltage' parameter not defined for element 42".
        throw new ParameterException(name, "element", elem);
    }
    // AsDouble yields the raw stored value, so lengths and similar quantities come back in
    // internal units, not display units.
    return parameter.AsDouble();
}

public static string GetStringParameterValueFromName(Element elem, string name)
{
    Parameter parameter = GetParameterFromName(elem, name);

    if (null == parameter)
    {
        throw new ParameterException(name, "element", elem);
    }
    return parameter.AsString();
}

public static double GetSpaceParameterValue(Space space, BuiltInParameter bip, string name)
{
    // The value is looked up by built-in parameter rather than by name; the name is used only in
    // the exception message.
    Parameter parameter = space.get_Parameter(bip);

    if (null == parameter)
    {
        throw new SpaceParameterException(name, space);
    }
    return parameter.AsDouble();
}

public static Parameter GetSpaceParameter(Space space, string name)
{
    // Name-based lookup for spaces; SpaceParameterException reports the space number instead of
    // the element id.
    Parameter parameter = GetParameterFromName(space, name);

    if (null == parameter)
    {
        throw new SpaceParameterException(name, space);
    }
    return parameter;
}

public static double GetSpaceParameterValue(Space space, string name)
{
    return GetSpaceParameter(space, name).AsDouble();
}

public static List<Space> GetSpaces(Document doc)
{
    FilteredElementCollector collector = new FilteredElementCollector(doc);
    // SpatialElement also covers rooms and areas, so the OfType<Space> step keeps only the spaces.
    collector.OfClass(typeof(SpatialElement));
    return collector.ToElements().OfType<Space>().ToList();
}

public static FilteredElementCollector GetElementsOfType(Document doc, Type type, BuiltInCategory bic)
{
    // Both filters apply, so only elements of the given class in the given category pass; the
    // collector is returned unevaluated for the caller to iterate or narrow further.
    FilteredElementCollector collector = new FilteredElementCollector(doc);
    collector.OfCategory(bic);
    collector.OfClass(type);
    return collector;
}

public static List<Element> GetElectricalEquipment(Document doc)
{
    // Copies the electrical-equipment family instances into a new list that the caller is free to
    // change.
    return new List<Element>(GetElementsOfType(doc, typeof(FamilyInstance), BuiltInCategory.OST_ElectricalEquipment).ToElements());
}

/// <summary>
/// Return all power circuits of the document.
/// </summary>
public static IList<Element> GetElectricalSystems(Document doc)
{
    FilteredElementCollector collector = new FilteredElementCollector(doc);
    collector.OfClass(typeof(ElectricalSystem));
    IList<Element> systems = collector.ToElements();
    List<Element> circuits = new List<Element>();

    // Only the three power system types are kept; other electrical systems are left out.
    foreach (ElectricalSystem es in systems)
    {
        if (es.SystemType == ElectricalSystemType.PowerBalanced
            || es.SystemType == ElectricalSystemType.PowerCircuit
            || es.SystemType == ElectricalSystemType.PowerUnBalanced)
        {
            circuits.Add(es);
        }
    }
    return circuits;
}

public static Element GetProjectInfoElem(Document doc)
{
    FilteredElementCollector collector = new FilteredElementCollector(doc);
    collector.OfCategory(BuiltInCategory.OST_ProjectInformation);
    // FirstElement gives null when the document has no project-information element.
    return collector.FirstElement();
}

#endregion // Element location, parameters and collectors

#region MakeItSo: Build two schema objects representing our two entities.

/// <summary>
/// Build two schema objects representing our two entities.
/// </summary>
public static void BuildSchemaObjects(Document doc)
{

    // A schema with this name already loaded in the session is reused, and in that case no
    // transaction is opened.
    schema = Schema.ListSchemas().FirstOrDefault(s => s.SchemaName == "ElectricalOMSchema");
    if (schema != null) return;

    // The schema is built inside its own transaction, and Start fails if the document already has
    // an open transaction.
    Transaction trans = new Transaction(doc, "tCreateAndStore");
    trans.Start();


    // To create a new schema, we just need to construct a SchemaBuilder object and then build the schema by setting the appropriate properties.

    SchemaBuilder builder = new SchemaBuilder(Guid.NewGuid());

    builder.SetReadAccessLevel(AccessLevel.Public); // allow anyone to read the object
    builder.SetWriteAccessLevel(AccessLevel.Vendor); // restrict writing to this vendor only

    // required because of restricted write-access
    builder.SetVendorId("ADSK");

    // create a name for the schema
    builder.SetSchemaName("ElectricalOMSchema"); // never show it to the user

    // create a field to store the ElectricalOM ID
    Autodesk.Revit.DB.ExtensibleStorage.FieldBuilder fieldBuilder;
    // A single string field holds the stored value; entities are read back through this field
    // name.
    fieldBuilder = builder.AddSimpleField("ElectricalOMID", typeof(string));
    fieldBuilder.SetDocumentation("A stored location value representing the ElectricalOM objsect ID.");

    // register the schema within Revit
    schema = builder.Finish();

    // Committing ends the transaction; the schema returned by Finish is already held in the static
    // field.
    trans.Commit();

}
#endregion // BuildSchemaObjects

#region Storing Data in the Element.


// Extensible Storage creation:


// One major similarity with custom parameters is that extensible storage also requires us to insert data into a structure and retrieve it later. 
// The structure, called Entity, is somewhat similar to a dictionary or a hash-table. An Entity object has a schema, 
// which is defined by a GUID and also has a collection of fields in the structure itself. This structure is called Schema.

// There are two steps to custom storage in Revit: 

// 1. Define one or more Schema.
// 2. Attach one or more Entity objects to elements.

/// <summary>
/// Store the ElectricalOM ID in the element.
/// </summary>
public static void StoreDataInElement(Element equ, XElement data)
{
    // On first use in a session, a schema already loaded under the same name is reused, so
    // entities stored earlier can be found; otherwise a new one is built.
    if (schema == null)
    {
        BuildSchemaObjects(equ.Document); // build it if not done yet
    }

    // Writing an entity changes the element, so it needs an open transaction; as with the schema,
    // no other transaction may be open at this point.
    Transaction transaction = new Transaction(equ.Document, "tCreateAndStore");
    transaction.Start();

    // after this, the entity instance can be stored in a data-storage element or
    // an existing element whose category corresponds to that of the scheam (if the schema is categorized)

    // Inside our Revit add-in the entity could be associated with any element in the model, including an existing element or an element that we newly instantiate.


    Entity entity = new Entity(schema);
    
    // insert data into each schema field as required
    Field idField = schema.GetField("ElectricalOMID");
    entity.Set(idField, "12345");

    // attach entity to element
    equ.SetEntity(entity);


    // now we can retrieve it:

    // get it looking at it
    Entity retrievedEntity = equ.GetEntity(schema); // look at it

    string value = retrievedEntity.Get<string>(schema.GetField("ElectricalOMID"));

    // The entity attached above becomes part of the element only when this commit succeeds.
    transaction.Commit();

}
#endregion // Storing Data in the Element.



#region Solving Shared Parameter Error - Reset the SP

/// <summary>
/// Delete the shared parameters file and remove the bindings
/// of the ElectricalOM parameters, once per session.
/// </summary>
public static void ResetShareParameters(Document document)
{
    // Any exception is swallowed, and ShareParamsReset then stays false, so the next call runs the
    // whole reset again.
    try
    {

        // The static flag on EOMRevitBrowserWF limits the reset to one successful run per session;
        // it is set only after every step below has finished without an exception.
        if (!EOMRevitBrowserWF.ShareParamsReset)
        {
            // The file is deleted first; GetSharedParamsFile then returns the cached
            // DefinitionFile if there is one, or otherwise creates and opens a fresh empty file at
            // the same path.
            RemoveShareParameterFile(); // deletes file

            DefinitionFile file = GetSharedParamsFile(document.Application);
            
            if (file != null)
            {


                string groupName = "ElectricalOM Parameters";
                
                // Every definition in the group with this name loses its binding in the document,
                // so those parameters are no longer attached to any category.
                DefinitionGroup grp = file.Groups[groupName];
                if (grp != null)
                {
                    foreach (Definition defn in grp.Definitions)
                    {
                        document.ParameterBindings.Remove(defn);

                    }
                }
                
            }

            EOMRevitBrowserWF.ShareParamsReset = true;
        }
    }
    catch (Exception)
    {
    }

    return;

}


#endregion

#region Solving Shared Parameter Error - create new one with definition.Create(definitionOptions)

public static Definition GetOrCreateSharedParamsDefinition (DefinitionGroup defGroup, string defName, bool visible)
{
    // An existing definition of that name is returned as it is, whatever its type or visibility.
    Definition definition = defGroup.Definitions[defName];

    if (definition == null)
    {
        try
        {
            // New definitions are always created as text parameters.
            ExternalDefinitionCreationOptions definitionOptions = UtilBrowser.getExternalDefinitionOptions(defName);
            definitionOptions.Visible = visible;

            Guid GUID = new Guid();
            // When elementOM has a fixed GUID for this name it is used, so the parameter keeps the
            // same identity each time the file is rebuilt; otherwise no GUID is set on the
            // options.
            if (elementOM.getEOM_PARAM_GUID(defName, ref GUID))
                {
                definitionOptions.GUID = GUID;
                }

            definition = defGroup.Definitions.Create(definitionOptions);


        }

        catch
        {
            // Any failure during creation gives null instead of an exception, so callers must
            // check the result.
            definition = null;
        }
    }

    return definition;
}
#endregion

#region getFilterStringRule

public static FilterStringRule getFilterStringRule (ParameterValueProvider provider , FilterStringRuleEvaluator evaluator)
{
    // Builds the rule with an empty comparison string and whatever evaluator the caller passes.
    return new FilterStringRule(provider, evaluator, string.Empty);
}


#endregion

#region getExternalDefinitionOptions

public static ExternalDefinitionCreationOptions getExternalDefinitionOptions(string defName)
{
    // Options for a text-type shared parameter with the given name; callers set visibility and
    // GUID afterwards.
    return new ExternalDefinitionCreationOptions(defName, SpecTypeId.String.Text);
}

#endregion

#region GetOrCreateSharedParamsGroup (FINAL)

// https://forums.autodesk.com/t5/revit-api-forum/how-do-i-bind-a-built-in-parameter-to-a-member-of-a-family-via/td-p/5019995

// https://forums.autodesk.com/t5/revit-api-forum/parameters-notes-and-weblinks-code-api-error/td-p/5999353

//https://thebuildingcoder.typepad.com/blog/2014/10/sharedparameters-adding-and-modifying-them.html#8


#region Solving Shared Parameter Error - get or create group
public static DefinitionGroup GetOrCreateSharedParamsGroup (DefinitionFile sharedParametersFile, string groupName)
{
    // Returns the existing group of that name, or else tries to create it; a failed create gives
    // null instead of an exception.
    DefinitionGroup definitionGroup = sharedParametersFile.Groups[groupName];


    if (definitionGroup == null)
    {
        try
        {
            definitionGroup = sharedParametersFile.Groups.Create(groupName);
        }

        catch
        {
            definitionGroup = null;
        }
    }
    return definitionGroup;
}
#endregion



#endregion



#region Parameter GetParameterValue(Parameter param)

public static string GetParameterValue(Parameter param)
{
    // Each storage type is read with its own accessor; integers and element ids are formatted with
    // the invariant culture.
    switch (param.StorageType)
    {
        case StorageType.None:
            // None means the parameter holds no value, so this marker text is shown instead.
            return "?NONE?";

        case StorageType.Integer:
            return param.AsInteger().ToString(
              CultureInfo.InvariantCulture);

        case StorageType.Double:
            // The internal database uses decimal feet
            // as internal units for all length values;
            // however, the user can decide to have
            // a length displayed in a different unit
            // than decimal feet:

            return RealString(param.AsDouble());

        case StorageType.String:
            return param.AsString();

        case StorageType.ElementId:
            // Element ids come out as their raw number with no lookup; GetParameterValue2 adds the
            // lookup.
            return param.AsElementId().Value.ToString(
              CultureInfo.InvariantCulture);

        default:
            // Storage types not listed above give this marker text.
            return "?ELSE?";
    }
}
#endregion //  GetParameterValue

#region GetParameterValue2(Parameter param, Document doc)

public static string GetParameterValue2(Parameter param, Document doc)
{
    // Only element id values need a lookup in the document
    if (StorageType.ElementId != param.StorageType || doc == null)
    {
        return GetParameterValue(param);
    }

    ElementId id = param.AsElementId();
    // Negative ids do not name elements in the document; they are checked against the
    // BuiltInCategory range instead.
    long i = id.Value;

    // Check if the value is negative
    if (0 > i) // NEGATIVE
    {
        // The number is followed by the category enum name when it lies strictly inside the enum
        // range, and by nothing otherwise.
        return i.ToString(CultureInfo.InvariantCulture) + BuiltInCategoryString(i);


    }
    else
    {
        // An id of 0 or more is looked up in the document and described with category or class
        // name, quoted name and id.
        return ElementDescription(
          doc.GetElement(id),
          true);
    }
}
#endregion // GetParameterValue2

#region ElementDescription(Element e, bool includeId)

/// <summary>
/// Return a string for an element with its name and id.
/// </summary>
public static string ElementDescription(
    Element e,
    bool includeId)
{
    // Builds on the one-argument overload; with includeId the id follows after a space, e.g.
    // "Doors 'D1' 42".
    string elementDescription
      = ElementDescription(e);

    if (includeId)
    {
        long ElemID = e.Id.Value;

        elementDescription += " "
          + ElemID.ToString(CultureInfo.InvariantCulture);
    }
    return elementDescription;
}

#endregion // ElementDescription(Element e, bool includeId)

#region SetMinAndMaxBuiltInCategory

private static void SetMinAndMaxBuiltInCategory()
{
    // Enum.GetValues returns every member; casting to int gives the numeric range that
    // BuiltInCategoryString tests ids against.
    Array? enumValues = Enum.GetValues(typeof(BuiltInCategory));

    _maxBic = enumValues.Cast<int>().Max(); 
    _minBic = enumValues.Cast<int>().Min();
}

#endregion //  SetMinAndMaxBuiltInCategory

#region GetFamilyPartType

public static PartType GetFamilyPartType(FamilyInstance familyInstance)
{
    if (familyInstance != null)
    {
        Family? family = familyInstance?.Symbol?.Family;

        if (family != null)
        {
            // The family's FAMILY_CONTENT_PART_TYPE integer is cast straight to PartType.
            return (PartType)family.get_Parameter(BuiltInParameter.FAMILY_CONTENT_PART_TYPE).AsInteger();

        }
    }
    // A null instance, or one whose symbol or family cannot be reached, gives -1 cast to PartType,
    // which callers can test for.
    return (PartType)(-1);
}

#endregion

#region LEVEL not really

public static string getLevel(FamilyInstance f)
{
    return "";
}
    #endregion LEVEL

    #region getPanelandsYsemPair

    /// <summary>
    /// Splits at every colon: "P1:3" gives {"P1","3"} and "A:B:C" gives three parts.
    /// </summary>
    public static string[] GetPanelAndSystemPair(string panelAndSystem)
    {
        return panelAndSystem.Split(':');
    }

    #endregion

    #region GetPanelName
    public static string GetPanelName(string panelAndSystem)
    {
        // The text before the first colon, or the whole text when there is no colon.
        return GetPanelAndSystemPair(panelAndSystem)[0];
    }

    #endregion

    #region GetSystenName
    public static string GetSystemName(string panelAndSystem)
    {
        // The second part, so the input needs at least one colon; "A:B:C" gives "B", and text
        // without a colon makes the index throw.
        return GetPanelAndSystemPair(panelAndSystem)[1];
    }

    #endregion

    #region GetElementAtConnector

    public static void GetElementAtConnector(Connector connector)
    {
        // Connectors that belong to no MEP system produce no message at all.
        MEPSystem system = connector.MEPSystem;

        if (system != null)
        {
            // Write down the owner of connector. 
            string connectorDetailInfo = ("Connector is owned by: "
                + connector.Owner.Name);

            // If the connector is really physically connected to another element, 
            // write down the owner of connector that it is connected to and 
            // connection type. 
            if (connector.IsConnected)
            {
                // Walks every reference of this connector; only End, Curve and Physical ones are
                // reported, each with its owner's name and its connector type.
                ConnectorSetIterator iter
                  = connector.AllRefs.ForwardIterator();
                while (iter.MoveNext())
                {
                    Connector other = iter.Current as Connector;

                    if (other != null)
                    {
                        if (other.ConnectorType == ConnectorType.End
                            || other.ConnectorType == ConnectorType.Curve
                        || other.ConnectorType == ConnectorType.Physical)
                        {
                            connectorDetailInfo += "\n"
                                + ("Connector is connected to: "
                                + other.Owner.Name);

                            connectorDetailInfo += "\n"
                                + ("Connection type is: "
                                + other.ConnectorType
                                .ToString());
                        }
                    }
                }
            }
            else
            {
                // A connector in a system with nothing attached still gets a message saying so.
                connectorDetailInfo += "\nConnector is not connected to anything.";
            }

            MessageBox.Show(connectorDetailInfo, "Message",
                MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }
    }
    #endregion// GetElementAtConnector

    #region mapParents done


    /// <summary>
    /// Looks two levels down: for each grandchild whose text matches a panel name in panelTree,
    /// both child and grandchild are flagged as panels, and that panel's own tree node is mapped to
    /// the grandchild that feeds it here.
    /// </summary>
    private static void mapParents(RevitLinkOM.elementOM panel,
    Dictionary<string, RevitLinkOM.elementOM> panelTree,
    ref Dictionary<RevitLinkOM.elementOM, RevitLinkOM.elementOM> mapChildParent)
    {
        foreach (TreeNode tn in panel.Nodes)
        {
            foreach (TreeNode tn2 in tn.Nodes)
            {
                if (panelTree.ContainsKey(tn2.Text))
                {
                    (tn as RevitLinkOM.elementOM)._isPanel = true;

                    (tn2 as RevitLinkOM.elementOM)._isPanel = true;

                    // A panel that is already mapped, from this call or an earlier one, means two
                    // panels share a name; the user is warned and the first mapping is kept.
                    if (mapChildParent.ContainsKey(panelTree[tn2.Text]))
                    {
                        MessageBox.Show("Panels with the same name are not allowed! Panel name: " + tn2.Text, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    else
                    {
                        mapChildParent.Add(panelTree[tn2.Text], tn2 as RevitLinkOM.elementOM);
                    }
                }
            }
        }
    }


    #endregion

    #region setWiringPath done

    public static void setWiringPath(ElectricalSystem system, double elevation, bool ring, List<XYZ> contaiment = null, List<XYZ> selections = null)
    {
        // Builds the points with WiringPath and applies them only when there are at least two, so
        // a circuit whose path would be empty or a single point is left unchanged.
        List<XYZ> points = WiringPath(system, elevation, ring, contaiment, selections);

        if (points.Count > 1)
        {
            system.SetCircuitPath(points);

        }
    }

    /// <summary>
    /// The wiring path setWiringPath gives a circuit, without setting it. The devices are visited
    /// in the order given, else in the circuit's own order.
    /// </summary>
    public static List<XYZ> WiringPath(ElectricalSystem system, double elevation, bool ring, List<XYZ> contaiment = null, List<XYZ> selections = null, List<Element> order = null)
    {
        // Points are appended in travel order, starting at the panel.
        List<XYZ> points = new List<XYZ>();

        // The caller's elevation is rescaled once here and used as the Z of every raised point; an
        // input of 3 becomes about 9.8425.
        elevation = elevation * mToInch;

        if (system != null)
        {
            XYZ firstPoint = null;

            //find panel
            foreach (Connector cn in system.ConnectorManager.Connectors)
            {
                // The outer loop stops as soon as the panel has been found through an earlier
                // connector.
                if (points.Count > 0) break;

                foreach (Connector rcn in cn.AllRefs)
                {
                    // The panel is recognised by its owner name matching the circuit's PanelName;
                    // if nothing matches, points stays empty and firstPoint stays null.
                    if (rcn.Owner.Name == system.PanelName)
                    {
                        XYZ p;
                        UtilBrowser.GetElementLocation(out p, rcn.Owner);
                        // When found, the panel location is the first point of the path.
                        points.Add(p);

                        //start from the user selection. Add panel elevation only if selection is null
                        if (selections == null && contaiment == null)
                        {
                            // Without selections and containment the path rises straight from the
                            // panel to the wiring elevation; when either list is passed, even
                            // empty, it goes from the panel directly to the next point.
                            XYZ p2 = new XYZ(p.X, p.Y, elevation);
                            points.Add(p2);
                        }

                        // Kept so that a ring circuit can return to the panel at the end.
                        firstPoint = p;

                        break;
                    }
                }
            }

            //add user selection if found
            if (selections != null)
            {
                // Reverse works on the caller's list in place, so points are visited from its last
                // item back to its first, and the caller's list stays reversed afterwards.
                selections.Reverse();

                // With selections, the path ends at the last selected point; devices and the ring
                // return are added only in the other branch.
                foreach (XYZ s in selections)
                {
                    XYZ ls = points[points.Count - 1];

                    // Heights are compared at 4 decimals; when they differ, a vertical step above
                    // or below the last point is added first, so each leg is vertical, then
                    // horizontal. From (0,0,3) to (5,2,4) this adds (0,0,4) and then (5,2,4).
                    if (Math.Round(ls.Z, 4) != Math.Round(s.Z, 4))
                    {
                        points.Add(new XYZ(ls.X, ls.Y, s.Z));
                    }

                    points.Add(new XYZ(s.X, s.Y, s.Z));
                }
            }
            else
            {
                //add containment points
                if (contaiment != null && contaiment.Count > 0)
                {
                    // Containment points are reversed in place and stepped through exactly like
                    // selections, but here the devices follow them.
                    contaiment.Reverse();

                    foreach (XYZ cm in contaiment)
                    {
                        XYZ ls = points[points.Count - 1];

                        if (Math.Round(ls.Z, 4) != Math.Round(cm.Z, 4))
                        {
                            points.Add(new XYZ(ls.X, ls.Y, cm.Z));
                        }

                        points.Add(new XYZ(cm.X, cm.Y, cm.Z));
                    }
                }

                //add elements
                bool first = true;

                // Devices are taken from order when it is given, else from the circuit's Elements
                // in their own order.
                foreach (Element el in order ?? system.Elements.Cast<Element>())
                {
                    XYZ p;
                    UtilBrowser.GetElementLocation(out p, el);
                    // p2 is the device's X and Y at the wiring elevation.
                    XYZ p2 = new XYZ(p.X, p.Y, elevation);

                    // The first device after containment is reached from the last containment
                    // point: a point over the device at the containment height if the heights
                    // differ, then the device itself, then up to the wiring elevation.
                    if (first && contaiment != null && contaiment.Count > 0)
                    {
                        XYZ ls = points[points.Count - 1];

                        if (Math.Round(ls.Z, 4) != Math.Round(p.Z, 4))
                        {
                            points.Add(new XYZ(p.X, p.Y, ls.Z));
                        }

                        points.Add(p);
                        points.Add(p2);
                    }
                    else
                    {
                        // Every other device is a drop: down from the wiring elevation to the
                        // device and back up, e.g. (x,y,E), (x,y,z), (x,y,E).
                        points.Add(p2);
                        points.Add(p);
                        points.Add(p2);
                    }



                    first = false;
                }

                // For a ring, the path goes back up to the wiring elevation over the panel and
                // then down to the panel location, closing the loop; this step is skipped when no
                // panel was found.
                if (ring && firstPoint != null)
                {
                    XYZ p2 = new XYZ(firstPoint.X, firstPoint.Y, elevation);

                    points.Add(p2);
                    points.Add(firstPoint);
                }
            }

        }

        // Without a system, the list comes back empty.
        return points;
    }

    #endregion

    #region Log done

    public static void Log(string txt)
    {
        // With no link directory set, logging is skipped without any message.
        if (EOMRevitBrowserWF.LinkDirectory == null || EOMRevitBrowserWF.LinkDirectory.Length == 0)
        {
            return;
        }

        // All lines of a run go to one file in the link directory.
        string path = EOMRevitBrowserWF.LinkDirectory + "\\rvt_eom_log.txt";

        try
        {
            // The counter rises even when the write fails, so line numbers in the file can skip.
            log_line++;
            // Each call appends one numbered line, e.g. "7 : text"; write failures are ignored so
            // that logging never interrupts a command.
            File.AppendAllText(path, log_line.ToString() + " : " + txt + "\n");
        }
        catch
        {
        }
    }
    #endregion

    #region InitLog done
    public static void InitLog(string txt)
    {
        // Unlike Log there is no check on the directory; a missing or empty directory only makes
        // the write fail, and that failure is ignored.
        string path = EOMRevitBrowserWF.LinkDirectory + "\\rvt_eom_log.txt";

        try
        {
            // Resets the error flag and the counter, then overwrites the log file with the given
            // heading line to start a new run.
            eom_errors = false;
            log_line = 0;
            File.WriteAllText(path, txt + "\n");
        }
        catch
        {

        }
    }

    #endregion

    #region addEomToNodes done

    private static TreeNode addEomToNodes(string txt, string name, TreeNodeCollection nodes, ElectricalSystem e)
    {
        // Wraps the circuit in a new elementOM tree node, adds it under nodes and returns it so
        // the caller can add children to it.
        RevitLinkOM.elementOM eom = new RevitLinkOM.elementOM(txt, name, e);
        nodes.Add(eom);

        return eom;
    }
    #endregion

    #region Pick3DPoint

    /// <summary>
    /// Select a point in 3D
    /// </summary>
    /// <param name="uidoc"></param>
    /// <param name="point_in_3d"></param>
    /// <returns></returns>
    public static bool Pick3DPoint(UIDocument uidoc, out XYZ point_in_3d)
    {

        point_in_3d = null;
        try
        {

            // PickPoint waits for one click; cancelling throws OperationCanceledException, which
            // leaves the point null, so the method returns false.
            point_in_3d = uidoc.Selection.PickPoint("Please pick points on the containent path");


        }
        // Do nothing!
        // Move on!
        catch (Autodesk.Revit.Exceptions.OperationCanceledException)
        { }

        return point_in_3d != null;
    }
    #endregion

    #region PickElementFaceUV


    /// <summary>
    /// Let the user pick elements marking the containment
    /// points until the picking is cancelled.
    /// </summary>
    public static IList<Reference> PickPointsOnObjects(UIDocument uidoc)
    {
        IList<Reference> refer = new List<Reference>();

        // Keeps picking until a pick throws; cancelling ends the loop, and the references gathered
        // so far are returned.
        while (true)
        {
            try
            {
                Reference? p = uidoc.Selection.PickObject(ObjectType.Element, "Pick the contaiment points");

                if (p == null) return refer;

                refer.Add(p);

                // Each accepted pick is confirmed to the user before the next pick starts.
                System.Windows.Forms.MessageBox.Show("Containment point added", "Message", MessageBoxButtons.OK,
                                              MessageBoxIcon.Warning);
            }
            // Stop picking when the user cancels.
            catch
            {
                break;
            }
        }
        return refer;
    }
    #endregion

    #region SelectSpaces
    public static void SelectSpaces(IList<Space> List, UIDocument uidoc)
    {
        IList<ElementId> ids = new List<ElementId>();
        foreach (Space sp in List)
        {
            ids.Add(sp.Id);
        }
        // Replaces the current selection with the spaces, then shows them in the view.
        uidoc.Selection.SetElementIds(ids);
        uidoc.ShowElements(ids);
    }
    #endregion

    #region exportLink done

    /// <summary>
    /// Export the given panel nodes to the link XML file.
    /// </summary>
    /// <param name="nodes"></param>
    public static void exportLink(List<RevitLinkOM.elementOM> nodes, bool downstream = true, bool first = false, bool allowMultiple = false)
    {
        // Without allowMultiple only the first node is exported, and this warning says so when
        // more than one was given.
        if (nodes.Count > 1 && !allowMultiple)
        {
            System.Windows.Forms.MessageBox.Show("More than one main panels are presented! Only the first main panel will be exported with this action. Please use the Export by Selection action, to export the other main panels.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        // PhSet on elementOM is reset before any node is copied into the XML.
        RevitLinkOM.elementOM.PhSet = false;

        System.Xml.Linq.XDocument xDocument = new System.Xml.Linq.XDocument();
        // With allowMultiple a "net" root holds one copy per node; otherwise the first node's copy
        // becomes the document root itself.
        XElement? net = new XElement("net");

        if (allowMultiple)
        {
            xDocument.Add(net);
        }

        foreach (RevitLinkOM.elementOM node in nodes)
        {
            // A top-level panel node with no Revit element gets its main-board profile written
            // before its XML is copied.
            if (node.Parent == null && node._revit == null && node._isPanel)
            {
                node.setMainBoardProfile();
            }

            // Working on a copy of node.x leaves the tree's own XML unchanged while attributes and
            // children are added for export.
            XElement nodeCopy = new XElement(node.x);

            if (first && node.Parent != null)
            {
                // With first set, the parent node's attributes fill in any attribute the copy
                // lacks, and the node's own values win: a parent with a=1,b=2 and a node with b=5
                // give a=1,b=5.
                foreach (XAttribute xa in (node.Parent as RevitLinkOM.elementOM).x.Attributes())
                {
                    if (nodeCopy.Attribute(xa.Name) == null)
                    {
                        nodeCopy.Add(new XAttribute(xa));
                    }
                }
            }


            // Fills the copy with the XML of the node's subtree.
            AddX(node, nodeCopy, downstream);

            if (allowMultiple)
            {
                net.Add(nodeCopy);
            }
            else
            {
                xDocument.Add(nodeCopy);
                // A document can have only one root, so the loop stops after the first node.
                break;
            }
        }

        try
        {
            // rvt_eom.xml in the link directory is overwritten on every export.
            xDocument.Save(EOMRevitBrowserWF.LinkDirectory + "\\rvt_eom.xml");

            // Errors recorded during the run turn the result into a warning, but the file has
            // still been saved.
            if (eom_errors)
            {
                System.Windows.Forms.MessageBox.Show("Export completed with errors! Please check the log file to identify the errors." +
                    "\n\nPlease note that you can still sync with ElectricalOM", "Message", MessageBoxButtons.OK,
                MessageBoxIcon.Warning);
            }
            else
            {
                System.Windows.Forms.MessageBox.Show("Export successful!", "Message", MessageBoxButtons.OK,
                                                 MessageBoxIcon.Information);
            }
        }
        catch (Exception ex)
        {
            // A save failure shows its message instead of either result box.
            System.Windows.Forms.MessageBox.Show("Error: " + ex.Message, "Error", MessageBoxButtons.OK,
                                                 MessageBoxIcon.Error);
        }
    }

    #endregion

    #region Add's Recursive Function done

    public static void AddX(TreeNode eom, XElement x, bool downstream = true)
    {

        // Walks the direct children and recurses for deeper levels.
        foreach (TreeNode tn in eom.Nodes)
        {
            // Only nodes whose type is exactly elementOM are exported; any other TreeNode is
            // treated as a grouping node whose children go straight into x.
            if (tn.GetType() == typeof(RevitLinkOM.elementOM))
            {
                // A node with children is always added; recursion continues into it when it has a
                // Revit element, or when it has none but is a panel.
                if (tn.Nodes.Count > 0)
                {
                    XElement? element = new XElement((tn as RevitLinkOM.elementOM).x);

                    x.Add(element);

                    if ((tn as RevitLinkOM.elementOM)._revit != null && ((tn as RevitLinkOM.elementOM)._revit).Id.Value == 504276)
                    {
                        Console.WriteLine(tn.Text);
                    }

                    if ((tn as RevitLinkOM.elementOM)._revit == null)
                    {
                        if ((tn as RevitLinkOM.elementOM)._isPanel)
                        {
                            AddX(tn, element);
                        }
                    }
                    else
                    {
                        AddX(tn, element);
                    }

                    // Has Sub Items
                } else if ((tn as RevitLinkOM.elementOM)._isSpare || (tn as RevitLinkOM.elementOM)._isSpace) // SPARES AND SPACES (No where else to put them)
                {
                    // Leaf nodes are exported only when they are spares, spaces or panels; all
                    // other leaves are left out.
                    XElement? element = new XElement((tn as RevitLinkOM.elementOM).x);
                    x.Add(element);
                }
                else if ((tn as RevitLinkOM.elementOM)._isPanel) // Projected panels
                {
                    // A panel node without children is still exported as a leaf entry.
                    XElement? element = new XElement((tn as RevitLinkOM.elementOM).x);
                    x.Add(element);
                }
            }
            else
            {
                // The XML target stays x, so grouping nodes add no level to the output.
                AddX(tn, x);
            }
        }
    }

    #endregion

    #region getEomParameters done

    public static Dictionary<string, Dictionary<string, string>> getEOMParameters(string file, ref Dictionary<string, string> familyIds, ref Dictionary<string, Dictionary<string, string>> MC_Parameters, ref Dictionary<string, Dictionary<string, string>> MC_Panel_Parameters)
    {
        // Expects a root whose children are items with an id attribute and an optional FI_Id, each
        // holding child elements with name and value attributes plus optional MC_ID/MC_value and
        // MC_PANEL_ID/MC_PANEL_value pairs.
        System.Xml.Linq.XDocument xDocument = System.Xml.Linq.XDocument.Load(@file);

        Dictionary<string, Dictionary<string, string>> parametersById = new Dictionary<string, Dictionary<string, string>>();

        foreach (XElement item in xDocument.Root.Elements())
        {
            Dictionary<string, string> itemParameters = new Dictionary<string, string>();
            Dictionary<string, string> mcParameters = new Dictionary<string, string>();
            Dictionary<string, string> panelParameters = new Dictionary<string, string>();
            // An item without an id attribute throws here, because Attribute returns null.
            string id = item.Attribute("id").Value;
            string familyId = "";
            // FI_Id is optional; items without it get an empty family id and never receive
            // panel-level values.
            if (item.Attribute("FI_Id") != null)
            {
                familyId = item.Attribute("FI_Id").Value;
            }
            // Only the first item with a given id is read; later items with the same id are
            // skipped entirely.
            if (!parametersById.ContainsKey(id))
            {
                parametersById.Add(id, itemParameters);
                // familyIds and MC_Parameters get one entry per id, in step with the returned
                // dictionary.
                familyIds.Add(id, familyId);

                MC_Parameters.Add(id, mcParameters);

                // Panel dictionaries are keyed by family id, so items sharing an FI_Id share one
                // dictionary.
                if (EOMRevitBrowserWF._MagiCAD &&
                    familyId != "" && !MC_Panel_Parameters.ContainsKey(familyId))
                {
                    MC_Panel_Parameters.Add(familyId, panelParameters);
                }

                foreach (XElement parameter in item.Elements())
                {
                    string name = parameter.Attribute("name").Value;
                    // For a name repeated within one item, the first value is kept.
                    if (!itemParameters.ContainsKey(name))
                    {
                        string parameterValue = parameter.Attribute("value").Value;
                        itemParameters.Add(name, parameterValue);
                    }
                    // The extra MC values are read only when both EOMRevitBrowserWF flags are on.
                    if (EOMRevitBrowserWF._MagiCAD && EOMRevitBrowserWF.MagiCADPropertiesEnabled)
                    {
                        if (parameter.Attribute("MC_ID") != null)
                        {
                            string mcId = parameter.Attribute("MC_ID").Value;
                            string mcValue = parameter.Attribute("MC_value").Value;
                            MC_Parameters[id].Add(mcId, mcValue);
                        }
                        if (familyId != "" && parameter.Attribute("MC_PANEL_ID") != null)
                        {
                            string mcPanelId = parameter.Attribute("MC_PANEL_ID").Value;
                            string mcPanelValue = parameter.Attribute("MC_PANEL_value").Value;
                            MC_Panel_Parameters[familyId].Add(mcPanelId, mcPanelValue);
                        }
                    }
                }
            }
        }

        // Returns id, then parameter name, then value: an item with id 7 holding name "[eom] Way"
        // and value "3" gives result["7"]["[eom] Way"] == "3".
        return parametersById;
    }

    #endregion

    #region  BuiltInCategoryString - from EOM: Check if iCategory Build In or Custom Category done


    public static string BuiltInCategoryString(long i)
    {
        // The enum range is loaded on first use, with 0 serving as the not-yet-loaded marker.
        if (_minBic == 0)
        {
            SetMinAndMaxBuiltInCategory();
        }

        // The bounds are strict, so an id equal to the smallest or largest enum value gets no
        // name.
        if (_minBic < i && i < _maxBic)
        {
            BuiltInCategory bic = (BuiltInCategory)i;

            // The returned text starts with a space so it can be appended straight after the id.
            return $" {bic.ToString()}";

        }

        // Ids outside the range give an empty suffix.
        return "";

    }

    #endregion

    #region  getParametersFile done

    public static string getParametersFile(bool roaming = true)
    {
        // Roaming application data is the default; the documents folder is the fallback that
        // GetSharedParamsFile uses.
        if (roaming)
        {
            // The file name carries EOMRevitBrowserWF.RevitVersion, so each Revit version gets its
            // own file.
            return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
                                 "\\Garvavik_ElectricalOM_RevitSP" + EOMRevitBrowserWF.RevitVersion + ".txt";
        }

        return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) +
         "\\Garvavik_ElectricalOM_RevitSP" + EOMRevitBrowserWF.RevitVersion + ".txt";

    }

    #endregion

    #region RemoveShareParameterFile done

    /// <summary>
    /// Delete the shared parameters file.
    /// </summary>
    public static void RemoveShareParameterFile()
    {
        // Only the roaming path is removed, and a failed delete is ignored.
        string shareParamFileLocation = getParametersFile();

        if (File.Exists(shareParamFileLocation))
        {
            try
            {
                File.Delete(shareParamFileLocation);
            }
            catch { }
        }
    }

    #endregion

    #region GetSharedParamsFile

    public static DefinitionFile GetSharedParamsFile(Autodesk.Revit.ApplicationServices.Application app)
    {
        // cached in a static field

        DefinitionFile file = null;
        // A cached file is returned at once, with no check that it still exists on disk.
        if (pfile != null) return pfile;

        string path = UtilBrowser.getParametersFile();



        // At most two attempts: the roaming path first, then the documents folder, but the second
        // runs only when the first attempt throws during setup.
        for (int test = 0; test <= 1; test++)
        {
            try
            {
                // If the add-in's file is missing, Revit's current shared-parameter setting is
                // cleared, so the file is recreated below instead of some other file being opened.
                if (!File.Exists(path))
                {
                    if (!String.IsNullOrEmpty(app.SharedParametersFilename))
                    {
                        app.SharedParametersFilename = String.Empty;

                    }

                }

                // When Revit has no shared-parameter file set, an empty file is created at the
                // path and made current; if Revit already points at a file and the add-in's file
                // exists, that current file is opened as it is.
                if (app.SharedParametersFilename.Length == 0)
                {
                    new StreamWriter(path).Close();

                    app.SharedParametersFilename = path;

                }

                try
                {
                    // An open failure is logged and gives null, which is cached and returned
                    // without trying the second path.
                    file = app.OpenSharedParameterFile();
                }
                catch (Exception ex)
                {
                    UtilBrowser.Log("Cannot open shared params file:" + ex.Message);
                    file = null;
                }

                pfile = file;

                // Once the setup steps succeed, the method returns here on the first pass, whether
                // or not the open worked.
                return file;

            }
            catch (Exception ex)
            {
                UtilBrowser.Log("No shared params file set:" + ex.Message);
                file = null;
            }


            // Reached only after an exception from the setup steps; switches to the
            // documents-folder path for the second pass.
            if (file == null)
            {
                path = UtilBrowser.getParametersFile(roaming: false);
            }
            else
            {
                pfile = file;

                return file;
            }
        }

        // Both passes failed; the null stored here is ignored by the cache check, so the next call
        // tries again.
        pfile = file;

        return file;
    }


    #endregion

    #region importEOMRes done
    /// <summary>
    /// Writes the imported values onto one circuit; for a board circuit, its first family instance
    /// is passed as the panel so that panel-level values are written too.
    /// </summary>
    public static void importEOMRes(Element el, List<Object> pars)
    {
        List<Element> els = new List<Element>();
        els.Add(el);
        Dictionary<string, string> FamilyIds = pars[1] as Dictionary<string, string>;
        Dictionary<string, Dictionary<string, string>> MC_Parameters = pars[1] as Dictionary<string, Dictionary<string, string>>;
        Dictionary<string, Dictionary<string, string>> MC_PANEL_Parameters = pars[2] as Dictionary<string, Dictionary<string, string>>;
        // pars carries the dictionaries by position: pars[0] is the per-id parameter map and
        // pars[2] the panel map keyed by family id.
        Dictionary<string, Dictionary<string, string>> parameters = pars[0] as Dictionary<string, Dictionary<string, string>>;

        List<Element>? panel = null;
        // IsBoard decides whether the circuit feeds a board; only its first element is taken as
        // the panel.
        if (el is ElectricalSystem && RevitLinkOM.elementOM.IsBoard(el as ElectricalSystem))
        {
            foreach (FamilyInstance fi in (el as ElectricalSystem).Elements)
            {
                panel = new List<Element>();
                panel.Add(fi);
                break;
            }
        }

        // The single circuit goes in as the whole equipment list.
        setParameters(parameters, FamilyIds, els, panel, MC_Parameters, MC_PANEL_Parameters);

    }

    #endregion

    #region setParameters done

    public static void setParameters(
        Dictionary<string, Dictionary<string, string>> parameters,
        Dictionary<string, string> FamilyIds,
        IList<Element> equipment,
        List<Element> panels,
        Dictionary<string, Dictionary<string, string>>? MC_Parameters,
        Dictionary<string, Dictionary<string, string>>? MC_PANEL_Parameters)
    {
        // First pass: link ids whose values have "[eom] IsDB" equal to "true" are boards, and
        // their incomer and cable values are copied onto the matching panel instance.
        foreach (string idLink in parameters.Keys)
        {
            if (panels != null && parameters[idLink].ContainsKey("[eom] IsDB") && parameters[idLink]["[eom] IsDB"] == "true")
            {
                foreach (FamilyInstance panel in panels)
                {
                    // The panel is matched by comparing its element id, as text, with the family
                    // id read for this link id.
                    if (FamilyIds[idLink] == panel.Id.Value.ToString())
                    {
                        string pId = FamilyIds[idLink];

                        Dictionary<string, string> familyParameters = new Dictionary<string, string>();
                        // All nine keys are read with the indexer, so a board entry missing any of
                        // them throws KeyNotFoundException.
                        string incomeDevice = parameters[idLink]["[eom] Incomer device"];
                        string incomeDeviceDetails = parameters[idLink]["[eom] Incomer device details"];
                        string phaseFaultMax = parameters[idLink]["[eom] Phase fault max (kA)"];
                        string earthtFaultMax = parameters[idLink]["[eom] Earth fault (kA)"];
                        string cableType = parameters[idLink]["[eom] Cable type"];
                        string cableMakeup = parameters[idLink]["[eom] Cable makeup"];
                        string cableDescription = parameters[idLink]["[eom] Cable description"];
                        string cableLength = parameters[idLink]["[eom] Cable length (m)"];
                        string ib = parameters[idLink]["[eom] Ib - Design Current"];

                        // The values are stored under panel-specific names: "[eom] Cable type" on
                        // the circuit becomes "[eom] Panel Cable type" on the panel.
                        familyParameters.Add("[eom] Panel Incomer device", incomeDevice);
                        familyParameters.Add("[eom] Panel Incomer device details", incomeDeviceDetails);
                        familyParameters.Add("[eom] Panel Phase fault (kA)", phaseFaultMax);
                        familyParameters.Add("[eom] Panel Earth fault (kA)", earthtFaultMax);
                        familyParameters.Add("[eom] Panel Cable type", cableType);
                        familyParameters.Add("[eom] Panel Cable makeup", cableMakeup);
                        familyParameters.Add("[eom] Panel Cable description", cableDescription);
                        familyParameters.Add("[eom] Panel Cable length (m)", cableLength);
                        familyParameters.Add("[eom] Panel Ib - Design Current", ib);

                        // Written to the panel as electrical-equipment parameters in the
                        // Electrical group.
                        RevitLinkOM.elementOM.SetParameters(panel, familyParameters, BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);

                        if (EOMRevitBrowserWF._MagiCAD && EOMRevitBrowserWF.MagiCADPropertiesEnabled && MC_PANEL_Parameters != null && MC_PANEL_Parameters[pId].Keys.Count > 0)
                        {
                            foreach (string guid in MC_PANEL_Parameters[pId].Keys)
                            {
                                try
                                {
                                    // Each extra value is written only if
                                    // getIfAllowedParamFromGuid allows that GUID and the panel has
                                    // a parameter with it; any failure skips just that value.
                                    if (RevitLinkOM.MagiCADUI.MagiCADOptions.getIfAllowedParamFromGuid(guid))
                                    {
                                        Parameter par = panel.get_Parameter(new Guid(guid));

                                        if (par != null)
                                        {
                                            // SetValueString parses the text the way a user's
                                            // input is parsed, in display units.
                                            par.SetValueString(MC_PANEL_Parameters[pId][guid]);
                                        }
                                    }
                                }
                                catch
                                {

                                }
                            }
                        }

                        // Only the first matching panel is updated for each link id.
                        break;
                    }
                }
            }
        }

        // Second pass: every element whose id appears in parameters is treated as an electrical
        // circuit and gets the values stored for its id.
        foreach (Element el in equipment)
        {
            bool ok = false;

            try
            {
                // Keys are element ids as text, so id 42 matches the key "42".
                ok = parameters.ContainsKey(el.Id.Value.ToString());
            }
            catch (Exception)
            { }

            if (ok)
            {
                // The circuit's values are written as electrical-circuit parameters, with no group
                // given.
                RevitLinkOM.elementOM.SetParameters((el as ElectricalSystem), parameters[el.Id.Value.ToString()], BuiltInCategory.OST_ElectricalCircuit, null, true);

                string id = el.Id.Value.ToString();

                foreach (FamilyInstance fi in (el as ElectricalSystem).Elements)
                {
                    Dictionary<string, string> familyParamters = new Dictionary<string, string>();
                    BuiltInCategory bic = (BuiltInCategory)fi.Category.Id.Value;
                    string prefix = "[eom] Way";
                    // Each element on the circuit gets the circuit's "[eom] Way" value under a
                    // name that carries its category without the OST_ prefix, e.g.
                    // OST_LightingFixtures gives "[eom] Circuit Way (LightingFixtures)"; the
                    // indexer throws if "[eom] Way" is missing.
                    string suffix = "[eom] Circuit Way (" + bic.ToString().Replace("OST_", "") + ")";
                    familyParamters.Add(suffix, parameters[id][prefix]);
                    RevitLinkOM.elementOM.SetParameters(fi, familyParamters, bic, GroupTypeId.Electrical, true);
                }

                // The extra circuit values are applied like the panel ones, one GUID at a time,
                // with each failure ignored.
                if (EOMRevitBrowserWF._MagiCAD && EOMRevitBrowserWF.MagiCADPropertiesEnabled && MC_Parameters != null && MC_Parameters[el.Id.Value.ToString()].Keys.Count > 0)
                {
                    foreach (string guid in MC_Parameters[el.Id.Value.ToString()].Keys)
                    {
                        try
                        {
                            if (RevitLinkOM.MagiCADUI.MagiCADOptions.getIfAllowedParamFromGuid(guid))
                            {
                                Parameter par = el.get_Parameter(new Guid(guid));

                                if (par != null)
                                {
                                    par.SetValueString(MC_Parameters[el.Id.Value.ToString()][guid]);
                                }
                            }

                        }
                        catch
                        {

                        }
                    }
                }
            }
        }


    }

    #endregion

    #region getElectricalSystemAllRevit done

    public static List<ElectricalSystem> getElectricalSystemAllRevit(Document doc)
    {
        List<ElectricalSystem> ret = new List<ElectricalSystem>();

        // GetElectricalSystems already returns only power circuits; the cast here just types them
        // as ElectricalSystem.
        foreach (Element el in UtilBrowser.GetElectricalSystems(doc))
        {
            ElectricalSystem? electricalSystem = el as ElectricalSystem;

            if (electricalSystem != null)
            {
                ret.Add(electricalSystem);
            }
        }

        return ret;
    }
    #endregion

    #region SetPanelEOM_2019
    public static bool SetPanelEOM_2019(FamilyInstance panel_eom_famely, string pName, Dictionary<string, Dictionary<string, string>> parameters)
    {
        // Scans the power circuits for one whose panel name or load name equals pName; the first
        // match gets the values and the method returns true.
        foreach (ElectricalSystem es in getElectricalSystemAllRevit(panel_eom_famely.Document))
        {
            if (es.PanelName == pName || es.LoadName == pName)
            {
                // parameters must have an entry for pName, or the indexer throws.
                RevitLinkOM.elementOM.SetParameters(es, parameters[pName], BuiltInCategory.OST_ElectricalCircuit, null, true);

                Dictionary<string, string> paramsF = new Dictionary<string, string>();
                string incomeDevice = parameters[pName]["[eom] Incomer device"];
                paramsF.Add("[eom] Panel Incomer device", incomeDevice);

                // GetParameter is called for the panel parameter before SetParameters writes its
                // value.
                RevitLinkOM.elementOM.GetParameter(panel_eom_famely, "[eom] Panel Incomer device", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);
                RevitLinkOM.elementOM.SetParameters(panel_eom_famely, paramsF, BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);

                return true;
            }
        }

        // No circuit has that panel or load name, so nothing is changed.
        return false;
    }
    #endregion

    #region SetPanelEOM_2021
    public static bool SetPanelEOM_2021(FamilyInstance panel_eom_famely, string pName, Dictionary<string, Dictionary<string, string>> parameters)
    {
        foreach (ElectricalSystem es in getElectricalSystemAllRevit(panel_eom_famely.Document))
        {
            if (es.PanelName == pName || es.LoadName == pName)
            {
                // Same steps as SetPanelEOM_2019: circuit values first, then the incomer device on
                // the panel instance.
                RevitLinkOM.elementOM.SetParameters(es, parameters[pName], BuiltInCategory.OST_ElectricalCircuit, null, true);

                Dictionary<string, string> paramsF = new Dictionary<string, string>();
                string incomeDevice = parameters[pName]["[eom] Incomer device"];
                paramsF.Add("[eom] Panel Incomer device", incomeDevice);

                RevitLinkOM.elementOM.GetParameter(panel_eom_famely, "[eom] Panel Incomer device", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);
                RevitLinkOM.elementOM.SetParameters(panel_eom_famely, paramsF, BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);

                return true;
            }
        }

        return false;
    }
    #endregion

    #region SetPanelEOM_2022

    public static bool SetPanelEOM_2022(FamilyInstance panel_eom_famely, string pName, Dictionary<string, Dictionary<string, string>> parameters)
    {
        foreach (ElectricalSystem es in getElectricalSystemAllRevit(panel_eom_famely.Document))
        {
            if (es.PanelName == pName || es.LoadName == pName)
            {
                RevitLinkOM.elementOM.SetParameters(es, parameters[pName], BuiltInCategory.OST_ElectricalCircuit, null, true);

                Dictionary<string, string> paramsF = new Dictionary<string, string>();
                string incomeDevice = parameters[pName]["[eom] Incomer device"];
                // Besides the incomer device, the phase fault value is copied under its unchanged
                // name, unlike setParameters, which renames it for the panel.
                string phaseFaultI = parameters[pName]["[eom] Phase fault max (kA)"];
                paramsF.Add("[eom] Panel Incomer device", incomeDevice);
                paramsF.Add("[eom] Phase fault max (kA)", phaseFaultI);


                RevitLinkOM.elementOM.GetParameter(panel_eom_famely, "[eom] Panel Incomer device", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);
                RevitLinkOM.elementOM.GetParameter(panel_eom_famely, "[eom] Phase fault max (kA)", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);
                RevitLinkOM.elementOM.SetParameters(panel_eom_famely, paramsF, BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical, true);

                return true;
            }
        }

        return false;
    }

    #endregion

    #region Exceptions and cable parameters

    public class ParameterException : Exception
    {
        /// <summary>
        /// Message example: "'Voltage' parameter not defined for element 42"; description says what
        /// kind of element it was.
        /// </summary>
        public ParameterException(string parameterName, string description, Element elem)
            : base(string.Format("'{0}' parameter not defined for {1} {2}",
                parameterName, description, elem.Id.Value.ToString()))
        {
        }
    }

    public class SpaceParameterException : Exception
    {
        /// <summary>
        /// Reports the space number, e.g. "'Area' parameter not defined for space 101".
        /// </summary>
        public SpaceParameterException(string parameterName, Space space)
            : base(string.Format("'{0}' parameter not defined for space {1}",
                parameterName, space.Number))
        {
        }
    }

    public class TerminalParameterException : ParameterException
    {
        /// <summary>
        /// Passes "terminal" as the description in the base message.
        /// </summary>
        public TerminalParameterException(string parameterName, FamilyInstance terminal)
            : base(parameterName, "terminal", terminal)
        {
        }
    }

    /// <summary>
    /// One name and value pair for a cable parameter.
    /// </summary>
    public class CableParameter
    {
        public string Name { get; set; }

        public string Value { get; set; }

        public CableParameter(string name, string value)
        {
            Name = name;
            Value = value;
        }
    }

    /// <summary>
    /// Cable parameters grouped by the id of the element they belong to.
    /// </summary>
    public class CableParameters : Dictionary<ElementId, List<CableParameter>>
    {
    }

    #endregion
}
