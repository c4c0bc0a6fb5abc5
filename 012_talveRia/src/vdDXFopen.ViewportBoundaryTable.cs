/*
 * Reads viewport, hatch boundary, hatch pattern and table entities from a DXF group-code stream
 * into the drawing document MainDoc. Each reader starts from the record held in CurrentRecord,
 * pulls more records with ReadCurrentRecord and reads each new code and value through that same
 * reference. AddViewport and AddTable loop until a code 0 record is current, which leaves it for
 * the caller. AddBoundaryPath and AddPatternData take a count from the current record and read
 * fixed code sequences, and they stop at the first code that does not fit. AddViewport either sets
 * up the owning layout's paper-space view or builds a vdViewport, and AddTable builds a vdInsert
 * bound to a block found by name; both then place their result in a layout found by name or in the
 * passed collection. The readers also share state such as version, tilemode, activehandle,
 * VisualStylelist and blockslist.
 */
namespace talveRia {
    using System;
    using MiviTro.Geometry;
    using MiviTro.Generics;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.DrawElements;
    using MiviTro.Serialize;
    using MiviTro.Professional.Constants;
    using MiviTro.Geometry.GpcWrapper;
    using MiviTro.Render;
    
    public partial class vdDXFopen {
        
        /// <summary>
        /// Reads one viewport's records up to the next code 0 record. With islayout true, the
        /// values set the view of the layout that owns addto, or of a layout found by name.
        /// Otherwise they fill a new vdViewport, which is registered under the code 5 handle and
        /// added to a layout or to addto. Returns false only when a 330 owner name outside a 102
        /// group names no existing layout, after skipping to the next code 0 record; returns true
        /// otherwise, including the early exit on the -1001 marker.
        /// </summary>
        private bool AddViewport(vdEntities addto, bool islayout) {
            vdLayout addtolayout = null;
            vdViewport oViewport = null;
            // In layout mode no vdViewport is created, so oViewport stays null and code 331 frozen
            // layers are ignored; the owning layout may be replaced later by a lookup by name.
            if (islayout) {
                addtolayout = addto.Owner as vdLayout;
            }
            else {
                oViewport = new vdViewport();
            }
            gPoint center = new gPoint();
            // Slots 0 to 2 collect the view direction from codes 16/26/36, HasXprops also receives
            // this array, and for version 14 or lower slot 3 is read back as the twist.
            double[] clipboundary = new double[4];
            // Filled from codes 17/27/37 and later negated into the view matrix translation.
            gPoint clippingdir = new gPoint();
            gPoint viewcenter = new gPoint();
            double viewheight = 0.0;
            double focallength = 0.0;
            double width = 0.0;
            double height = 0.0;
            double viewtwist = 0.0;
            string layname = "";
            string layoutname = "";
            string vpClipHandle = "";
            string handlestr = "";
            // Defaults to 1 so that a viewport with no code 68 record stays on; only a read value
            // of 0 switches it off.
            int locked = 1;
            long renderMode = 0;
            short colorind = 0;
            bool unclipped = false;
            bool readingclosed = false;
            DxfRecord record = this.CurrentRecord;
            string visualstyle = "";
            // Each pass reads one record and dispatches on its numeric group code, and codes not
            // listed are skipped. The loop ends once a code 0 record has been read, so that record
            // stays current for the caller.
            do  {
                ReadCurrentRecord();
                switch (System.Convert.ToInt16(record.CodeStr)) {
                    case 330:
                        // Owner references inside a 102 group are ignored. Outside one, the value
                        // is taken as a layout name, and a name with no matching layout causes the
                        // whole entity to be skipped.
                        if ((readingclosed == false)) {
                            layoutname = record.ValueStr;
                            if ((MainDoc.LayOuts.FindName(layoutname) == null)) {
                                // Reading on to the next code 0 record leaves the stream at the
                                // start of the following entity before false is returned.
                                while ((record.CodeStr != 0)) {
                                    ReadCurrentRecord();
                                }
                                return false;
                            }
                        }
                        break;
                    case 102:
                        // Toggles on each 102 record, so the first one opens a group and the
                        // second closes it; for example, in the sequence 102, 330, 102 that 330 is
                        // ignored.
                        readingclosed = !readingclosed;
                        break;
                    case 10:
                        // Codes 10/20/30 fill center, which only the vdViewport branch uses.
                        center.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 20:
                        center.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 30:
                        center.z = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 12:
                        // Codes 12/22 give the view center; no z code is read for it here.
                        viewcenter.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 22:
                        viewcenter.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 45:
                        viewheight = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 40:
                        // Width and height (codes 40/41) size the vdViewport; in layout mode,
                        // height is used only when the view height is negative.
                        width = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 41:
                        height = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 42:
                        focallength = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 51:
                        viewtwist = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 90:
                        // Only bit 1 is tested: a value of 3 gives 3 & 1 = 1 and sets unclipped,
                        // while a value of 2 gives 0 and sets it false.
                        unclipped = ((int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any) & 1) 
                                    == 1);
                        break;
                    case 8:
                        layname = record.ValueStr;
                        break;
                    case 16:
                        clipboundary[0] = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 26:
                        clipboundary[1] = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 36:
                        clipboundary[2] = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 17:
                        clippingdir.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 27:
                        clippingdir.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 37:
                        clippingdir.z = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 281:
                        renderMode = long.Parse(record.ValueStr);
                        break;
                    case 340:
                        vpClipHandle = record.ValueStr;
                        break;
                    case 331:
                        // Frozen-layer handles are looked up among layers already in the document;
                        // unknown handles, and every handle in layout mode, are dropped.
                        vdLayer frlayer = MainDoc.FindFromHandle(new vdHandle(record.ValueStr), typeof(vdLayer)) as vdLayer;
                        if (((frlayer != null) 
                                    && (oViewport != null))) {
                            oViewport.FrozenLayerList.AddItem(frlayer.Name);
                        }
                        break;
                    case 348:
                        visualstyle = record.ValueStr;
                        break;
                    case 68:
                        locked = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    case 5:
                        handlestr = record.ValueStr;
                        break;
                    case 62:
                        // fixcolor maps the raw index before it is kept for the pen's old color
                        // index.
                        colorind = fixcolor(short.Parse(record.ValueStr));
                        break;
                    case 1001:
                        // Extended data is handed to HasXprops repeatedly while the current record
                        // is still code 1001. HasXprops receives the same record and the
                        // clipboundary array, so it can advance the stream and change these
                        // values.
                        if (islayout) {
                            do {
                                HasXprops(addtolayout, clipboundary, record, new gPoint());
                                // For version 14 or lower, the view height and center are taken
                                // from the layout after each HasXprops call and replace any codes
                                // 45 and 12/22 read before.
                                if ((version <= 14)) {
                                    viewheight = addtolayout.ViewSize;
                                    viewcenter = addtolayout.ViewCenter;
                                }
                            }
                            while ((record.CodeStr == 1001));
                        }
                        else {
                            do {
                                HasXprops(oViewport, clipboundary, record, clippingdir);
                                // A value of -1001 in clipboundary[0] after HasXprops ends the
                                // whole read with true, without setting up or adding the viewport.
                                if ((clipboundary[0] == -1001)) {
                                    return true;
                                }
                                // In this branch the twist is also taken from clipboundary[3],
                                // replacing any code 51 value read earlier.
                                if ((version <= 14)) {
                                    viewheight = oViewport.ViewSize;
                                    viewcenter = oViewport.ViewCenter;
                                    viewtwist = clipboundary[3];
                                }
                            }
                            while ((record.CodeStr == 1001));
                        }
                        break;
                    case 67:
                        // A value of 1 selects the first layout in MainDoc.LayOuts, unless a 330
                        // owner name was already stored.
                        if ((record.ValueStr.Trim() == "1") 
                                    && (layoutname == "")) {
                            layoutname = MainDoc.LayOuts[0].Name;
                        }
                        break;
                }
            }
            while ((record.CodeStr != 0));
            // Built only after the loop, so it reflects every write to clipboundary, whether from
            // codes 16/26/36 or from HasXprops.
            Vector directionVector = new Vector(clipboundary[0], clipboundary[1], clipboundary[2]);
            // With bit 1 of code 90 set, the direction is added to clippingdir; for example, (1,
            // 2, 0) plus (0, 0, 10) gives (1, 2, 10), which then feeds the matrix translation.
            if ((unclipped == true)) {
                clippingdir = (clippingdir + ((gPoint)(directionVector)));
            }
            if (islayout) {
                // For version above 14, the layout is looked up by the name read from code 330 or
                // 67, replacing the owner of addto; if that yields no layout, the layout named
                // activehandle is tried.
                if ((version > 14)) {
                    addtolayout = MainDoc.LayOuts.FindName(layoutname);
                }
                if ((addtolayout == null)) {
                    addtolayout = MainDoc.LayOuts.FindName(activehandle);
                }
                if ((addtolayout != null)) {
                    addtolayout.ViewCenter = viewcenter;
                    // A negative view height falls back to the code 41 height; zero, which is the
                    // default when no code 45 arrives, is kept as it is.
                    if ((viewheight >= 0)) {
                        addtolayout.ViewSize = viewheight;
                    }
                    else {
                        addtolayout.ViewSize = height;
                    }
                    // Render codes 1 and 2 map to Wire3d and Hide, 3 and 4 to Shade, and 5 and 6
                    // to Render; 0 and any other value give Wire2d. The vdViewport branch repeats
                    // the same table.
                    switch (renderMode) {
                        case 1:
                            addtolayout.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
                            break;
                        case 2:
                            addtolayout.RenderMode = MiviTro.Render.vdRender.Mode.Hide;
                            break;
                        case 3:
                        case 4:
                            addtolayout.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
                            break;
                        case 5:
                        case 6:
                            addtolayout.RenderMode = MiviTro.Render.vdRender.Mode.Render;
                            break;
                        default:
                            addtolayout.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                            break;
                    }
                    // The visual style handle is only stored, together with its target, in
                    // VisualStylelist; nothing here looks it up.
                    if ((visualstyle != "")) {
                        this.VisualStylelist.AddItem(new VisualStyleDict(visualstyle, addtolayout));
                    }
                    // The world-to-view matrix is built in three steps, in this order: translate
                    // by the negated clippingdir, apply the world-to-eye transform for
                    // directionVector, then rotate about z by viewtwist converted from degrees to
                    // radians.
                    Matrix mat = new Matrix();
                    mat.TranslateMatrix(-clippingdir.x, -clippingdir.y, -clippingdir.z);
                    mat.ApplyWCS2ECS(directionVector);
                    mat.RotateZMatrix(MiviTro.Geometry.Globals.DegreesToRadians(viewtwist));
                    addtolayout.World2ViewMatrix = mat;
                    addtolayout.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectOFF;
                    // Perspective is switched on only by the code 90 bit; otherwise it stays off
                    // from the line above.
                    if ((unclipped == true)) {
                        addtolayout.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON;
                    }
                    // FocalLength is fixed at 1, and the read focal length f instead sets
                    // LensAngle in degrees as 2·atan(36/(2·f)); f = 50 gives 2·atan(0.36), about
                    // 39.6°. A missing or non-positive value leaves LensAngle as it was.
                    addtolayout.FocalLength = 1;
                    if ((focallength > 0)) {
                        addtolayout.LensAngle = (2 * (System.Math.Atan(36 / (2 * focallength)) * (180 / System.Math.PI)));
                    }
                    // When tilemode is anything other than "1", this layout becomes the active
                    // one.
                    if (!tilemode.Equals("1")) {
                        MainDoc.ActiveLayOut = addtolayout;
                    }
                    addtolayout.SpaceMode = VdConstSpaceMode.vdConstSpacePaperMode;
                }
            }
            else {
                // The viewport is tied to MainDoc and given defaults and figure values before the
                // read values are applied. RegisterObjectHandle is called only after all
                // properties are set.
                oViewport.SetUnRegisterDocument(MainDoc);
                oViewport.setDocumentDefaults();
                this.InitFigureValues(oViewport, addto);
                oViewport.ViewCenter = viewcenter;
                oViewport.ViewSize = viewheight;
                oViewport.Center = center;
                // ConvertString is applied to the raw code 8 name before the layer lookup.
                oViewport.Layer = MainDoc.Layers.FindName(ConvertString(layname));
                Matrix mat = new Matrix();
                mat.TranslateMatrix(-clippingdir.x, -clippingdir.y, -clippingdir.z);
                // Here directionVector is normalized before it builds the world-to-eye part; the
                // translation and twist steps match the layout branch.
                directionVector.Normalize();
                mat.ApplyWCS2ECS(directionVector);
                mat.RotateZMatrix(MiviTro.Geometry.Globals.DegreesToRadians(viewtwist));
                oViewport.World2ViewMatrix = mat;
                if ((unclipped == true)) {
                    oViewport.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON;
                }
                oViewport.FocalLength = 1;
                if ((focallength > 0)) {
                    oViewport.LensAngle = (2 * (System.Math.Atan(36 / (2 * focallength)) * (180 / System.Math.PI)));
                }
                // Only an explicit code 68 value of 0 turns the viewport off.
                if ((locked == 0)) {
                    oViewport.IsOn = false;
                }
                switch (renderMode) {
                    case 1:
                        oViewport.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
                        break;
                    case 2:
                        oViewport.RenderMode = MiviTro.Render.vdRender.Mode.Hide;
                        break;
                    case 3:
                    case 4:
                        oViewport.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
                        break;
                    case 5:
                    case 6:
                        oViewport.RenderMode = MiviTro.Render.vdRender.Mode.Render;
                        break;
                    default:
                        oViewport.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                        break;
                }
                if ((visualstyle != "")) {
                    this.VisualStylelist.AddItem(new VisualStyleDict(visualstyle, oViewport));
                }
                oViewport.Width = width;
                oViewport.Height = height;
                // A clip entity handle, when present, is passed on as a vdHandle; the clip entity
                // itself is not looked up here.
                if ((vpClipHandle != "")) {
                    oViewport.SetClipHandle(new vdHandle(vpClipHandle));
                }
                oViewport.PenColor.OldColorIndex = colorind;
                MainDoc.RegisterObjectHandle(oViewport, new vdHandle(handlestr));
                // The viewport goes into the layout named through code 330 or 67 when that layout
                // exists, and otherwise into addto.
                vdLayout addtoLayout = MainDoc.LayOuts.FindName(layoutname);
                if ((addtoLayout != null)) {
                    addtoLayout.Entities.AddItem(oViewport);
                }
                else {
                    addto.AddItem(oViewport);
                }
            }
            return true;
        }
        /// <summary>
        /// Reads a hatch's boundary loops, starting from the current record that holds their count,
        /// and adds one vdCurves per loop to myhatch.PolyCurves. Each loop is either a polyline
        /// (bit 2 of its 92 type) or a list of line, arc, ellipse and spline edges, checked code by
        /// code. Any unexpected code returns false and leaves the hatch partly filled. The 97/330
        /// source data after a loop goes to the ref parameters, and after all loops the hatch mode
        /// and clipping operations are set.
        /// </summary>
        private bool AddBoundaryPath(vdPolyhatch myhatch, ref int hatchentities, ref string hatchedhandle) {
            DxfRecord record = this.CurrentRecord;
            // The boundary count is read from the current record; a count of zero skips the loop,
            // so the code 75 check then looks at the record just read.
            int numboundaries = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
            int foundboundaries = 0;
            int edgetype;
            this.ReadCurrentRecord();
            while ((foundboundaries < numboundaries)) {
                vdCurves curves = new vdCurves();
                bool recordAhead = false;
                // Every loop must open with a 92 record that carries its type flags.
                if ((record.CodeStr != 92)) {
                    return false;
                }
                foundboundaries = (foundboundaries + 1);
                int boundarypathtype = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                // The type is a set of bits: for example, 18 = 16 + 2 marks an external polyline
                // loop, bit 8 marks a derived loop, and bit 2 chooses the polyline layout over
                // edges.
                bool externalboundary = ((boundarypathtype & 16) 
                            == 16);
                bool derivedboundary = ((boundarypathtype & 8) 
                            == 8);
                if (((boundarypathtype & 2) 
                            == 2)) {
                    vdPolyline polyline = new vdPolyline();
                    bool hasbulge;
                    // The polyline header must supply 72 (whether bulges follow), 73 (whether it
                    // closes) and 93 (vertex count), in exactly this order.
                    int poly_elem_count = 1;
                    this.ReadCurrentRecord();
                    if ((record.CodeStr != 72)) {
                        return false;
                    }
                    hasbulge = (int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any) 
                                    == 1);
                    this.ReadCurrentRecord();
                    if ((record.CodeStr != 73)) {
                        return false;
                    }
                    if ((int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any) 
                                == 1)) {
                        polyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    }
                    this.ReadCurrentRecord();
                    if ((record.CodeStr != 93)) {
                        return false;
                    }
                    poly_elem_count = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                    // A vertex count of zero is treated as one, so one vertex's records are still
                    // consumed.
                    if ((poly_elem_count == 0)) {
                        poly_elem_count = 1;
                    }
                    int num_p;
                    // Vertex records are taken by position without checking their codes: x, y and,
                    // when hasbulge is set, a bulge. A stray record would therefore shift every
                    // later value.
                    for (num_p = 0; (num_p < poly_elem_count); num_p = (num_p + 1)) {
                        Vertex vtx = new Vertex();
                        this.ReadCurrentRecord();
                        vtx.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        this.ReadCurrentRecord();
                        vtx.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        vtx.z = 0;
                        if ((hasbulge == true)) {
                            this.ReadCurrentRecord();
                            vtx.Bulge = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        }
                        polyline.VertexList.Add(vtx);
                    }
                    curves.AddItem(polyline);
                }
                else {
                    // Edge loops carry a 93 edge count, and each edge is introduced by a 72 edge
                    // type.
                    this.ReadCurrentRecord();
                    if ((record.CodeStr != 93)) {
                        return false;
                    }
                    int numedges = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                    int loopcounter = 0;
                    while ((loopcounter < numedges)) {
                        // The 72 record is read only when it is not already current, as happens
                        // after a spline edge that has read one record ahead.
                        if ((record.CodeStr != 72)) {
                            this.ReadCurrentRecord();
                        }
                        if ((record.CodeStr != 72)) {
                            return false;
                        }
                        edgetype = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                        // A spline edge ends with the record after it already current, unless a
                        // fit-data count (files of version 24 and later) stands there.
                        recordAhead = ((edgetype == 4) && (version < 24));
                        DoubleArray knots = new DoubleArray();
                        DoubleArray weights = new DoubleArray();
                        // Type 1 builds a line, 2 an arc, 3 an ellipse and 4 a B-spline polyline;
                        // any other value returns false.
                        switch (edgetype) {
                            case 1:
                                vdLine line = new vdLine();
                                // Line edges need 10, 20, 11 and 21 in exactly this order, and
                                // both z values are set to 0.
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 10)) {
                                    return false;
                                }
                                line.StartPoint.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 20)) {
                                    return false;
                                }
                                line.StartPoint.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                line.StartPoint.z = 0;
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 11)) {
                                    return false;
                                }
                                line.EndPoint.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 21)) {
                                    return false;
                                }
                                line.EndPoint.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                line.EndPoint.z = 0;
                                curves.AddItem(line);
                                break;
                            case 2:
                                vdArc arc = new vdArc();
                                gPoint center = new gPoint();
                                double startangle;
                                double endangle;
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 10)) {
                                    return false;
                                }
                                center.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 20)) {
                                    return false;
                                }
                                center.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                center.z = 0;
                                arc.Center = center;
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 40)) {
                                    return false;
                                }
                                arc.Radius = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 50)) {
                                    return false;
                                }
                                // Angles arrive in degrees and are converted to radians with a
                                // literal approximation of pi.
                                startangle = ((this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) 
                                            * 3.1415926535898) 
                                            / 180);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 51)) {
                                    return false;
                                }
                                endangle = ((this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) 
                                            * 3.1415926535898) 
                                            / 180);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 73)) {
                                    return false;
                                }
                                // A 73 value other than 1 mirrors the arc: the new start is 2π
                                // minus the old end, and the new end is 2π minus the old start.
                                // For example, 30° to 90° becomes 270° to 330°, and then FixAngle
                                // normalizes both.
                                if ((int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any) 
                                            != 1)) {
                                    double tempAngle = ((2 * 3.1415926535898) 
                                                - endangle);
                                    endangle = ((2 * 3.1415926535898) 
                                                - startangle);
                                    startangle = tempAngle;
                                }
                                arc.StartAngle = MiviTro.Geometry.Globals.FixAngle(startangle);
                                arc.EndAngle = MiviTro.Geometry.Globals.FixAngle(endangle);
                                curves.AddItem(arc);
                                break;
                            case 3:
                                vdEllipse elli = new vdEllipse();
                                gPoint cen = new gPoint();
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 10)) {
                                    return false;
                                }
                                cen.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 20)) {
                                    return false;
                                }
                                cen.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                cen.z = 0;
                                elli.Center = cen;
                                gPoint majorpoint = new gPoint();
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 11)) {
                                    return false;
                                }
                                majorpoint.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 21)) {
                                    return false;
                                }
                                majorpoint.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                majorpoint.z = 0;
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 40)) {
                                    return false;
                                }
                                double percentage = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                // The 11/21 point is measured from the origin, so its angle gives
                                // MajorAngle and its length gives MajorLength; for example, (3, 4)
                                // gives a length of 5.
                                elli.MajorAngle = MiviTro.Geometry.Globals.GetAngle(new gPoint(0.0, 0.0, 0.0), majorpoint);
                                elli.MinorLength = 0;
                                elli.MajorLength = new gPoint(0.0, 0.0, 0.0).Distance3D(majorpoint);
                                // The code 40 ratio sets the minor length, capped at the major
                                // length: 0.5 with a major length of 5 gives 2.5, while 1.2 would
                                // give 6 and is cut to 5.
                                if (((percentage * elli.MajorLength) 
                                            > elli.MajorLength)) {
                                    elli.MinorLength = elli.MajorLength;
                                }
                                else {
                                    elli.MinorLength = (percentage * elli.MajorLength);
                                }
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 50)) {
                                    return false;
                                }
                                startangle = ((this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) 
                                            * 3.1415926535898) 
                                            / 180);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 51)) {
                                    return false;
                                }
                                endangle = ((this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) 
                                            * 3.1415926535898) 
                                            / 180);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 73)) {
                                    return false;
                                }
                                // A 73 value other than 1 mirrors the angles as for arcs, so 30°
                                // to 90° becomes 270° to 330°.
                                if ((int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any) 
                                            != 1)) {
                                    double tempAngle = startangle;
                                    startangle = ((2 * 3.1415926535898) 
                                                - endangle);
                                    endangle = ((2 * 3.1415926535898) 
                                                - tempAngle);
                                }
                                elli.StartAngle = MiviTro.Geometry.Globals.FixAngle(startangle);
                                elli.EndAngle = MiviTro.Geometry.Globals.FixAngle(endangle);
                                curves.AddItem(elli);
                                break;
                            case 4:
                                // The 94, 73 and 74 records are checked for their codes and
                                // parsed, but their values are discarded. Then 95 gives the knot
                                // count and 96 the control point count.
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 94)) {
                                    return false;
                                }
                                int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 73)) {
                                    return false;
                                }
                                int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 74)) {
                                    return false;
                                }
                                int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 95)) {
                                    return false;
                                }
                                int numknots = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                                this.ReadCurrentRecord();
                                if ((record.CodeStr != 96)) {
                                    return false;
                                }
                                int numcontrolpoints = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                                int knotloop;
                                // Knot values are read by position without checking their codes.
                                for (knotloop = 0; (knotloop < numknots); knotloop = (knotloop + 1)) {
                                    this.ReadCurrentRecord();
                                    knots.Add(this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()));
                                }
                                vdPolyline sp = new vdPolyline();
                                Vertexes conpoints = new Vertexes();
                                Vertex p = null;
                                // One record is read ahead before the control points. Each point
                                // then takes its 10 and 20 records plus an optional 42 weight, so
                                // the loop ends with the record after the last point current.
                                // Weights are kept only for points that had a 42 record.
                                this.ReadCurrentRecord();
                                for (knotloop = 0; (knotloop < numcontrolpoints); knotloop = (knotloop + 1)) {
                                    p = new Vertex();
                                    if ((record.CodeStr == 10)) {
                                        p.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    }
                                    this.ReadCurrentRecord();
                                    if ((record.CodeStr == 20)) {
                                        p.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    }
                                    this.ReadCurrentRecord();
                                    if ((record.CodeStr == 42)) {
                                        weights.Add(this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()));
                                        this.ReadCurrentRecord();
                                    }
                                    p.z = 0;
                                    conpoints.Add(p);
                                }
                                // The control points become a B-spline polyline that carries the
                                // knots and any weights read.
                                sp.VertexList = conpoints;
                                sp.SPlineFlag = VdConstSplineFlag.vdConstSPlineBSpline;
                                sp.Knots = knots;
                                sp.Weights = weights;
                                curves.AddItem(sp);
                                break;
                            default:
                                return false;
                        }
                        loopcounter = (loopcounter + 1);
                    }
                }
                // Unless a spline edge already left the next record current, one more record is
                // read to see what follows the loop.
                if ((recordAhead == false)) {
                    this.ReadCurrentRecord();
                }
                // A 97 record gives the source-object count. Each following 330 handle overwrites
                // hatchedhandle, so the last one is kept and the first non-330 record stays
                // current.
                if ((record.CodeStr == 97)) {
                    hatchentities = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                    this.ReadCurrentRecord();
                    while ((record.CodeStr == 330)) {
                        hatchedhandle = record.ValueStr;
                        this.ReadCurrentRecord();
                    }
                }
                // External loops and plain loops get union, while derived loops that are not
                // external get no operation.
                myhatch.PolyCurves.AddItem(curves);
                if ((externalboundary == true)) {
                    curves.Operation = ClippingOperation.OpUnion;
                }
                else {
                    if ((derivedboundary == true)) {
                        curves.Operation = ClippingOperation.OpNone;
                    }
                    else {
                        curves.Operation = ClippingOperation.OpUnion;
                    }
                }
            }
            // A single loop built from more than one curve switches the hatch to double mode;
            // MakeHatchValid is called only for hatches that are not in double mode.
            if (((numboundaries == 1) 
                        && ((myhatch.PolyCurves.Count == 1) 
                        && (myhatch.PolyCurves[0].Count > 1)))) {
                myhatch.HatchProperties.HatchMode = MiviTro.Render.vdRender.HatchingMethod.vdConstHatchModeDouble;
            }
            if ((myhatch.HatchProperties.HatchMode != MiviTro.Render.vdRender.HatchingMethod.vdConstHatchModeDouble)) {
                myhatch.PolyCurves.MakeHatchValid();
            }
            // Island detection is read from the record current after the last loop, and counts as
            // 0 when that record is not code 75. With 0, every loop that has an operation is
            // unioned; with 2, those loops are XORed; any other value keeps the per-loop choices.
            int islandDetection = 0;
            if ((record.CodeStr == 75)) {
                islandDetection = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
            }
            if ((islandDetection == 0)) {
                foreach (vdCurves icurves in myhatch.PolyCurves) {
                    if ((icurves.Operation != ClippingOperation.OpNone)) {
                        icurves.Operation = ClippingOperation.OpUnion;
                    }
                }
            }
            else {
                if ((islandDetection == 2)) {
                    foreach (vdCurves icurves in myhatch.PolyCurves) {
                        if ((icurves.Operation != ClippingOperation.OpNone)) {
                            icurves.Operation = ClippingOperation.OpXOR;
                        }
                    }
                }
            }
            // If the curves still fail IsHatchValid, the hatch falls back to double mode and every
            // loop, including the OpNone ones, is set to union.
            if (((myhatch.HatchProperties != null) 
                        && (myhatch.PolyCurves.IsHatchValid() == false))) {
                myhatch.HatchProperties.HatchMode = MiviTro.Render.vdRender.HatchingMethod.vdConstHatchModeDouble;
                int l;
                for (l = 0; (l < myhatch.PolyCurves.Count); l = (l + 1)) {
                    myhatch.PolyCurves[l].Operation = ClippingOperation.OpUnion;
                }
            }
            return true;
        }
        /// <summary>
        /// Reads hatch pattern lines, starting from the current record that holds their count, and
        /// appends one grPatternLine per line to the hatch pattern. Each line must supply 53, 43,
        /// 44, 45, 46 and 79 in this order. The first code that does not fit ends reading and stays
        /// current, while lines already added are kept. The method returns true in every case.
        /// </summary>
        private bool AddPatternData(vdPolyhatch myhatch, string name) {
            DxfRecord record = this.CurrentRecord;
            int numlines = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
            int dashlengths;
            int patternline;
            for (patternline = 0; (patternline < numlines); patternline = (patternline + 1)) {
                this.ReadCurrentRecord();
                if ((record.CodeStr != 53)) {
                    break;
                }
                // The angle is converted from degrees to radians, so 90 gives about 1.5708.
                double patternangle = ((this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) 
                            * 3.1415926535898) 
                            / 180);
                this.ReadCurrentRecord();
                if ((record.CodeStr != 43)) {
                    break;
                }
                double xorigin = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                this.ReadCurrentRecord();
                if ((record.CodeStr != 44)) {
                    break;
                }
                double yorigin = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                this.ReadCurrentRecord();
                if ((record.CodeStr != 45)) {
                    break;
                }
                double xoffset = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                this.ReadCurrentRecord();
                if ((record.CodeStr != 46)) {
                    break;
                }
                double yoffset = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                this.ReadCurrentRecord();
                if ((record.CodeStr != 79)) {
                    break;
                }
                // Code 79 gives the dash count; the dash values then follow and are read by
                // position without checking their codes, and a count of zero gives an empty array.
                dashlengths = int.Parse(record.ValueStr, System.Globalization.NumberStyles.Any);
                System.Collections.Generic.List<double> dashlist = new System.Collections.Generic.List<double>();
                int i;
                for (i = 0; (i < dashlengths); i = (i + 1)) {
                    this.ReadCurrentRecord();
                    dashlist.Add(this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()));
                }
                double[] dashes = dashlist.ToArray();
                myhatch.HatchProperties.HatchPattern.PatternLines.AddItem(new grPatternLine(patternangle, xorigin, yorigin, xoffset, yoffset, dashes, false));
            }
            return true;
        }
        /// <summary>
        /// Reads a table entity up to the next code 0 record and adds it as a vdInsert of the block
        /// named by code 2, placed at the point from codes 10/20/30. Shared entity properties go to
        /// IsCommonProperty first, and only records it does not take reach the switch. If no block
        /// is found, or the block has no entities, the insert is still added but gets no block or
        /// insertion point.
        /// </summary>
        private void AddTable(vdEntities addto) {
            string layoutname = "";
            DxfRecord record = this.CurrentRecord;
            vdInsert table = new vdInsert();
            // The insert is tied to MainDoc and given defaults and figure values before any record
            // is read, so common properties parsed in the loop are applied over those defaults.
            table.SetUnRegisterDocument(MainDoc);
            table.setDocumentDefaults();
            this.InitFigureValues(table, addto);
            gPoint sp = new gPoint();
            string name = "";
            do  {
                this.ReadCurrentRecord();
                if ((this.IsCommonProperty(table, record, false) == false)) {
                    switch (System.Convert.ToInt16(record.CodeStr)) {
                        case 10:
                            sp.x = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 20:
                            sp.y = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 30:
                            sp.z = this.ReadDouble(record.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 2:
                            name = record.ValueStr;
                            break;
                        case 67:
                            if ((record.ValueStr.Trim() == "1") 
                                        && (layoutname == "")) {
                                layoutname = MainDoc.LayOuts[0].Name;
                            }
                            break;
                    }
                }
            }
            while ((record.CodeStr != 0));
            if ((name != "")) {
                string realname = "";
                // Names starting with * get that prefix replaced, so *T12 becomes VD_ANONYM_T12.
                if (name.StartsWith("*")) {
                    realname = ("VD_ANONYM_" 
                                + name.Substring(1, (name.Length - 1)));
                }
                else {
                    realname = name;
                }
                // blockslist may map the name to another block name. The lookup then tries the
                // converted name, then the mapped name, then the raw code 2 name, and stops at the
                // first block found.
                string newname = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, realname, "m_handle", "m_name");
                vdBlock block1 = null;
                if ((realname == null)) {
                    realname = "";
                }
                if ((realname != null)) {
                    block1 = MainDoc.Blocks.FindName(realname);
                }
                if (((newname != null) 
                            && (block1 == null))) {
                    block1 = MainDoc.Blocks.FindName(newname);
                }
                if (((name != null) 
                            && (block1 == null))) {
                    block1 = MainDoc.Blocks.FindName(name);
                }
                // Blocks without entities are not attached.
                if (((block1 != null) 
                            && (block1.Entities.Count > 0))) {
                    table.Block = block1;
                    table.InsertionPoint = sp;
                }
            }
            // The insert goes into the layout named through code 67 when that layout exists, and
            // otherwise into addto.
            vdLayout addtolayout = MainDoc.LayOuts.FindName(layoutname);
            if ((addtolayout != null)) {
                addtolayout.Entities.AddItem(table);
            }
            else {
                addto.AddItem(table);
            }
        }
    }
}
