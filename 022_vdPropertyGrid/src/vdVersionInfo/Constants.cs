/*
 * Builds version strings from four parts and holds library GUID constants, all as compile-time
 * strings.
 */
namespace vdVersionInfo
{
    static class Constants
    {
        const string Major = "10";
        const string Minor = "1002";
        const string RevisionMajor = "0";
        const string RevisionBuild = "1";

        /// <summary>
        /// Standard joins the four parts with dots, which gives "10.1002.0.1" with these values.
        /// </summary>
        internal const string Standard = Major + "." + Minor + "." + RevisionMajor + "." + RevisionBuild;
        /// <summary>
        /// Uses the same parts with the major number fixed at 4, giving "4.1002.0.1".
        /// </summary>
        internal const string Converter4 = "4" + "." + Minor + "." + RevisionMajor + "." + RevisionBuild;
        /// <summary>
        /// The build number is the Minor part, so it is "1002".
        /// </summary>
        internal const string build = Minor;

        /// <summary>
        /// These display names carry only the major number followed by ".x", for example
        /// "_vdFrameComWrapper (10.x)", so they stay the same when the minor part changes.
        /// </summary>
        internal const string VDFRAMECONTROL_WRAPPER = "_vdFrameComWrapper (" + Major + "." + "x)";
        internal const string VDGRIDCONTROL_WRAPPER = "_vdGripComWrapper (" + Major + "." + "x)";
        internal const string VDPROCONTROL_WRAPPER = "_vdProComWrapper (" + Major + "." + "x)";
        internal const string VDCOMMANDLINECONTROL_WRAPPER = "MiviTro CommandLine Control" + " (" + Major + "." + "x)";
        internal const string VDRAWCOMPONENTS = "MiviTro Components" + " (" + Major + "." + "x)";


        /// <summary>
        /// Each constant is a fixed library identifier in hyphenated GUID form without braces. The
        /// letter case is kept exactly as written.
        /// </summary>
        internal const string GUID_VECTRODRAW_ACTIONS_LIB = "963BC29C-6F91-433a-88ED-59F08D1C7141";
        internal const string GUID_VECTRODRAW_GEOMETRY_LIB = "97F70494-3355-4d25-8A9B-26E5CD846E50";
        internal const string GUID_VECTRODRAW_RENDER_LIB = "977F5B5D-8198-4f41-B2CB-25B742DF61ED";
        internal const string GUID_VECTRODRAW_SERIALIZE_LIB = "729F1920-2308-4618-BB59-AA1B14342BE3";
        internal const string GUID_VECTRODRAW_PROFESSIONAL_LIB = "CFF8A530-61BE-4416-8EB3-047160921536";
        internal const string GUID_VECTRODRAW_IXRENIA_LIB = "A30F13D7-6CF3-4a55-B871-C5450A3EB5AE";
        internal const string GUID_VECTRODRAW_VDPROCONTROL_LIB = "9999A075-5AF6-4E1C-8942-FBF0FFFEC282";
        internal const string GUID_VECTRODRAW_VDCOMMANDLINE_LIB = "bc0af5af-4600-4e90-910c-adda88e55613";
        internal const string GUID_VECTRODRAW_VDSCROLLABLE_LIB = "146d8567-ab40-4a82-8fbb-ac2e92448ff5";
        internal const string GUID_VECTRODRAW_VDROPERTYGRID_LIB = "3aeb0489-57c7-44ca-8728-1b0e590a7cad";
        internal const string GUID_VECTRODRAW_RENDERFORMATS_LIB = "6eef8f39-321f-42f9-a893-f3e5247d6f3e";
        internal const string GUID_VECTRODRAW_VDRAY_LIB = "88f8ac51-c77d-43f0-a815-df89f35962fb";
        internal const string GUID_VECTRODRAW_IFC_LIB = "c26aa7cc-baf1-4551-b91b-76e56ca15567";
        internal const string GUID_VECTRODRAW__IXVEVO_LIB = "2728E79C-B4F6-4823-B383-C873FE35FB97";
        internal const string GUID_VECTRODRAW_VDRAW_OCX_LIB = "EBDE3150-690A-4fe1-ABB9-48E69B6E0D36";
        internal const string GUID_VECTRODRAW_VDGRID_OCX_LIB = "F6791190-4847-4d2b-9CCC-BA71AC9F035B";
    }
}
