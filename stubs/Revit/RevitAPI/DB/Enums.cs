// Stand-in for the Revit host's API (RevitAPI.dll, namespace Autodesk.Revit.DB): the enumerations the add-in
// names. Members the add-in casts from numbers (categories, part types, the built-in parameters read by
// number, parameter groups) keep Revit's numbers; the other built-in parameters only need to be distinct.
namespace Autodesk.Revit.DB
{
    /// <summary>
    /// Only the categories listed here have names. Casting any other category number still works,
    /// but unlike Revit's full enumeration, ToString then gives the bare number instead of a name.
    /// </summary>
    public enum BuiltInCategory
    {
        INVALID = -1,
        OST_Rooms = -2000160,
        OST_Levels = -2000240,
        OST_Views = -2000279,
        OST_ElectricalEquipment = -2001040,
        OST_ElectricalFixtures = -2001060,
        OST_LightingFixtures = -2001120,
        OST_MechanicalEquipment = -2001140,
        OST_Sheets = -2003100,
        OST_ProjectInformation = -2003101,
        OST_MEPSpaces = -2003600,
        OST_ElectricalCircuit = -2008037,
        OST_Wire = -2008039,
        OST_LightingDevices = -2008087,
        OST_CableTrayFitting = -2008126,
        OST_ConduitFitting = -2008128,
        OST_CableTray = -2008130,
        OST_Conduit = -2008132,
    }

    public enum BuiltInParameter
    {
        INVALID = -1,
        ALL_MODEL_INSTANCE_COMMENTS = -1010106,
        FAMILY_CONTENT_PART_TYPE = -1114206,
        RBS_FAMILY_CONTENT_DISTRIBUTION_SYSTEM = -1140064,
        RBS_ELEC_MAX_POLE_BREAKERS = -1140079,
        // Not cast from numbers by the add-in:
        RBS_ELEC_CIRCUIT_PANEL_PARAM = -1900001,
        RBS_ELEC_CIRCUIT_NUMBER = -1900002,
        RBS_ELEC_PANEL_NAME = -1900003,
        RBS_ELEC_APPARENT_LOAD = -1900004,
        RBS_ELEC_VOLTAGE = -1900005,
        RBS_ELEC_POWER_FACTOR = -1900006,
        RBS_ELEC_NUMBER_OF_POLES = -1900007,
        RBS_ELEC_LOAD_CLASSIFICATION = -1900008,
        RBS_ELEC_PANEL_MAIN_CB_RATING_PARAM = -1900009,
        RBS_FAMILY_CONTENT_DISTRIBUTION_TYPE_PARAM = -1900010,
        RBS_REFERENCE_OTHER_DESCRIPTION = -1900011,
        RBS_CABLETRAY_WIDTH_PARAM = -1900020,
        RBS_CABLETRAY_HEIGHT_PARAM = -1900021,
        RBS_CALCULATED_SIZE = -1900022,
        RBS_CONDUIT_DIAMETER_PARAM = -1900023,
        RBS_CONDUIT_INNER_DIAM_PARAM = -1900024,
        RBS_CONDUIT_OUTER_DIAM_PARAM = -1900025,
        RBS_CONDUIT_SIZE_SOURCE_PARAM = -1900026,
        RBS_CURVE_DIAMETER_PARAM = -1900027,
        RBS_CURVE_HEIGHT_PARAM = -1900028,
        RBS_CURVE_WIDTH_PARAM = -1900029,
        ROOM_NAME = -1900030,
        ROOM_NUMBER = -1900031,
        ROOM_AREA = -1900032,
    }

    public enum BuiltInParameterGroup
    {
        INVALID = -1,
        PG_ELECTRICAL_ENGINEERING = -5900001,
        PG_ELECTRICAL_CIRCUITING = -5900002,
        PG_ELECTRICAL = -5000130,
    }

    public enum StorageType { None = 0, Integer = 1, Double = 2, String = 3, ElementId = 4 }

    public enum CategoryType { Invalid = 0, Model = 1, Annotation = 2, Internal = 3, AnalyticalModel = 4 }

    public enum PartType
    {
        Undefined = -1,
        Normal = 0,
        DuctMounted = 1,
        JunctionBox = 2,
        AttachesTo = 3,
        BreaksInto = 4,
        Elbow = 5,
        Tee = 6,
        Transition = 7,
        Cross = 8,
        Cap = 9,
        TapPerpendicular = 10,
        TapAdjustable = 11,
        Offset = 12,
        Union = 13,
        PanelBoard = 14,
        Transformer = 15,
        SwitchBoard = 16,
        OtherPanel = 17,
        EquipmentSwitch = 18,
        Switch = 19,
    }

    public enum Domain { Undefined = 0, DomainHvac = 1, DomainElectrical = 2, DomainPiping = 3, DomainCableTrayConduit = 4 }

    public enum ConnectorType { Invalid = 0, End = 1, Curve = 2, Physical = 19, Reference = 32, Logical = 64, Family = 130 }

    public enum ViewType
    {
        Undefined = 0,
        FloorPlan = 1,
        CeilingPlan = 2,
        Elevation = 3,
        ThreeD = 4,
        Schedule = 5,
        DrawingSheet = 6,
        ProjectBrowser = 7,
        Report = 8,
        DraftingView = 10,
        Legend = 11,
        EngineeringPlan = 115,
        AreaPlan = 116,
        Section = 117,
        Detail = 118,
        CostReport = 119,
        LoadsReport = 120,
        PresureLossReport = 121,
        ColumnSchedule = 122,
        PanelSchedule = 123,
        Walkthrough = 124,
        Rendering = 125,
        SystemsAnalysisReport = 126,
        Internal = 214,
    }

    public enum ProjectionMethod { Parallel = 0, Perspective = 1 }
}

namespace Autodesk.Revit.DB.Structure
{
    public enum StructuralType { NonStructural = 0, Beam = 1, Brace = 2, Column = 3, Footing = 4, UnknownFraming = 5 }
}
