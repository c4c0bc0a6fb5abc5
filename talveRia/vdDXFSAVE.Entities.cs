/*
 * Writes block references and hatches as DXF group-code records through AddRecord. AddInsert emits
 * an INSERT with its optional groups, followed by any attributes closed by a SEQEND.
 * addVDEXTRAhatch turns one closed figure (circle, arc, ellipse, rect or polyline) that has hatch
 * properties into a single-loop HATCH, whose boundary comes from AddHatchCurves. AddPolyhatch
 * writes a vdPolyhatch as a HATCH with one boundary path per curve set, using HasPolyline to
 * choose between polyline and edge paths and getPolyHatchElevation for its elevation. Records are
 * appended strictly in sequence, so each group must be written at the point where the DXF entity
 * layout expects it; new handles come from MainDoc.CreateNewHandle.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro;
using MiviTro.Generics;
using MiviTro.Professional;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;  
using MiviTro.Actions;
namespace talveRia
{
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Writes one vdInsert as an INSERT entity. Optional groups are written only when they
        /// differ from their DXF defaults, so a plain insert with unit scale, no rotation and a
        /// (0,0,1) normal gets only the header, block name and point. When the insert has
        /// attributes, they follow the INSERT and are closed by a SEQEND record.
        /// </summary>
        private void AddInsert(vdFigure entity, string owner, bool add67)
        {
            vdInsert mInsert = entity as vdInsert;
            // An insert with no block has nothing to reference, so nothing is written for it, not
            // even the entity header.
            if (mInsert.Block == null)
                return;

            // The insertion point is written in the entity coordinate system of the extrusion
            // vector, so the point is taken through a WCS-to-ECS matrix built from that normal.
            Vector normal = mInsert.ExtrusionVector;
            Matrix trc = new Matrix();
            trc.ApplyWCS2ECS(normal);

            AddRecord(0, "INSERT");
            addcommonproperties(mInsert, owner, "AcDbBlockReference", add67,"");
            // Only attributes not marked deleted are counted. The same count decides both the 66
            // flag and whether the attribute loop and SEQEND are written further down.
            int count = mInsert.Attributes.GetNotDeletedItems().Length;

            if (count != 0)
            {
                // Group 66 tells readers that attribute entities follow. It appears only in the
                // same case that later writes the SEQEND.
                AddRecord(66, "1");
            }

            // The block name is passed through ValidateTableName and then StringToDXF before it is
            // written.
            AddRecord(2, StringToDXF(ValidateTableName(mInsert.Block.Name)));
            gPoint pt = trc.Transform(mInsert.InsertionPoint);
            
            AddRecord(10, pt.x);
            AddRecord(20, pt.y);
            AddRecord(30, pt.z);

            // Column and row counts (70, 71) and their spacings (44, 45) describe an array insert.
            // A zero means not set, and the group is left out.
            if (mInsert.Columns != 0)
            {
                AddRecord(70, mInsert.Columns.ToString());
            }
            if (mInsert.Rows != 0)
            {
                AddRecord(71, mInsert.Rows.ToString());
            }
            
            if (!mInsert.ColumnDist.Equals(0))
            {
                AddRecord(44, mInsert.ColumnDist);
            }
            if (!mInsert.RowDist.Equals(0))
            {
                AddRecord(45, mInsert.RowDist);
            }
            
            // Scales default to 1 in DXF, so only non-unit factors are written. A mirrored insert
            // with Xscale -1 writes 41 = -1.
            if (mInsert.Xscale != 1)
            {
                AddRecord(41, mInsert.Xscale);
            }
            if (mInsert.Yscale != 1)
            {
                AddRecord(42, mInsert.Yscale);
            }
            if (mInsert.Zscale != 1)
            {
                AddRecord(43, mInsert.Zscale);
            }
            // Rotation is kept in radians, but DXF group 50 takes degrees: a Rotation of π/2 gives
            // 90. The value is written only when the rotation is non-zero.
            double angle = (mInsert.Rotation * 180) / Math.PI;
            if (!mInsert.Rotation.Equals(0))
            {
                AddRecord(50, angle);
            }
            // The normal is written only when it is not the default (0,0,1). For example, a normal
            // of (0,0,-1) fails the z test and writes all three groups.
            if (!normal.x.Equals(0) || !normal.y.Equals(0) || !normal.z.Equals(1))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            // Extended data, the URL and the VD extra parameters belong to the INSERT itself, so
            // they are written before any attribute entity starts.
            Addxproperties(entity);
            AddURLTool(entity);

            // The extra parameter record is added only when there is something non-default to
            // carry: a non-empty label or a non-zero pen width.
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
                AddVDEXTRAPARAM(entity, owner, add67);
            if (count != 0)
            {
                // Each attribute is written with the insert's handle as its owner. Deleted
                // attributes are skipped here, just as they were skipped in the count.
                foreach (vdAttrib item in mInsert.Attributes)
                {
                    if (!item.Deleted)
                        AddAtribute(item, mInsert.Handle.ToStringValue(), add67);
                }
                // SEQEND ends the attribute sequence. It gets a fresh handle, names the insert as
                // its owner (330) and repeats the insert's layer.
                AddRecord(0, "SEQEND");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, mInsert.Handle.ToStringValue());
                AddRecord(100, "AcDbEntity");
                AddRecord(8, StringToDXF(ValidateTableName(mInsert.Layer.Name)));
            }
        }
        /// <summary>
        /// Writes the boundary path of one closed figure for the HATCH opened by addVDEXTRAhatch,
        /// with points projected into the ECS of the normal ev. A circle becomes one full arc edge,
        /// and a closed ellipse a single elliptic edge. An arc or a partial ellipse becomes a
        /// three-edge sector: a line from the center, the curved edge, and a line back. A rect or
        /// polyline becomes a polyline path. Other figure types write no path records but still get
        /// the source-object groups at the end.
        /// </summary>
        private void AddHatchCurves(vdFigure entity, Vector ev)
        {
            figuretype ft = GetFigureType(entity);
            gPoint pt = new gPoint();
            Matrix trc = new Matrix();
            trc.ApplyWCS2ECS(ev);
            Vertexes pts;

            switch (ft)//type of shape forming the hatch
            {
                case figuretype.circle://if circle
                    vdCircle cir = entity as vdCircle;
                    
                    // Group 92 = 1 marks an external path, and 93 = 1 says it holds one edge.
                    AddRecord(92, "1");
                    AddRecord(93, "1");
                   
                    // Edge type 2 is a circular arc. A full circle is written as an arc from 0 to
                    // 360 degrees, with 73 = 1 for counter-clockwise.
                    AddRecord(72, "2");
                    pt = trc.Transform(cir.Center);
                  
                    AddRecord(10, pt.x);
                    AddRecord(20, pt.y);
                    AddRecord(40, cir.Radius);
                    AddRecord(50, 0);
                    AddRecord(51, 360);
                    
                    AddRecord(73, "1");
                    break;
                case figuretype.arc://if arc
                    vdArc mArc = entity as vdArc;
                    // An arc on its own is not closed, so the loop is closed as a sector of three
                    // edges: center to start point, the arc, and end point back to center.
                    AddRecord(92, "0");
                    AddRecord(93, "3");
                    pt = trc.Transform(mArc.Center);

                    AddRecord(72, "1");//line of arc
                    // p2 is the arc's start point, reached by going Radius from the ECS center in
                    // the StartAngle direction.
                    gPoint p2 = pt.Polar(mArc.StartAngle, mArc.Radius);
                    
                    AddRecord(10, pt.x);
                    AddRecord(20, pt.y);
                    AddRecord(11, p2.x);
                    AddRecord(21, p2.y);

                    AddRecord(72, "2");
                    AddRecord(10, pt.x);
                    AddRecord(20, pt.y);
                    AddRecord(40, mArc.Radius);
                    // Angles are stored in radians and written in degrees: a StartAngle of π/2 and
                    // an EndAngle of π give 50 = 90 and 51 = 180.
                    double angle = (mArc.StartAngle * 180) / Math.PI;
                    AddRecord(50, angle);
                    angle = (mArc.EndAngle * 180) / Math.PI;
                    AddRecord(51, angle);
                    AddRecord(73, "1");
                    AddRecord(72, "1");//line of arc
                    p2 = pt.Polar(mArc.EndAngle, mArc.Radius);
                    AddRecord(10, p2.x);
                    AddRecord(20, p2.y);
                    AddRecord(11, pt.x);
                    AddRecord(21, pt.y);
                    break;

                case figuretype.ellipse://if Ellipse
                    vdEllipse mEllipse = entity as vdEllipse;
                    // fixMajorMinorLength is called before the lengths are read, so the ratio
                    // written below uses the lengths as they stand after that call.
                    mEllipse.fixMajorMinorLength();
                    // Group 73 for this elliptic edge is written as 1 in every case.
                    int isellipseclosed = 1;
                    pt = mEllipse.Center;

                    gPoint spnt = new gPoint();
                    gPoint epnt = new gPoint();
                    // spnt and epnt receive the start and end points of the elliptical arc. They
                    // are the far ends of the two straight edges of the sector.
                    getEllipseStarts(mEllipse.Center, mEllipse.MajorAngle, mEllipse.MajorLength, mEllipse.MinorLength, mEllipse.StartAngle, mEllipse.EndAngle, ref spnt, ref epnt);

                    AddRecord(92, "0");
                    // Equal start and end angles mean a full ellipse, which is closed on its own
                    // and needs one edge. Otherwise the path is a three-edge sector, as in the arc
                    // case.
                    if (!mEllipse.StartAngle.Equals(mEllipse.EndAngle))
                        AddRecord(93, "3");
                    else
                        AddRecord(93, "1");
                    if (!mEllipse.StartAngle.Equals(mEllipse.EndAngle))
                    {
                        AddRecord(72, "1");
                        AddRecord(10, pt.x);
                        AddRecord(20, pt.y);
                        AddRecord(11, spnt.x);
                        AddRecord(21, spnt.y);

                    }
                    AddRecord(72, "3");
                    pt = trc.Transform(mEllipse.Center);//major axis first point coordinates
                    AddRecord(10, pt.x);
                    AddRecord(20, pt.y);
                    // The major axis endpoint is written relative to the center, so it is built
                    // from the origin: a MajorAngle of 0 and a MajorLength of 10 give (10, 0).
                    gPoint f = new gPoint(0, 0, 0).Polar(mEllipse.MajorAngle, mEllipse.MajorLength);//create 0,0 point
                    AddRecord(11, f.x);//major axis second point coordinates
                    AddRecord(21, f.y);
                    // Group 40 for an elliptic edge is the minor-to-major ratio, not an angle:
                    // lengths 5 and 10 give 0.5.
                    double angleF = mEllipse.MinorLength / mEllipse.MajorLength;//minor axis calculation
                    AddRecord(40, angleF);
                    angle = Globals.RadiansToDegrees(mEllipse.StartAngle);
                    AddRecord(50, angle);
                    double endAngle = Globals.RadiansToDegrees(mEllipse.EndAngle);

                    // For a full ellipse the end is pushed one turn past the start (a start of 30
                    // gives an end of 390), so the edge covers the whole curve.
                    if (mEllipse.StartAngle.Equals(mEllipse.EndAngle))
                    {
                        endAngle = angle + 360;
                    }

                    AddRecord(51, endAngle);
                    AddRecord(73, isellipseclosed.ToString());
                    if (!mEllipse.StartAngle.Equals(mEllipse.EndAngle))
                    {

                        // The closing line runs from the arc end epnt back to pt, which by now
                        // holds the ECS center.
                        AddRecord(72, "1");
                        AddRecord(10, epnt.x);
                        AddRecord(20, epnt.y);
                        AddRecord(11, pt.x);
                        AddRecord(21, pt.y);
                    }
                    break;
                case figuretype.rect://if rect
                    // A rect becomes a closed polyline path (92 = 2) with 72 = 0 for no bulges and
                    // 73 = 1 for closed. Group 93 then gives the number of points from
                    // GetSamplePoints(4, 0).
                    vdRect rect = entity as vdRect;
                    Vertexes vs1;
                    gPoints pts1 = rect.GetSamplePoints(4, 0);

                    Vertexes vs = new Vertexes();
                    vs.AddRange(pts1);
                    rect.ECSMatrix.Transform(vs);

                    AddRecord(92, "2");//2 outer loop
                    AddRecord(72, "0");
                    AddRecord(73, "1");

                    // The sample points are moved by the rect's ECSMatrix and then passed through
                    // fixpoints with the hatch normal before they are written.
                    vs1 = new Vertexes(pts1);
                    rect.ECSMatrix.Transform(vs1);
                    vs1 = fixpoints(vs1, ev);

                    AddRecord(93, vs1.Count.ToString());
                    foreach (Vertex vertex in vs1)
                    {
                        AddRecord(10, vertex.x);
                        AddRecord(20, vertex.y);
                    }

                    break;
                case figuretype.polyline://if polyline
                    // Polyline paths write their groups in the order DXF expects: the has-bulge
                    // flag 72, the closed flag 73, then the vertex count 93 before the vertices.
                    vdPolyline mPolyline = entity as vdPolyline;
                    pts=mPolyline.VertexList;

                    AddRecord(92, "2");
                    
                    // Bulge values (42) are written for each vertex only when this flag is true,
                    // so the 72 flag and the per-vertex groups always agree.
                    bool isPoly = mPolyline.HasBulges();

                    if(isPoly)
                    {
                        AddRecord(72, "1");
                    }
                    else
                    {
                        AddRecord(72, "0");
                    }
                    AddRecord(73, "1");//is polyline closed???

                    // A spline-fitted polyline is replaced by 64 sample points taken through
                    // ECSMatrix. Bulges are turned off because the samples already follow the
                    // curve.
                    if(mPolyline.SPlineFlag != VdConstSplineFlag.SFlagSTANDARD)
                    {
                        pts = new Vertexes();
                        pts.AddRange(mPolyline.GetSamplePoints(64, 0));
                        mPolyline.ECSMatrix.Transform(pts);
                        isPoly = false;
                    }

                    Vertexes vs2 = new Vertexes(pts);
                    // The vertices are taken through the inverse of ECSMatrix and then through
                    // fixpoints. The written coordinates come from that result.
                    mPolyline.ECSMatrix.GetInvertion().Transform(vs2);
                    vs2 = fixpoints(vs2, ev);


                    AddRecord(93, vs2.Count.ToString());
                    foreach (Vertex vertex in vs2)
                    {
                        AddRecord(10, vertex.x);
                        AddRecord(20, vertex.y);

                        if (isPoly)
                        {
                            AddRecord(42, vertex.Bulge);//if needed bulge values
                        }
                    }
                    break;
                default:
                    break;
            }
            // Group 97 ends the path with its source-object count. A vdPolyhatch writes 0 here.
            // Any other figure names itself as its one source object through 330, using a new
            // handle when its own handle string is empty.
            if (entity is vdPolyhatch)
            {
                AddRecord(97, "0");
            }
            else
            {
                string nm="";
                if (entity.Handle.ToStringValue() == "")
                    nm = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                else
                    nm = entity.Handle.ToStringValue();

                AddRecord(97, "1");
                AddRecord(330, nm);
            }
        }
        /// <summary>
        /// Writes a closed figure that carries hatch properties as a standalone HATCH entity. The
        /// switch finds the normal and the elevation: the ECS z of the center, or of the first
        /// point for a rect or polyline. A figure of any other type, or a polyline without
        /// vertices, returns before any record is written. The HATCH gets a new handle and one
        /// associative outer loop built by AddHatchCurves. It is followed by the pattern, an
        /// optional gradient, xdata and a closing VD_TEMPHATCH marker.
        /// </summary>
        private void addVDEXTRAhatch(vdFigure entity, string owner, bool add67) 
        {
            IvdHatchFigure mHatch = entity as IvdHatchFigure;
            // Figures that do not implement IvdHatchFigure have no hatch properties and write
            // nothing.
            if (mHatch == null) return;

            Vector normal = new Vector();
            double elev=0;
            gPoint startpoint;
            Matrix trc = new Matrix();

            
            
            figuretype ft = GetFigureType(entity);
            switch (ft) {
                case figuretype.circle:
                    vdCircle cir = entity as vdCircle;
                    normal = cir.ExtrusionVector;
                    Matrix trc1=new Matrix();
                    trc1.ApplyWCS2ECS(normal);
                    // Elevation is the z of the center in the ECS of the extrusion vector. A DXF
                    // hatch keeps it in group 30, with 10 and 20 written as 0.
                    elev = trc1.Transform(cir.Center).z;
                    break;
                case figuretype.arc:                    
                    vdArc mArc = entity as vdArc;
                    normal = mArc.ExtrusionVector;
                    Matrix trc2 = new Matrix();
                    trc2.ApplyWCS2ECS(normal);
                    elev = trc2.Transform(mArc.Center).z;
                    break;
                case figuretype.ellipse:
                    vdEllipse mEllipse = entity as vdEllipse;
                    normal = mEllipse.ExtrusionVector;
                    Matrix trc3 = new Matrix();
                    trc3.ApplyWCS2ECS(normal);
                    elev = trc3.Transform(mEllipse.Center).z;
                    break;
                case figuretype.rect:
                    vdRect rect = entity as vdRect;
                    gPoints vs= rect.GetSamplePoints(4, 0);
                    // The rect's first sample point is taken through the inverse of its ECSMatrix,
                    // and its z is used as the elevation.
                    elev = rect.ECSMatrix.GetInvertion().Transform(vs[0]).z;
                    normal = rect.ExtrusionVector;
                    break;
                case figuretype.polyline:
                    vdPolyline mPolyline = entity as vdPolyline;
                    // With no vertices there is no first point to take the elevation from, so the
                    // method returns before opening a HATCH.
                    if (mPolyline.VertexList.Count == 0) return;

                    Vertexes vs1 = new Vertexes(mPolyline.VertexList);
                    elev = mPolyline.ECSMatrix.GetInvertion().Transform(vs1[0]).z;
                    normal = mPolyline.ExtrusionVector;
                    break;
                default:
                    return;
            }
            AddRecord(0, "HATCH");
            // A fresh handle is made on every call, so writing the same figure twice gives two
            // HATCH entities with different handles.
            addhatchcommonproperties(entity, owner, "AcDbHatch", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue(), add67);
                  

            AddRecord(10, 0);
            AddRecord(20, 0);
            AddRecord(30, elev);//elevation

            AddRecord(210, normal.x);
            AddRecord(220, normal.y);
            AddRecord(230, normal.z);

            string mPatternName="";
            // Solid, image and hatch-block fills are all written as SOLID. Any other non-pattern
            // mode becomes _USER. A pattern keeps its name unless that name reads SOLID in any
            // letter case.
            if (mHatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid || 
                    mHatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeImage ||
                    mHatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeHatchBlock)
            {
                mPatternName = "SOLID";
            }
            else if (mHatch.HatchProperties.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModePattern)
            {
                mPatternName = "_USER";
            }
            else
            {
                mPatternName = mHatch.HatchProperties.HatchPattern.Name;
                if (mPatternName.ToUpper(CultureInfo.InvariantCulture) == "SOLID")
                {
                    mPatternName = "SOLID";
                }
            }
            //Pattern Name

            AddRecord(2, mPatternName);
            // Group 70 is the solid-fill flag, so it follows the name: it is 1 only for SOLID.
            if (mPatternName == "SOLID")
            {
                AddRecord(70, "1");
            }
            else
            {
                AddRecord(70, "0");
            }

            // The loop is written as one outer path, and the hatch is marked associative.
            // AddHatchCurves then ends the path with 97 = 1 and the figure's own handle.
            AddRecord(71, "1");//1 a hatch is User Associative
            AddRecord(91, "1");//number of outer loops

            AddHatchCurves(entity, normal);
            addpattern(mPatternName, mHatch.HatchProperties);

            // Gradient data is written only for versions above 2000, and only when a gradient type
            // is set.
            if (mHatch.HatchProperties.gradientTypeProp != vdGdiPenStyle.GradientType.None && version > 2000)
            {
                addGradientData(mHatch.HatchProperties);
            }
            Addxproperties(entity);
            // The background fill color is written as HATCHBACKGROUNDCOLOR xdata only for version
            // 2013. It is also written only when the color is an explicit value, not ByBlock or
            // ByLayer.
            if (version == 2013&&!(mHatch.HatchProperties.FillBkColor.ByBlock || mHatch.HatchProperties.FillBkColor.ByLayer))
            {
                AddRecord(1001, "HATCHBACKGROUNDCOLOR");
                AddRecord(1071, mHatch.HatchProperties.FillBkColor.ToInt32().ToString());
            }
            // The VD_TEMPHATCH xdata is the last record of every hatch this method writes.
            AddRecord(1001, "VD_TEMPHATCH");
            AddRecord(1000, "VD_TEMPHATCH");
        }
        /// <summary>
        /// Tells whether a boundary loop can be written as one polyline path. That is true only
        /// when the loop holds exactly one curve and that curve is a polyline or a rect. Any other
        /// curve type returns false at once. A loop of two polylines runs out of items and returns
        /// false, as does an empty loop.
        /// </summary>
        bool HasPolyline(vdCurves curve) {
            
            int count = curve.Count;
            foreach (vdCurve curv in curve) {
                figuretype ft = GetFigureType(curv);
                switch (ft) {
                    case figuretype.polyline:
                        {                            
                            if (count == 1)
                                return true;
                            break;
                        }
                    case figuretype.rect:
                        {
                            if (count == 1)
                                return true;
                            break;
                        }
                    default:
                        return false;

                }
            }
            return false;
                
        }
        /// <summary>
        /// Gives the elevation of a polyhatch as the z of the start point of the first curve in its
        /// first loop. An empty hatch, an empty first loop or a null start point gives 0.
        /// </summary>
        double getPolyHatchElevation(vdPolyhatch myhatch) { 
            if(myhatch.PolyCurves.Count==0)
                return 0;
            if(myhatch.PolyCurves[0].Count==0)
                return 0;
            if (myhatch.PolyCurves[0][0].getStartPoint() == null)
                return 0;

            return myhatch.PolyCurves[0][0].getStartPoint().z;

        }
        /// <summary>
        /// Writes a vdPolyhatch as a HATCH entity with one boundary path per curve set. Without
        /// hatch properties, it is written as its exploded entities instead. Complex hatches with
        /// several loops or a non-linear mode are first replaced by their filled regions. Each path
        /// is either a single polyline path, chosen by HasPolyline, or an edge path. In an edge
        /// path, arcs and ellipses are oriented against the point where the previous edge ended.
        /// </summary>
        private void AddPolyhatch(vdFigure entity, string owner, bool add67)
        {
            vdPolyhatch myhatch = entity as vdPolyhatch;
            // A polyhatch with no loops produces no output.
            if (myhatch.PolyCurves.Count == 0) return;

            if (myhatch.HatchProperties == null)
            {
                // Without hatch properties there is nothing to fill, so the entities from Explode
                // are written in its place through addentities.
                vdEntities ents = myhatch.Explode();
                addentities (ents, owner, add67, false);
            }
            else
            {
                double elevation = getPolyHatchElevation(myhatch);
                vdPolyCurves curves = myhatch.PolyCurves;

                // For complex operations with more than one loop or a non-linear hatch mode, the
                // curves from GetFilledRegions replace the loops. Each region curve becomes its
                // own one-curve loop. If no region comes back, nothing is written.
                if (myhatch.PolyCurves.IsComplexOperation())
                {
                    if (myhatch.PolyCurves.Count > 1 || myhatch.HatchProperties.HatchMode!= vdRender.HatchingMethod.Linear)
                    {
                        vdCurves myregion = myhatch.HatchProperties.GetFilledRegions(0, 0);
                        if (myregion != null && myregion.Count > 0) {
                            curves = new vdPolyCurves();
                            foreach (vdCurve curv in myregion) {
                                vdCurves curvs = new vdCurves();
                                curvs.AddItem(curv);
                                curves.AddItem(curvs);
                            }
                        }
                        else {
                            return;
                        }
                    }
                }

                AddRecord(0, "HATCH");



                // The polyhatch keeps its own handle when it has one. An empty handle string gets
                // a new one from the document.
                string hndl = "";
                if (myhatch.Handle.ToStringValue() == "")
                    hndl = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                else
                    hndl = myhatch.Handle.ToStringValue();

                addhatchcommonproperties(myhatch, owner, "AcDbHatch", hndl, add67);

                AddRecord(10, 0);
                AddRecord(20, 0);
                // The elevation from getPolyHatchElevation goes in group 30, while 10 and 20 are
                // written as 0.
                AddRecord(30, elevation);//elevation

                Vector normal = myhatch.ExtrusionVector;
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);

                string mPatternName = "";
                if (myhatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid || 
                    myhatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeImage ||
                    myhatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeHatchBlock)
                {
                    mPatternName = "SOLID";
                }
                else if (myhatch.HatchProperties.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModePattern)
                {
                    mPatternName = "_USER";
                }
                else
                {
                    mPatternName = myhatch.HatchProperties.HatchPattern.Name;
                    // Here the SOLID test uses the pattern's IsSolid, not a comparison of its
                    // name.
                    if (myhatch.HatchProperties.HatchPattern.IsSolid())
                    {
                        mPatternName = "SOLID";
                    }
                }
                //Pattern Name

                AddRecord(2, mPatternName);
                if (mPatternName == "SOLID")
                {
                    AddRecord(70, "1");
                }
                else
                {
                    AddRecord(70, "0");
                }

                // Handles of associated boundary objects are gathered from XProperties named
                // VDASSOCIATIVEHATCH, compared ignoring case. Whether any were found decides the
                // associativity flag 71.
                vdArray<string> asocids = new vdArray<string>();
                if (myhatch.XPropertiesRef != null) {
                    foreach (vdXProperty item in myhatch.XProperties) {
                        if (String.Compare(item.Name, "VDASSOCIATIVEHATCH", true) == 0) 
                        {
                            asocids.AddItem(item.PropValue.ToString());
                        }
                    }
                }

                if (asocids.Count > 0)
                {
                    AddRecord(71, "1");//1 a hatch is User Associative
                }
                else
                {
                    AddRecord(71, "0");
                }

                Matrix trc = new Matrix();
                // Group 91 is the number of boundary paths: one per vdCurves set in curves. After
                // the region replacement above, that can differ from the hatch's own loop count.
                AddRecord(91, curves.Count.ToString());//loops number

                foreach (vdCurves curve in curves) {

                    // A loop that is a single polyline or rect is written as a polyline path (92 =
                    // 2), and the curve writes its own vertex count. Every other loop is an edge
                    // path (92 = 1), which needs its edge count written first.
                    bool isPolyline=HasPolyline(curve);
                    if (isPolyline)
                    {
                        AddRecord(92, "2");
                    }
                    else
                    {
                        AddRecord(92, "1");//loop type
                        // A rect counts as one edge per side.
                        int edges = curve.Count;
                        foreach (vdCurve curv in curve)
                            if (GetFigureType(curv) == figuretype.rect) edges += 3;
                        AddRecord(93, edges.ToString());
                    }
                    // lstpnt holds where the previous edge ended. While it is null, there is
                    // nothing to compare, and an arc or ellipse keeps its own direction.
                    gPoint lstpnt = null;

                    foreach (vdCurve curv in curve)
                    {
                        figuretype ft = GetFigureType(curv);
                        switch (ft)
                        {
                            case figuretype.line:
                                vdLine mline = curv as vdLine;
                                AddRecord(72, "1");

                                gPoint p = trc.Transform(mline.StartPoint);
                                AddRecord(10, p.x);
                                AddRecord(20, p.y);
                                p = trc.Transform(mline.EndPoint);
                                AddRecord(11, p.x);
                                AddRecord(21, p.y);
                                // The line's end becomes the point the next arc or ellipse is
                                // checked against.
                                lstpnt = mline.EndPoint;
                                break;

                            case figuretype.circle://if circle
                                vdCircle cir = curv as vdCircle;
                                AddRecord(72, "2");
                                gPoint pt = trc.Transform(cir.Center);
                                AddRecord(10, pt.x);
                                AddRecord(20, pt.y);
                                AddRecord(40, cir.Radius);
                                AddRecord(50, 0);
                                AddRecord(51, 360);//end of circle type
                                AddRecord(73, "1");
                                // A circle is a closed edge on its own, so no end point is carried
                                // to the next edge.
                                lstpnt = null;
                                break;
                            case figuretype.arc://if arc
                                vdArc mArc = curv as vdArc;
                                AddRecord(72, "2");
                                pt = trc.Transform(mArc.Center);
                                AddRecord(10, pt.x);
                                AddRecord(20, pt.y);
                                AddRecord(40, mArc.Radius);
                                double startang = mArc.StartAngle;
                                double endang = mArc.EndAngle;
                                gPoint pnt = gPoint.Polar(mArc.Center, mArc.StartAngle, mArc.Radius);
                                gPoint pnt1 = gPoint.Polar(mArc.Center, mArc.EndAngle, mArc.Radius);

                                // If the arc's start point does not meet the previous edge's end
                                // within equality, the arc is treated as clockwise: its angles are
                                // mirrored and 73 becomes 0. For example, a start of 0 and an end
                                // of π/2 after a non-matching edge become 3π/2 and 2π, written as
                                // 270 and 360 with 73 = 0.
                                int isccw = 1;
                                if (lstpnt != null)
                                {
                                    if (!pnt.AreEqual(lstpnt, equality))
                                    {
                                        startang = (360 * Math.PI / 180) - endang;
                                        endang = (360 * Math.PI / 180) - mArc.StartAngle;
                                        isccw = 0;
                                    }
                                }
                                startang = (startang * 180) / Math.PI;
                                endang = (endang * 180) / Math.PI;
                                // The next edge is checked against this point, the arc's real end:
                                // the end angle, or that angle mirrored back when flipped above.
                                lstpnt = gPoint.Polar(mArc.Center, (isccw == 1 ? endang : 360-endang)*Math.PI/180, mArc.Radius);
                                
                                // An end angle below the start gets one turn added so the edge
                                // spans forward. A start of 270 and an end of 0 are written as 270
                                // and 360.
                                if (endang < startang)
                                {
                                    endang = endang + 360;
                                }

                                AddRecord(50, startang);
                                AddRecord(51, endang);
                                AddRecord(73, isccw.ToString());//end of circle type

                                break;
                            case figuretype.ellipse://if Ellipse
                                vdEllipse mEllipse = curv as vdEllipse;
                                mEllipse.fixMajorMinorLength();

                                AddRecord(72, "3");
                                gPoint sta=new gPoint ();
                                gPoint end = new gPoint();
                                sta.x = Math.Cos(mEllipse.StartAngle) * mEllipse.MajorLength;
                                sta.y = Math.Sin(mEllipse.StartAngle) * mEllipse.MinorLength;
                                end.x = Math.Cos(mEllipse.EndAngle) * mEllipse.MajorLength;
                                end.y = Math.Sin(mEllipse.EndAngle) * mEllipse.MinorLength;

                                double startang1 = Globals.GetAngle(new gPoint(0,0,0),sta);
                                double endang1 = Globals.GetAngle(new gPoint(0, 0, 0), end);

                                gPoint ct = mEllipse.Center;


                                gPoint spnt = new gPoint();
                                gPoint epnt = new gPoint();
                                // spnt and epnt are the start and end points of the elliptical
                                // arc. spnt is checked against lstpnt, and epnt becomes the next
                                // lstpnt.
                                getEllipseStarts(mEllipse.Center, mEllipse.MajorAngle, mEllipse.MajorLength, mEllipse.MinorLength, mEllipse.StartAngle, mEllipse.EndAngle, ref spnt,ref epnt);
                                ct = trc.Transform(mEllipse.Center);//major axis first point coordinates

                                AddRecord(10, ct.x);
                                AddRecord(20, ct.y);
                                gPoint f = new gPoint(0, 0, 0).Polar(mEllipse.MajorAngle, mEllipse.MajorLength);//create 0,0 point
                                AddRecord(11, f.x);//major axis second point coordinates
                                AddRecord(21, f.y);
                                double angleF = mEllipse.MinorLength / mEllipse.MajorLength;//minor axis calculation
                                AddRecord(40, angleF);


                                startang1 = mEllipse.StartAngle;
                                endang1 = mEllipse.EndAngle;
                                

                                int isccw1 = 1;

                                // This is the same orientation test as for arcs: a start point
                                // away from the previous end mirrors the angles and sets 73 to 0.
                                if (lstpnt != null)
                                {
                                    if (!spnt.AreEqual(lstpnt, equality))
                                    {
                                        startang1 = (360 * Math.PI / 180) - endang1;
                                        endang1 = (360 * Math.PI / 180) - mEllipse.StartAngle;
                                        isccw1 = 0;
                                    }
                                }

                                startang1 = (startang1 * 180) / Math.PI;
                                endang1 = (endang1 * 180) / Math.PI;
                                if (endang1 < startang1)
                                {
                                    endang1 = endang1 + 360;
                                }

                                AddRecord(50, startang1);
                                AddRecord(51, endang1);
                                AddRecord(73, isccw1.ToString());
                                lstpnt = epnt;
                                break;
                            case figuretype.polyline://if polyline

                                // Only a loop made of this one polyline reaches the polyline-path
                                // branch. It writes the has-bulge flag, the closed flag, the
                                // vertex count, then the vertices with optional bulges.
                                if (isPolyline)
                                {
                                    vdPolyline mPolyline = curv as vdPolyline;
                                    Vertexes pts1 = mPolyline.VertexList;

                                    bool isPoly1 = mPolyline.HasBulges();

                                    if (isPoly1)
                                    {
                                        AddRecord(72, "1");
                                    }
                                    else
                                    {
                                        AddRecord(72, "0");
                                    }
                                    AddRecord(73, "1");

                                    // Spline-fitted polylines are written as 64 sample points
                                    // without bulges.
                                    if (mPolyline.SPlineFlag != VdConstSplineFlag.SFlagSTANDARD)
                                    {
                                        pts1 = new Vertexes();
                                        pts1.AddRange(mPolyline.GetSamplePoints(64, 0));
                                        isPoly1 = false;
                                    }

                                    pts1 = fixpoints(pts1, normal);

                                    AddRecord(93, pts1.Count.ToString());
                                    foreach (Vertex vertex in pts1)
                                    {
                                        AddRecord(10, vertex.x);
                                        AddRecord(20, vertex.y);

                                        if (isPoly1)
                                        {
                                            AddRecord(42, vertex.Bulge);
                                        }
                                    }
                                    // The last written vertex is the end point for the next edge
                                    // check.
                                    lstpnt = pts1.Last();
                                }
                                else
                                {
                                    #region polyline2
                                    vdPolyline mPolyline = curv as vdPolyline;
                                    int cnt = mPolyline.VertexList.Count;
                                    // Inside an edge path, a polyline with two vertices is written
                                    // as one line edge.
                                    if (cnt == 2)
                                    {
                                        AddRecord(72, "1");

                                        gPoint v = mPolyline.VertexList[0];
                                        AddRecord(10, v.x);
                                        AddRecord(20, v.y);

                                        v = mPolyline.VertexList[1];
                                        AddRecord(11, v.x);
                                        AddRecord(21, v.y);
                                        lstpnt = v;
                                    }
                                    else
                                    {
                                        // A longer polyline becomes a spline edge (72 = 4) of
                                        // degree 3, non-rational (73 = 0) and non-periodic (74 =
                                        // 0). The knot count is the vertex count plus 4, so 5
                                        // vertices give 9 knots and 5 control points.
                                        AddRecord(72, "4");
                                        AddRecord(94, "3");
                                        AddRecord(73, "0");
                                        AddRecord(74, "0");


                                        DoubleArray knts1 = mPolyline.CalculateKnots();
                                        int knots = cnt + 4;
                                        AddRecord(95, knots.ToString());
                                        AddRecord(96, cnt.ToString());
                                        // When CalculateKnots returns nothing, knots values of 1
                                        // are written, so the number of 40 groups matches group
                                        // 95.
                                        if (knts1.Count == 0)
                                        {
                                            for (int i = 0; i < knots; i++)
                                            {
                                                AddRecord(40, 1);
                                            }
                                        }
                                        else
                                        {
                                            foreach (double item in knts1)
                                            {
                                                AddRecord(40, item);
                                            }
                                        }

                                        foreach (gPoint v in mPolyline.VertexList)
                                        {
                                            AddRecord(10, v.x);
                                            AddRecord(20, v.y);
                                        }
                                        lstpnt=mPolyline.VertexList.Last();
                                        // The trailing 97 = 0 of the spline edge is written only
                                        // for versions above 2004.
                                        if (version > 2004)
                                        {
                                            AddRecord(97, "0");
                                        }
                                    }
                                    #endregion
                                }
                                break;


                            case figuretype.rect://if rect
                                #region Rect
                                vdRect rect = curv as vdRect;
                                gPoints pts = rect.GetSamplePoints(4, 0);

                                Vertexes vs = new Vertexes();
                                vs.AddRange(pts);
                                vs = fixpoints(vs, normal);
                                // In an edge path, the rect is written as four line edges. Each
                                // edge runs from one point to the next, and i % vs.Count wraps the
                                // last one back to the first.
                                if (!isPolyline)
                                {
                                    // Inside an edge loop the closed rect is written as four line
                                    // edges, as counted in 93 above.
                                    for (int i = 0; i < 4; i++)
                                    {
                                        AddRecord(72, "1");
                                        gPoint v1 = rect.ECSMatrix.Transform(vs[i % vs.Count]);
                                        AddRecord(10, v1.x);
                                        AddRecord(20, v1.y);
                                        v1 = rect.ECSMatrix.Transform(vs[(i + 1) % vs.Count]);
                                        AddRecord(11, v1.x);
                                        AddRecord(21, v1.y);
                                    }
                                    lstpnt = null;
                                    break;
                                }

                                // A loop made of the rect alone is a closed polyline path with no
                                // bulges, with its points taken through the rect's ECSMatrix.
                                AddRecord(72, "0");
                                AddRecord(73, "1");

                                Matrix tr = new Matrix();
                                tr.ApplyECS2WCS(normal);
                                AddRecord(93, vs.Count.ToString());
                                foreach (Vertex vertex in vs)
                                {
                                    gPoint v1 = rect.ECSMatrix.Transform(vertex);

                                    AddRecord(10, v1.x);
                                    AddRecord(20, v1.y);
                                }
                                lstpnt = null;
                                #endregion
                                break;
                        }
                        // In linear hatch mode, lstpnt is cleared after every curve, so the arc
                        // and ellipse direction test only takes effect in other modes.
                        if (myhatch.HatchProperties.HatchMode == vdRender.HatchingMethod.Linear) 
                        {
                            lstpnt = null;
                        }
                    }

                    //Associativity referring to entities.
                    if (asocids.Count > 0)
                    {
                        AddRecord(97, asocids.Count.ToString());//read by autocad;
                        foreach (string item in asocids)
                        {
                            AddRecord(330, item);
                        }
                        asocids.RemoveAll();
                    }
                    else
                    {
                        AddRecord(97, "0");//read by autocad;
                    }
                }
                
                // Pattern data is written after all loops, followed by the optional background
                // color and gradient, then xdata and the URL.
                addpattern (mPatternName, myhatch.HatchProperties);

                if (version == 2013 && !(myhatch.HatchProperties.FillBkColor.ByBlock || myhatch.HatchProperties.FillBkColor.ByLayer))
                {
                    AddRecord(1001, "HATCHBACKGROUNDCOLOR");
                    AddRecord(1071, myhatch.HatchProperties.FillBkColor.ToInt32().ToString());
                }
                if (myhatch.HatchProperties.gradientTypeProp != vdGdiPenStyle.GradientType.None && version > 2000)
                {
                    addGradientData(myhatch.HatchProperties);
                }
                Addxproperties(entity);
                AddURLTool(entity);
                // The VD extra parameter record is added unless the hatch is outlines-only with an
                // empty label and a zero pen width.
                if (myhatch.HatchProperties != null)
                {
                    if (myhatch.HatchProperties.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModeOutlines || entity.Label != "" || !entity.PenWidth.Equals(0))
                        AddVDEXTRAPARAM(entity, owner, add67);
                }
            }
        }
    }
}
