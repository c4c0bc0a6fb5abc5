/*
 * Builds drawing figures from the records of single DXF entities: 3D faces, solids, arc-aligned
 * text, single-line text and traces. Each method creates its figure, prepares it with document
 * defaults and InitFigureValues, then loops on ReadCurrentRecord until a record with group code 0
 * ends the entity. IsCommonProperty gets the first chance at each record, and a switch handles the
 * codes specific to that entity type. Coordinates, normals and flags are gathered during the loop
 * and applied only afterwards, because the codes may arrive in any order. Each method finishes by
 * adding the figure to a layout found by a name collected in the loop, or to the addto collection
 * when no layout matches.
 */
using System;
using System.Windows.Forms;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ConstantsTranslator;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Professional.vdLicence;
using MiviTro.Professional.ThreeD.Geometry;
using MiviTro.Render;


namespace talveRia
{
    public partial class vdDXFopen
    {
        #region Private members

        #region Entities

        /// <summary>
        /// Reads a 3DFACE entity into a vd3DFace whose four corners are taken as written, with no
        /// ECS transform applied.
        /// </summary>
        private void Add3dface(vdEntities addto)
        {
            //create the instance of the 3DFACE figures
            gPoints points = new gPoints();
            gPoint startP = new gPoint();
            gPoint insP = new gPoint();
            gPoint endP = new gPoint();
            gPoint endP2 = new gPoint();
            vd3DFace trace = new vd3DFace();
            // Registering the document and applying its defaults comes before InitFigureValues and
            // the record loop, so values read from the file are laid over the defaults and not
            // replaced by them.
            trace.SetUnRegisterDocument(MainDoc);
            trace.setDocumentDefaults();
            InitFigureValues(trace, addto);
            // Stays empty unless code 330 or code 67 supplies a name; it is resolved to a layout
            // only after the whole entity has been read.
            string layName = "";
            // rec is fetched once, and every later test reads rec.CodeStr after ReadCurrentRecord,
            // so the loop depends on that call refreshing the same record object that rec refers
            // to.
            DxfRecord rec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                // When IsCommonProperty returns true it has already consumed the record, so the
                // switch below sees only codes that the shared handler leaves alone.
                if (!IsCommonProperty(trace,rec))
                {
                    switch (rec.CodeStr)
                    {
                        // Codes 10/20/30, 11/21/31, 12/22/32 and 13/23/33 fill the first to fourth
                        // corners in that order; a corner with no records keeps the value new
                        // gPoint gave it.
                        case 10:
                            startP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 20:
                            startP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 30:
                            startP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 11:
                            insP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 21:
                            insP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 31:
                            insP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 12:
                            endP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 22:
                            endP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 32:
                            endP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 13:
                            endP2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 23:
                            endP2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 33:
                            endP2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 70:
                            // NumberStyles.Any accepts surrounding whitespace and a sign, but text
                            // that is not an integer throws, and the exception leaves this method.
                            trace.EdgeVisibility = int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any);
                            break;
                        case 330:
                            // The raw value of code 330 is kept as a layout name for the lookup
                            // after the loop.
                            layName = rec.ValueStr;
                            break;
                        case 1001:
                            // HasXprops is called again for as long as the current record still
                            // carries code 1001, so several extended-data groups in a row are all
                            // passed to the figure.
                            do
                            {
                                HasXprops(trace, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        case 67:
                            // A value of "1" sends the figure to the first layout only if code 330
                            // has not yet set a name; a 330 that arrives later still replaces it.
                            if (rec.ValueStr.Trim() == "1" && layName == "")
                                layName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (rec.CodeStr != 0);

            // All four corners are added in code order with no duplicate check, so a triangular
            // face keeps its repeated fourth point.
            points.Add(startP);
            points.Add(insP);
            points.Add(endP);
            points.Add(endP2);
            trace.VertexList = points;
            // When FindName returns null the figure goes into the caller's collection instead.
            vdLayout lay = MainDoc.LayOuts.FindName(layName);
            if (lay != null)
                lay.Entities.AddItem(trace);
            else 
                addto.AddItem(trace);
        }

        /// <summary>
        /// Reads a SOLID entity into a closed, solid-filled vdPolyline, mapping its corners from
        /// the entity's ECS to world coordinates.
        /// </summary>
        private void AddSolid(vdEntities addto)
        {

            //create the instance of the SOLID figures
            vdPolyline trace = new vdPolyline();
            trace.SetUnRegisterDocument(MainDoc);
            trace.setDocumentDefaults();
            InitFigureValues(trace, addto);
            Vertexes points = new Vertexes();
            gPoint startP = new gPoint();
            gPoint insP = new gPoint();
            gPoint endP = new gPoint();
            gPoint endP2 = new gPoint();
            // The local normal starts as (0,0,1), so an entity without 210/220/230 codes is left
            // untransformed by the ECS matrix built after the loop.
            Vector normVector = new Vector(0,0,1);
            string layName = "";
            DxfRecord rec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(trace,rec))
                {
                    switch (rec.CodeStr)
                    {
                        case 10:
                            startP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 20:
                            startP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 30:
                            startP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 11:
                            insP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 21:
                            insP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 31:
                            insP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        // Codes 12/22/32 go into endP2 and codes 13/23/33 into endP, so the
                        // outline below visits corners 10, 11, 13 and then 12.
                        case 12:
                            endP2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 22:
                            endP2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 32:
                            endP2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 13:
                            endP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 23:
                            endP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 33:
                            endP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 39:
                            // Thickness is stored on the polyline directly; it takes no part in
                            // the corner transform.
                            trace.Thickness = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 210:
                            // The normal is kept in a local vector while reading and only copied
                            // to the figure as ExtrusionVector once reading is done.
                            normVector.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 220:
                            normVector.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 230:
                            normVector.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 330:
                            layName = rec.ValueStr;
                            break;
                        case 1001:
                            do
                            {
                                HasXprops(trace, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        case 67:
                            if (rec.ValueStr.Trim() == "1" && layName == "")
                                layName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (rec.CodeStr != 0);

            // The ECS-to-WCS matrix is built only after the loop, when all three normal components
            // are known.
            Matrix ARBMatrix = new Matrix();
            ARBMatrix.ApplyECS2WCS(normVector);
            // The first corner is always added, and each later corner is added only if
            // FindVertexPoint does not find it already (-1). For corners (0,0), (1,0), (0,1) with
            // the fourth equal to the third, the list ends with three vertices and the outline is
            // a triangle.
            points.Add(startP);
            if (points.FindVertexPoint(insP) == -1)
                points.Add(insP);
            if (points.FindVertexPoint(endP) == -1)
                points.Add(endP);
            if (points.FindVertexPoint(endP2) == -1)
                points.Add(endP2);
            // The whole vertex list is transformed in one call after deduplication, so the points
            // are compared in their ECS form.
            ARBMatrix.Transform(points);
            trace.HatchProperties = new vdHatchProperties();
            trace.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
            // The fill colour is copied from PenColor after the loop, so it follows any colour
            // that IsCommonProperty set from the records.
            trace.HatchProperties.FillColor = trace.PenColor;
            // The closed flag makes the last vertex join the first, which the solid fill needs.
            trace.Flag = VdConstPlineFlag.PlFlagCLOSE;
            trace.ExtrusionVector = normVector;
            trace.VertexList = points;
            vdLayout lay = MainDoc.LayOuts.FindName(layName);
            if (lay != null)
                lay.Entities.AddItem(trace);
            else 
                addto.AddItem(trace);
        }

        /// <summary>
        /// Reads an ARCALIGNEDTEXT entity into a vdArcAlignedText and links it to its arc when the
        /// referenced handle resolves to a vdArc.
        /// </summary>
        private void AddArcText(vdEntities addto)
        {
            // The constructor receives MainDoc, so this method makes no SetUnRegisterDocument or
            // setDocumentDefaults calls before InitFigureValues.
            vdArcAlignedText arcTxt = new vdArcAlignedText(MainDoc);
            //create the instance of the TEXT figures

            InitFigureValues(arcTxt, addto);

            // For this entity, code 330 holds the handle of the arc the text follows rather than a
            // layout name, so layName can only come from code 67.
            string arcHandle = "";
            string layName = "";
            // The centre is gathered in a local point and assigned to the figure once all three
            // coordinates have been read.
            gPoint arcCenter = new gPoint();
            DxfRecord rec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(arcTxt,rec))
                {
                    switch (rec.CodeStr)
                    {
                        case 10:
                            arcCenter.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 20:
                            arcCenter.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 30:
                            arcCenter.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1:
                            arcTxt.TextString = ConvertString(rec.ValueStr);
                            break;
                        case 7:
                            arcTxt.Style = MainDoc.TextStyles.FindName(ConvertString(rec.ValueStr));
                            break;
                        case 40:
                            arcTxt.Radius = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 41:
                            arcTxt.WidthFactor = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 42:
                            arcTxt.Height = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 43:
                            // Code 43 is parsed and its value discarded; a malformed value is
                            // still read through ReadDouble.
                            ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 44:
                            arcTxt.ArcOffset = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 45:
                            arcTxt.RightOffset = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 46:
                            arcTxt.LeftOffset = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 50:
                            // The angle is read in degrees and multiplied by pi/180 before
                            // Globals.FixAngle; for example, 90 becomes about 1.5708 radians.
                            arcTxt.StartAngle = Globals.FixAngle(ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) * 0.017453292519943334);
                            break;
                        case 51:
                            arcTxt.EndAngle = Globals.FixAngle(ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) * 0.017453292519943334);
                            break;
                        case 70:
                            // Only the value 1 sets clockwise; any other integer clears it.
                            arcTxt.IsClockWise = int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any) == 1;
                            break;
                        case 72:
                            // 3 maps to Right, 1 to Fit and 2 to Left, and every other value, 0
                            // included, falls back to Center.
                            int orient = int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any);
                            if (orient == 3)
                                arcTxt.Orientation = vdArcAlignedText.OrientationEnum.Right;
                            else if (orient == 1)
                                arcTxt.Orientation = vdArcAlignedText.OrientationEnum.Fit;
                            else if (orient == 2)
                                arcTxt.Orientation = vdArcAlignedText.OrientationEnum.Left;
                            else
                                arcTxt.Orientation = vdArcAlignedText.OrientationEnum.Center;
                            break;
                        case 73:
                            // 1 places the text outside the arc; any other value places it inside.
                            if (int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any) == 1)
                                arcTxt.Side = vdArcAlignedText.SideEnum.Outside;
                            else
                                arcTxt.Side = vdArcAlignedText.SideEnum.InSide;
                            break;
                        case 74:
                            arcTxt.Bold = int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any) == 1;
                            break;
                        case 75:
                            // A value of 1 applies the default obliquing angle; other values leave
                            // ObliqueAngle as it was.
                            if (int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any) == 1)
                                arcTxt.ObliqueAngle = grTextStyleExtra.DefaultObliquingAngle;
                            break;
                        case 76:
                            // The underline bit is ORed in, so any TextLine flags already set are
                            // kept.
                            if (int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any) == 1)
                                arcTxt.TextLine |= grTextStyleExtra.TextLineFlags.Underline;
                            break;
                        case 210:
                            // The extrusion components are written straight into the figure's own
                            // ExtrusionVector; no ECS transform is applied to the centre in this
                            // method.
                            arcTxt.ExtrusionVector.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 220:
                            arcTxt.ExtrusionVector.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 230:
                            arcTxt.ExtrusionVector.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 330:
                            arcHandle = rec.ValueStr;
                            break;
                        case 1001:
                            do
                            {
                                HasXprops(arcTxt, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        case 67:
                            // Unlike the other readers, this check ignores layName, because code
                            // 330 never fills it here.
                            if (rec.ValueStr.Trim() == "1")
                                layName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (rec.CodeStr != 0);
            // Assigned after the loop so that all three coordinates, in whatever order they came,
            // are set together.
            arcTxt.Center = arcCenter;
            if (arcHandle != "")
            {
                // The handle is looked up as a vdFigure and then cast to vdArc; a handle that is
                // missing or names a different figure type yields null, and the reference is left
                // unset.
                vdArc refObj = MainDoc.FindFromHandle(new vdHandle(arcHandle), typeof(vdFigure)) as vdFigure as vdArc;
                if (refObj != null)
                    arcTxt.ReferenceObj = refObj;
            }
            // Center orientation inverts the clockwise flag read from code 70. This runs once
            // after the loop, so it sees the final values of both codes whatever their order; for
            // example, 70=1 with 72 missing ends with IsClockWise false.
            if (arcTxt.Orientation == vdArcAlignedText.OrientationEnum.Center)
                arcTxt.IsClockWise = !arcTxt.IsClockWise ;
                
            // layName is empty unless code 67 was "1", in which case it names the first layout.
            vdLayout lay = MainDoc.LayOuts.FindName(layName);
            if (lay != null)
                lay.Entities.AddItem(arcTxt);
            else 
                addto.AddItem(arcTxt);
        }

        /// <summary>
        /// Reads a TEXT entity into a vdText, choosing the insertion and alignment points from the
        /// justification once all codes are read.
        /// </summary>
        private void AddText(vdEntities addto)
        {
            gPoint startP = new gPoint();
            gPoint insP = new gPoint();
            //create the instance of the TEXT figures
            vdText txtdxf = new vdText();
            txtdxf.SetUnRegisterDocument(MainDoc);
            txtdxf.setDocumentDefaults();
            InitFigureValues(txtdxf, addto);
            // Baseline-left justification, the Standard style and a width factor of 1 are the
            // values kept when the matching codes are absent.
            txtdxf.VerJustify = VdConstVerJust.VdTextVerBaseLine;
            txtdxf.HorJustify = VdConstHorJust.VdTextHorLeft;
            txtdxf.Style = MainDoc.TextStyles.Standard;
            txtdxf.WidthFactor = 1.0;
            // The style flags are held locally and written to Flag only after the loop.
            VdConstTextstyleFlag styleFlags = 0;
            // Kept outside the switch so that code 73 can see the horizontal justification that
            // code 72 set.
            int justify1 = 0;
            string layName = "";
            DxfRecord rec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(txtdxf,rec))
                {
                    switch (rec.CodeStr)
                    {
                        case 39:
                            txtdxf.Thickness = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 10:
                            startP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 20:
                            startP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 30:
                            startP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 40:
                            txtdxf.Height = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1:
                            txtdxf.TextString = ConvertString(rec.ValueStr);
                            break;
                        case 50:
                            // The rotation is converted from degrees to radians, with no FixAngle
                            // applied, unlike the arc text angles.
                            txtdxf.Rotation = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) * 0.017453292519943334;
                            break;
                        case 51:
                            // The oblique angle stays in degrees. Values above 90 are mapped to
                            // their negative equivalent: 350 becomes -(360 - 350) = -10, while 80
                            // stays 80.
                            double obliqueAngle = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            if (obliqueAngle > 90)
                                obliqueAngle = -1 * (360 - Math.Abs(obliqueAngle));
                            txtdxf.ObliqueAngle = obliqueAngle;
                            break;
                        case 41:
                            txtdxf.WidthFactor = ReadDouble(rec.ValueStr,MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 71:
                            // The integer is cast directly to VdConstTextstyleFlag with no check
                            // against the defined values.
                            styleFlags = (VdConstTextstyleFlag)(int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any));
                            break;
                        case 72:
                            justify1 = int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any);
                            // Values not listed here (for example 6) leave HorJustify as it was.
                            // Value 4 sets both axes to centre.
                            switch (justify1)
                            {
                                case 1:
                                    txtdxf.HorJustify = VdConstHorJust.VdTextHorCenter;
                                    break;
                                case 0:
                                    txtdxf.HorJustify = VdConstHorJust.VdTextHorLeft;
                                    break;
                                case 2:
                                    txtdxf.HorJustify = VdConstHorJust.VdTextHorRight;
                                    break;
                                case 5:
                                    txtdxf.HorJustify = VdConstHorJust.VdTextHorFit;
                                    break;
                                case 4:
                                    txtdxf.HorJustify = VdConstHorJust.VdTextHorCenter;
                                    txtdxf.VerJustify = VdConstVerJust.VdTextVerCen;
                                    break;
                                case 3:
                                    txtdxf.HorJustify = VdConstHorJust.VdTextHorAligned;
                                    break;
                            }
                            break;
                        case 73:
                            switch (int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any))
                            {
                                case 0:
                                    txtdxf.VerJustify = VdConstVerJust.VdTextVerBaseLine;
                                    // When code 72 was 4, a following 73 of 0 keeps the vertical
                                    // centre instead of resetting it to baseline.
                                    if (justify1 == 4)
                                        txtdxf.VerJustify = VdConstVerJust.VdTextVerCen;
                                    break;
                                case 1:
                                    txtdxf.VerJustify = VdConstVerJust.VdTextVerBottom;
                                    break;
                                case 2:
                                    txtdxf.VerJustify = VdConstVerJust.VdTextVerCen;
                                    break;
                                case 3:
                                    txtdxf.VerJustify = VdConstVerJust.VdTextVerTop;
                                    break;
                            }
                            break;
                        case 11:
                            insP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 21:
                            insP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 31:
                            insP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 210:
                            txtdxf.ExtrusionVector.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 220:
                            txtdxf.ExtrusionVector.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 230:
                            txtdxf.ExtrusionVector.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 7:
                            // FindName can return null for an unknown style name; the check after
                            // the loop replaces null with Standard.
                            txtdxf.Style = MainDoc.TextStyles.FindName(ConvertString(rec.ValueStr));
                            break;
                        case 330:
                            layName = rec.ValueStr;
                            break;
                        case 1001:
                            do
                            {
                                HasXprops(txtdxf, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        case 67:
                            if (rec.ValueStr.Trim() == "1" && layName == "")
                                layName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (rec.CodeStr != 0);
            // Covers both an unknown style name from code 7 and a null left by any other path.
            if (txtdxf.Style == null)
            {
                txtdxf.Style = MainDoc.TextStyles.Standard;
            }
            txtdxf.Flag = styleFlags;
            // The matrix is built from the extrusion vector after reading, so codes 210/220/230
            // may come in any order.
            Matrix ARBMatrix = new Matrix();
            ARBMatrix.ApplyECS2WCS(txtdxf.ExtrusionVector);

            // Both points are read in the entity's ECS and mapped to world coordinates before
            // either is assigned.
            startP = ARBMatrix.Transform(startP);
            insP = ARBMatrix.Transform(insP);
            // For baseline-left, aligned and fit text, the code 10 point is the insertion point
            // and the code 11 point the alignment point; for every other justification the two are
            // swapped.
            if ((txtdxf.VerJustify == VdConstVerJust.VdTextVerBaseLine && txtdxf.HorJustify == VdConstHorJust.VdTextHorLeft)
                || txtdxf.HorJustify == VdConstHorJust.VdTextHorAligned || txtdxf.HorJustify == VdConstHorJust.VdTextHorFit)
            {
                txtdxf.InsertionPoint = startP;
                txtdxf.AlignmentPoint = insP;
            }
            else
            {
                txtdxf.InsertionPoint = insP;
                txtdxf.AlignmentPoint = startP;
            }
            // A second pass sets InsertionPoint to insP whenever the justification is not plain
            // left/aligned/fit or the vertical is not baseline. For example, Aligned with Bottom
            // takes the first branch above, but this pass then sets InsertionPoint to insP, so
            // both points equal insP.
            if ((txtdxf.HorJustify != VdConstHorJust.VdTextHorFit &&
                txtdxf.HorJustify != VdConstHorJust.VdTextHorAligned &&
                txtdxf.HorJustify != VdConstHorJust.VdTextHorLeft)
                || txtdxf.VerJustify != VdConstVerJust.VdTextVerBaseLine)
                txtdxf.InsertionPoint = insP;

            // An empty or unmatched name leaves the text in the caller's collection.
            vdLayout lay = MainDoc.LayOuts.FindName(layName);
            if (lay != null)
                lay.Entities.AddItem(txtdxf);
            else 
                addto.AddItem(txtdxf);
        }

        /// <summary>
        /// Reads a TRACE entity into a closed, solid-filled vdPolyline in world coordinates.
        /// </summary>
        private void AddTrace(vdEntities addto)
        {
            //create the instance of the TRACE figures
            vdPolyline trace = new vdPolyline();
            trace.SetUnRegisterDocument(MainDoc);
            trace.setDocumentDefaults();
            InitFigureValues(trace, addto);
            // Corners without records keep the value new gPoint gave them, and they still pass
            // through the transform and into the outline.
            gPoint startP = new gPoint();
            gPoint insP = new gPoint();
            gPoint endP = new gPoint();
            gPoint endP2 = new gPoint();
            string layName = "";
            DxfRecord rec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(trace,rec))
                {
                    switch (rec.CodeStr)
                    {
                        case 10:
                            startP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 20:
                            startP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 30:
                            startP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 11:
                            insP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 21:
                            insP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 31:
                            insP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        // As in AddSolid, code 12 fills endP2 and code 13 fills endP, so the
                        // outline runs corners 10, 11, 13, 12.
                        case 12:
                            endP2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 22:
                            endP2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 32:
                            endP2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 13:
                            endP.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 23:
                            endP.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 33:
                            endP.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 39:
                            trace.Thickness = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 210:
                            // The normal is written straight into the figure's ExtrusionVector,
                            // which then serves as the source for the ECS matrix below.
                            trace.ExtrusionVector.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 220:
                            trace.ExtrusionVector.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 230:
                            trace.ExtrusionVector.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 330:
                            layName = rec.ValueStr;
                            break;
                        case 1001:
                            do
                            {
                                HasXprops(trace, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        case 67:
                            if (rec.ValueStr.Trim() == "1" && layName == "")
                                layName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (rec.CodeStr != 0);
            // Each corner is transformed on its own, before any is added to the vertex list.
            Matrix ARBMatrix = new Matrix();
            ARBMatrix.ApplyECS2WCS(trace.ExtrusionVector);
            startP = ARBMatrix.Transform(startP);
            insP = ARBMatrix.Transform(insP);
            endP2 = ARBMatrix.Transform(endP2);
            endP = ARBMatrix.Transform(endP);

            // All four corners are added with no duplicate check, so the outline always has four
            // vertices, even when two of them coincide.
            trace.VertexList.Add(startP);
            trace.VertexList.Add(insP);
            trace.VertexList.Add(endP);
            trace.VertexList.Add(endP2);
            // The fill mode is set through the vdHatchProperties constructor; no fill colour is
            // assigned here.
            trace.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            // The closed flag joins the last vertex back to the first so the fill covers the whole
            // quadrilateral.
            trace.Flag = VdConstPlineFlag.PlFlagCLOSE;
            // When FindName finds no layout, the trace goes into the caller's collection.
            vdLayout lay = MainDoc.LayOuts.FindName(layName);
            if (lay != null)
                lay.Entities.AddItem(trace);
            else 
                addto.AddItem(trace);
        }
        #endregion
        #endregion
    }
}
