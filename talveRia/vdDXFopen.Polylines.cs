// The reader methods for SPLINE, POLYLINE (with its VERTEX records) and 3DFACE, which this copy of the
// reader calls from AddEntity; taken from the other copy of the class (012_talveRia vdDXFopen.Polylines.cs, vdDXFopen.FaceSolidText.cs).
using System;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Professional.Constants;

namespace talveRia
{
public partial class vdDXFopen
{
    private void AddSPline(vdEntities addto)
    {
        var closed = false;
        var vertindex = -1;
        var vertindex2 = -1;
        var degree = 2;
        var inpt = new Vertex();
        var inpt2 = new Vertex();
        var pnts = new Vertexes();
        var pnts2 = new Vertexes();
        Vector basetan = null;
        Vector endtan = null;
        var weights = new DoubleArray();
        var knots = new DoubleArray();
        var layoutname = "";
        var newpline = new vdPolyline();

        newpline.SetUnRegisterDocument(this.MainDoc);
        newpline.setDocumentDefaults();

        InitFigureValues(newpline, addto);

        var p = this.CurrentRecord;
        do
        {
            ReadCurrentRecord();
            if (IsCommonProperty(newpline, p, false))
                continue;

            switch (p.CodeStr)
            {
                case 71:
                    degree = int.Parse(p.ValueStr, NumberStyles.Any);
                    break;

                case 10:
                    if (vertindex > -1)
                        pnts.Add(inpt);

                    inpt = new Vertex();
                    inpt.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    vertindex++;
                    break;

                case 20:
                    inpt.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 30:
                    inpt.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 11:
                    if (vertindex2 > -1)
                        pnts2.Add(inpt2);

                    inpt2 = new Vertex();
                    inpt2.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    vertindex2++;
                    break;

                case 21:
                    inpt2.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 31:
                    inpt2.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 12:
                    // Codes 22/32 and 23/33 assume codes 12 and 13 came first and created the
                    // tangent.
                    basetan = new Vector();
                    basetan.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 22:
                    basetan.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 32:
                    basetan.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 13:
                    endtan = new Vector();
                    endtan.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 23:
                    endtan.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 33:
                    endtan.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 41:
                    weights.Add(ReadDouble(p.ValueStr, Activator.GetNumberFormat()));
                    break;

                case 40:
                    knots.Add(ReadDouble(p.ValueStr, Activator.GetNumberFormat()));
                    break;

                case 70:
                    var extraflags = int.Parse(p.ValueStr, NumberStyles.Any);
                    if ((extraflags & 0x1) == 1)
                        closed = true;

                    break;

                case 39:
                    newpline.Thickness = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 43:
                    newpline.PenWidth = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 210:
                    newpline.ExtrusionVector.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 220:
                    newpline.ExtrusionVector.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 230:
                    newpline.ExtrusionVector.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;

                case 330:
                    layoutname = p.ValueStr;
                    break;

                case 1001:
                    do
                    {
                        HasXprops(newpline, new double[4], p, new gPoint());

                    } while (p.CodeStr == 1001);

                    break;

                case 67:

                    if (p.ValueStr.Trim() == "1" && layoutname == "")
                        layoutname = MainDoc.LayOuts[0].Name;

                    break;
            }
        }
        while (p.CodeStr != 0);

        // Fit points (code 11) take precedence over control points (code 10). Weights are applied
        // only if there is one per control point, for example 5 weights for 5 points.
        if (vertindex2 != -1)
        {
            pnts2.Add(inpt2);
            newpline.VertexList = pnts2;

            if (basetan != null)
                newpline.StartTangent = basetan;

            if (endtan != null)
                newpline.EndTangent = endtan;

            if (weights.Count == vertindex + 1)
                newpline.Weights = weights;

            newpline.SPlineFlag = VdConstSplineFlag.SFlagFITTING;
        }
        else if (vertindex != -1)
        {
            pnts.Add(inpt);
            newpline.VertexList = pnts;
            if (weights.Count == vertindex + 1)
                newpline.Weights = weights;
            newpline.SPlineFlag = VdConstSplineFlag.SFlagCONTROLPOINTS;
            // Degree 1 gives standard and 2 quadratic, and any other degree gives cubic. A missing
            // code 71 leaves degree 2.
            switch (degree)
            {
                case 1:
                    newpline.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD;
                    break;
                case 2:
                    newpline.SPlineFlag = VdConstSplineFlag.SFlagQUADRATIC;
                    break;
                default:
                    newpline.SPlineFlag = VdConstSplineFlag.SFlagCONTROLPOINTS;
                    break;
            }
        }

        if (knots.Count > 0)
            newpline.Knots = knots;

        // Closing is set only when the first and last control points do not already coincide, or
        // when there are no control points.
        if (closed && (pnts.Count == 0 || !Globals.AreEqualPoint(pnts.Last().AsgPoint(), pnts[0].AsgPoint())))
            newpline.Flag = VdConstPlineFlag.PlFlagCLOSE;

        var lay = MainDoc.LayOuts.FindName(layoutname);
        if (lay != null)
            lay.Entities.AddItem(newpline);
        else
            addto.AddItem(newpline);
    }

    private void Add2D3DPolyline(vdEntities addto)
    {
        //entity data values
        var elevation = 0.0;
        var thickness = 0.0;
        var endwidth = 0.0;
        var startwidth = 0.0;
        var extrusion = new Vector(0.0, 0.0, 1.0);
        var layoutname = "";
        var polyflags = 0;
        var plinetype = 0;
        var polyflags2 = 0;
        var splinetype = 0;
        var ncount = 1;
        var closed = false;
        var nclosed = false;
        var is3d = false;
        var ispface = false;
        var ismesh = false;
        var _handle = "";
        //read the new record
        var p = this.CurrentRecord;

        // This throwaway line gathers layer, color and other common properties before the figure
        // type is known. They are copied onto the real figure with MatchProperties.
        var tempver = new vdLine();
        InitFigureValues(tempver, addto);

        var test = "";

        do
        {
            ReadCurrentRecord(true);

            // The handle is kept out of IsCommonProperty so that it ends up only on the final
            // figure, through ModifyHandle.
            if (p.CodeStr == 5)
            {
                _handle = p.ValueStr;
            }
            else if (!IsCommonProperty(tempver, p, false))
            {
                switch (p.CodeStr)
                {
                    case 70:
                        polyflags = int.Parse(p.ValueStr, NumberStyles.Any);

                        break;
                    case 30:
                        elevation = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 72:

                        ncount = int.Parse(p.ValueStr, NumberStyles.Any);
                        break;
                    case 75:
                        polyflags2 = int.Parse(p.ValueStr, NumberStyles.Any);
                        break;
                    case 39:
                        thickness = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 71:
                        plinetype = int.Parse(p.ValueStr, NumberStyles.Any);
                        break;
                    case 40:
                        startwidth = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        endwidth = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 210:
                        extrusion.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 220:
                        extrusion.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 230:
                        extrusion.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 330:
                        layoutname = p.ValueStr;
                        break;
                    case 1001:
                        do
                        {
                            HasXprops(tempver, new double[4], p, new gPoint());
                        } while (p.CodeStr == 1001);
                        break;
                    case 67:
                        if (p.ValueStr.Trim() == "1" && layoutname == "")
                            layoutname = MainDoc.LayOuts[0].Name;
                        break;
                    case 100:
                        test = p.ValueStr;
                        break;
                }
            }
        } while (p.CodeStr != 0);

        // Bits of code 70: 1 is closed in M, 32 closed in N, 64 polyface, 16 polygon mesh, 4
        // spline-fit, 8 3D polyline.
        if ((polyflags & 1) == 1)
            closed = true;
        if ((polyflags & 32) == 32)
            nclosed = true;
        if ((polyflags & 64) == 64)
            ispface = true;
        if ((polyflags & 16) == 16)
            ismesh = true;
        if ((polyflags & 4) == 4)
            splinetype = 2;
        if ((polyflags & 8) == 8)
            is3d = true;

        // The subclass marker alone also makes the entity a polygon mesh.
        if (test != "" && test == "AcDbPolygonMesh")
            ismesh = true;

        vdFigure newpoly;
        if (!ispface && !ismesh)
            newpoly = new vdPolyline();
        else
            newpoly = new vdPolyface();

        newpoly.SetUnRegisterDocument(this.MainDoc);
        newpoly.setDocumentDefaults();

        InitFigureValues(newpoly, addto);
        newpoly.MatchProperties(tempver, null);
        (newpoly).ModifyHandle(new vdHandle(_handle), this.MainDoc);  //update handle.....

        //find what vertex type to create for 2dpoly's
        if ((polyflags & 0x2) == 0x2 || (polyflags & 0x4) == 0x4)
        {
            if ((polyflags2 & 0x5) == 0x5)
                splinetype = 4;

            if ((polyflags2 & 0x6) == 0x6)
                splinetype = 2;
        }

        var globsdtart = 0;
        var pnts = new gPoints();
        var indexes = new Int32Array();
        var vertexes = new vdArray<vdDXFvertex>();
        var verts = new Vertexes();
        var startw = 0.0;
        var endw = 0.0;
        var linew = 0.0;
        bool first = default(bool);
        if (Globals.AreEqual(startwidth, endwidth, equality))
            linew = startwidth;

        var vcount = 0;
        var mat = new Matrix();
        mat.ApplyECS2WCS(extrusion);
        var setstandart = false;


        var analyze = (MainDoc.FileProperties.ImportDWGFlags & vdFileProperties.DWGImportFlags.ReadingFilterFixStandardPline) ==
                        vdFileProperties.DWGImportFlags.ReadingFilterFixStandardPline;

        //read the vertices
        while (p.ValueStr == "VERTEX")
        {
            // AddVertex has already read up to the next code 0 record. Skipping a null vertex
            // still moves the loop on, and it stops at the first record that is not VERTEX.
            var newver = AddVertex(splinetype, mat, analyze, elevation, is3d);
            if (newver == null)
                continue;

            if (!setstandart && newver.SetStandardFlag)
                setstandart = true;

            vertexes.AddItem(newver);
            var ver = new Vertex(newver.m_vertex1, newver.m_vertex2, newver.m_vertex3);
            if (is3d && Math.Abs(elevation) > 0.0)
            {
                if (Math.Abs(ver.z) == 0.0)
                    ver.z = elevation;
            }

            ver.Bulge = newver.m_bulge;
            verts.Add(ver);
            vcount++;

            if (ispface || ismesh)
                continue;

            // first is set only after a vertex is added, so verts holds at least two entries here.
            // The tapered segment from the previous vertex goes to addextrapol with that vertex's
            // widths.
            if (first)
            {
                addextrapol(startw, endw, verts[vcount - 2], verts[vcount - 1], (vdPolyline)newpoly, layoutname,
                    addto);
                first = false;
            }

            if (!Globals.AreEqual(startwidth, endwidth, equality))
            {
                if (newver.m_endwidth == -1.0)
                    newver.m_endwidth = endwidth;

                startw = startwidth;
                endw = newver.m_endwidth;
                first = false;
            }

            // Equal start and end widths on a vertex set one uniform pen width. Unequal ones fill
            // missing values from the polyline defaults and mark the next segment as tapered.
            if (Globals.AreEqual(newver.m_startwidth, newver.m_endwidth, equality))
            {
                if (newver.m_startwidth != -1.0)
                    linew = newver.m_startwidth;
            }
            else
            {
                if (newver.m_startwidth == -1.0)
                    newver.m_startwidth = startwidth;

                if (newver.m_endwidth == -1.0)
                    newver.m_endwidth = endwidth;

                startw = newver.m_startwidth;
                endw = newver.m_endwidth;
                first = true;
            }
        }

        // Skips the record group that ends the vertex list, leaving the next entity's code 0
        // record current.
        do
        {
            ReadCurrentRecord();
        } while (p.CodeStr != 0);


        var lay = MainDoc.LayOuts.FindName(layoutname);
        if (!ispface && !ismesh)
        {
            var pl = (vdPolyline)newpoly;

            if (closed)
                pl.Flag = VdConstPlineFlag.PlFlagCLOSE;

            // The int value of splinetype is cast straight to the spline flag, so the values
            // chosen above must line up with that enum.
            pl.SPlineFlag = (VdConstSplineFlag)splinetype;

            // If any fitted vertex was kept under analyze, the points are already the fitted curve
            // and are joined as standard segments.
            if (analyze && setstandart)
                pl.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD;

            pl.VertexList = verts;
            pl.Thickness = thickness;
            // Pen width is set only when it is positive. A uniform width stays at its start value
            // only while no vertex overrides it.
            if (linew > 0.0)
                pl.PenWidth = linew;

            pl.ExtrusionVector = extrusion;

            if (lay != null)
                lay.Entities.AddItem(pl);
            else
                addto.AddItem(pl);

            return;
        }

        var pface = (vdPolyface)newpoly;
        // If a polyface gives no position count, the leading vertices without a fourth index (code
        // 74) are counted as positions. Counting stops at the first record that has one.
        if (!ismesh && plinetype == 0)
        {
            foreach (vdDXFvertex ver in vertexes)
            {
                if (ver.m_vertex4 != 0.0)
                    break;

                plinetype++;
            }
        }

        if (!ismesh)
        {
            pnts.RemoveAll();
            indexes.RemoveAll();

            foreach (vdDXFvertex ver in vertexes)
            {
                // The first plinetype vertices are positions and the rest are face records. Their
                // codes 71–74 were read into x, y, z and the fourth index.
                if (globsdtart < plinetype)
                {
                    pnts.Add(new gPoint((ver.m_vertex1), (ver.m_vertex2), (ver.m_vertex3)));
                }
                else
                {
                    indexes.AddItem((int)ver.m_vertex1);
                    indexes.AddItem((int)ver.m_vertex2);
                    indexes.AddItem((int)ver.m_vertex3);
                    if (ver.m_vertex4 != 0.0)
                    {
                        indexes.AddItem((int)ver.m_vertex4);
                    }
                    else
                    {
                        // A triangle repeats its third index, so every face still takes four slots
                        // plus a color slot.
                        indexes.AddItem((int)ver.m_vertex3);
                    }

                    // The color slot is -1 for faces with no layer, for color 256, 0 or -1, and
                    // for a color equal to the polyface's index plus one. Otherwise it is the
                    // index minus one, for example 5 gives 4.
                    if (ver.m_layer != "")
                    {
                        if (ver.m_colorindex == 256 || ver.m_colorindex == 0 || ver.m_colorindex == -1)
                            indexes.AddItem(-1);
                        else if (ver.m_colorindex == pface.PenColor.ColorIndex + 1)
                            indexes.AddItem(-1);
                        else
                            indexes.AddItem(ver.m_colorindex - 1);
                    }
                    else
                    {
                        indexes.AddItem(-1);
                    }
                }

                globsdtart++;
            }

            pface.VertexList = pnts;
            pface.FaceList = indexes;
        }
        else
        {
            pnts.RemoveAll();
            indexes.RemoveAll();
            var i = 0;
            foreach (vdDXFvertex ver in vertexes)
            {
                pnts.Add(new gPoint((ver.m_vertex1), (ver.m_vertex2), (ver.m_vertex3)));
            }

            //a mesh of M x N vertices can only use the rows that have vertices read for them
            if (ncount > 0 && plinetype > pnts.Count / ncount)
                plinetype = pnts.Count / ncount;

            // FaceList holds 1-based vertex numbers, five entries per quad, with -1 as the last
            // entry. Vertex (row j, column i) is j*N+i+1. With N=3, the first quad is 1,2,5,4.
            for (var j = 0; j < plinetype - 1; j++)
            {
                i = 0;
                for (; i < ncount - 1; i++)
                {
                    indexes.AddItem(j * ncount + i + 1);
                    indexes.AddItem(j * ncount + i + 1 + 1);
                    indexes.AddItem((j + 1) * ncount + i + 1 + 1);
                    indexes.AddItem((j + 1) * ncount + i + 1);
                    indexes.AddItem(-1);

                    // When closed in M, the last pair of rows also gets a quad back to row 0.
                    if (j == plinetype - 2 & closed)
                    {
                        indexes.AddItem((j + 1) * ncount + i + 1);
                        indexes.AddItem((j + 1) * ncount + i + 1 + 1);
                        indexes.AddItem(i + 1 + 1);
                        indexes.AddItem(i + 1);
                        indexes.AddItem(-1);
                    }
                }

                // After the inner loop i is N-1, and stepping it back to N-2 makes i+2 the last
                // column. With N=3 and j=0, the wrap quad for closure in N is 3,1,4,6.
                i--;
                if (nclosed)
                {
                    indexes.AddItem(j * ncount + i + 1 + 1);
                    indexes.AddItem(j * ncount + (1));
                    indexes.AddItem((j + 1) * ncount + 1);
                    indexes.AddItem((j + 1) * ncount + i + 1 + 1);
                    indexes.AddItem(-1);
                }
            }

            pface.VertexList = pnts;
            pface.FaceList = indexes;
        }

        var lay2 = MainDoc.LayOuts.FindName(layoutname);
        if (lay2 != null)
            lay2.Entities.AddItem(pface);
        else
            addto.AddItem(pface);
    }

    /// <summary>
    /// Reads one VERTEX record group and returns null for vertices the parent type drops. polytype
    /// is the spline type worked out by the caller: 0 for none, 2 or 4 when fitted. Widths of -1.0
    /// mean "not given", and the caller tests for exactly that value.
    /// </summary>
    private vdDXFvertex AddVertex(int polytype, Matrix matt, bool analyze, double elevation, bool is3d)
    {
        var flags = 0;
        var vertex = new vdDXFvertex(0, 0, 0, 0, 0, -1, -1, "", -1);
        var point = new gPoint();

        //read the new record
        var p = this.CurrentRecord;

        do
        {
            ReadCurrentRecord();

            switch (p.CodeStr)
            {
                case 8:
                    vertex.m_layer = p.ValueStr;
                    break;
                case 62:

                    vertex.m_colorindex = int.Parse(p.ValueStr, NumberStyles.Any);
                    break;
                case 10:
                    point.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 20:
                    point.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 30:
                    point.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 70:
                    flags = int.Parse(p.ValueStr, NumberStyles.Any);
                    break;
                case 40:
                    vertex.m_startwidth = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 41:
                    vertex.m_endwidth = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 42:
                    vertex.m_bulge = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 71:
                    point.x = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 72:
                    point.y = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 73:
                    point.z = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
                case 74:
                    vertex.m_vertex4 = ReadDouble(p.ValueStr, Activator.GetNumberFormat());
                    break;
            }
        } while (p.CodeStr != 0);

        // For type 2 with analyze set, frame control points (flag 16) are dropped and fitted
        // points (flag 8) are kept and marked. The caller then draws them as straight segments.
        // Without analyze, fitted points are dropped and only the frame is kept.
        if (analyze && (polytype == 2))
            if ((flags & 0x10) == 0x10)
                return null;

        if (polytype == 2 && (flags & 0x8) == 0x8)
        {
            if (!analyze)
                return null;

            vertex.SetStandardFlag = true;
        }

        // Type 4 always drops fitted points, and type 0 drops frame points, so each keeps only one
        // of the two sets.
        if (polytype == 4 && (flags & 0x8) == 0x8)
            return null;

        if (polytype == 0 && (flags & 0x10) == 0x10)
            return null;

        // Only vertices of 2D polylines that are not mesh vertices (flag 64) take the elevation.
        // It goes into z only when z is exactly zero, and before the transform, so it is lifted
        // along the extrusion.
        if (!((flags & 0x40) == 0x40) && !is3d)
        {
            if (Math.Abs(point.z) == 0.0)
                point.z = elevation;
        }

        point = matt.Transform(point);

        vertex.m_vertex1 = point.x;
        vertex.m_vertex2 = point.y;
        vertex.m_vertex3 = point.z;

        return vertex;
    }

        private void Add3dface(vdEntities addto)
        {
            //create the instance of the 3DFACE figures
            gPoints points = new gPoints();
            gPoint startP = new gPoint();
            gPoint insP = new gPoint();
            gPoint endP = new gPoint();
            gPoint endP2 = new gPoint();
            vd3DFace trace = new vd3DFace();
            trace.SetUnRegisterDocument(MainDoc);
            trace.setDocumentDefaults();
            InitFigureValues(trace, addto);
            string layName = "";
            DxfRecord rec = CurrentRecord;
            // The record loop starts on the entity's own 0 record and ends at the next group code
            // 0, which is left as the current record for whoever called this method.
            do
            {
                ReadCurrentRecord();
                // Layer, color and other shared groups are handled by IsCommonProperty; only
                // groups that method does not take fall through to the switch.
                if (!IsCommonProperty(trace, rec, false))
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
                            trace.EdgeVisibility = int.Parse(rec.ValueStr,System.Globalization.NumberStyles.Any);
                            // 330 holds a handle string, but it is used as a layout name lookup
                            // below; when no layout has that name the face goes to addto instead.
                            break;
                        case 330:
                            layName = rec.ValueStr;
                            break;
                        // All following extended-data groups are read here; the inner loop keeps
                        // going as long as HasXprops leaves another 1001 application record as
                        // current.
                        case 1001:
                            do
                            {
                                HasXprops(trace, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        // Paper-space entities go to the first layout only when no 330 name has
                        // been read yet; a 330 that comes after 67 replaces it.
                        case 67:
                            if (rec.ValueStr.Trim() == "1" && layName == "")
                                layName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (rec.CodeStr != 0);

            // 3DFACE corners are kept in file order 10, 11, 12, 13 without any transform, and a
            // three-sided face repeats its third corner as the fourth.
            points.Add(startP);
            points.Add(insP);
            points.Add(endP);
            points.Add(endP2);
            trace.VertexList = points;
            // When no layout has the name (empty included) the entity is added to the collection
            // the caller passed in.
            vdLayout lay = MainDoc.LayOuts.FindName(layName);
            if (lay != null)
                lay.Entities.AddItem(trace);
            else 
                addto.AddItem(trace);
        }
}
}
