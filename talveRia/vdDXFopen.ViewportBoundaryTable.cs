/*
 * Reads viewport, hatch boundary, hatch pattern and table entities from the shared DXF record
 * stream into the MainDoc model. Each method starts from the record that is current when it is
 * called and advances with ReadCurrentRecord, leaving the stream positioned for its caller.
 * AddViewport either writes view settings onto a layout or builds, registers and places a new
 * vdViewport. AddBoundaryPath and AddPatternData each fill one section of an existing polyhatch,
 * and AddTable builds a block insert. Items that need objects read later are queued in
 * VisualStylelist or Resolvetypes.
 */
using System;
using System.Collections.Generic;
using System.Globalization;

using MiviTro.Geometry;
using MiviTro.Geometry.GpcWrapper;
using MiviTro.Render;

using MiviTro.Professional.Constants;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;

using MiviTro.DrawElements;


namespace talveRia {

    /// <summary>
    /// A DXF file importer.
    /// </summary>
    public partial class vdDXFopen {

        /// <summary>
        /// Reads viewport records up to the next code 0 record. With islayout true, the values go
        /// onto a layout and no figure is made; otherwise they go into a new vdViewport that is
        /// registered and added to a layout or to addto. Returns false only when an owner record
        /// names no known layout, after the rest of the entity has been skipped.
        /// </summary>
        private bool AddViewport(vdEntities addto, bool islayout) {
            vdLayout idoc = null;
            vdViewport fig = null;
            // In layout mode fig stays null; every unguarded use of fig below sits in the
            // non-layout branches.
            if (islayout) {
                idoc = addto.Owner as vdLayout;
            } else {
                fig = new vdViewport();
            }
            gPoint center = new gPoint();
            // Vdir[0..2] take the view direction from codes 16/26/36. HasXprops may also write to
            // it: Vdir[3] then carries a twist value, and Vdir[0] set to -1001 makes this method
            // return at once.
            double[] Vdir = new double[4];
            gPoint Viewcenter = new gPoint();
            gPoint Viewtarget = new gPoint();
            // Viewdir receives code 45 and later becomes ViewSize. It starts at 0, so with no code
            // 45 a layout gets a view size of 0, because 0 passes the >= 0 test below.
            double Viewdir = 0, height = 0, width = 0, Fleangth = 0, Twist = 0;
            string layer = "", tostring = "",
                    clippath = "",
                    viewpjandle = "";
            // Starts at 1, so a viewport is turned off only when a code 68 record explicitly gives
            // 0.
            int vpstatus = 1;
            long viewmode = 0;
            short Color = 0;
            bool PersProjection = false;
            bool IsOn = false;
            // The loop reads this local after each ReadCurrentRecord call, so it relies on that
            // call updating the same record object rather than replacing it.
            DxfRecord CurrentRecord = this.CurrentRecord;
            string VisualStyleHandle="";
            do {

                // The read happens first, so the record current on entry, the entity's start
                // marker, is never parsed here.
                ReadCurrentRecord();
                switch (CurrentRecord.CodeStr) {
                    case 330:
                        // Code 330 outside a 102 group is taken as the owner. Its value is looked
                        // up by name among the layouts, and an unknown owner makes the rest of the
                        // entity be skipped up to the next code 0 record.
                        if (!IsOn) {
                            tostring = CurrentRecord.ValueStr;
                            if (MainDoc.LayOuts.FindName(tostring) == null) {
                                while (CurrentRecord.CodeStr != 0) {
                                    ReadCurrentRecord();
                                }
                                return false;
                            }
                        }
                        break;
                    case 102:
                        // Each 102 record opens or closes a group, so IsOn is true between a pair
                        // and any 330 records inside the group are ignored.
                        IsOn = !IsOn;
                        break;
                    // Codes 10/20/30 give the viewport's placement centre, used only for
                    // standalone viewports. Codes 12/22 give the target that becomes ViewCenter,
                    // and 17/27/37 give the point the view matrix is translated from.
                    case 10:
                        center.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        center.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        center.z = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 12:
                        Viewtarget.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 22:
                        Viewtarget.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 45:
                        Viewdir = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 40:
                        // Width and height are applied only to a standalone viewport; height also
                        // serves as the layout's view size when Viewdir is negative.
                        width = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        height = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        Fleangth = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 51:
                        Twist = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 90:
                        // Only bit 0 of code 90 is tested: values 1 or 3 turn perspective on,
                        // while 2 leaves it off.
                        PersProjection = (int.Parse(CurrentRecord.ValueStr, NumberStyles.Any) & 0x01) == 1;
                        break;
                    case 8:
                        layer = CurrentRecord.ValueStr;
                        break;
                    case 16:
                        Vdir[0] = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 26:
                        Vdir[1] = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 36:
                        Vdir[2] = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 17:
                        Viewcenter.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 27:
                        Viewcenter.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 37:
                        Viewcenter.z = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 281:
                        // The raw code 281 value is kept here and mapped to a render mode after
                        // the loop.
                        viewmode = long.Parse(CurrentRecord.ValueStr);
                        break;
                    case 340:
                        clippath = CurrentRecord.ValueStr;
                        break;
                    case 331:
                    case 341:
                        // Both 331 and 341 handles are resolved as layers. A resolved name goes
                        // into the frozen list only for a standalone viewport, and unresolved
                        // handles are dropped.
                        vdLayer vlayer = MainDoc.FindFromHandle(new vdHandle(CurrentRecord.ValueStr), typeof(vdLayer)) as vdLayer;
                        if (vlayer != null) {
                            if (fig != null) fig.FrozenLayerList.AddItem(vlayer.Name);
                        }
                        break;
                    case 348:
                        // Only the handle is kept; it is paired with the target object after the
                        // loop and resolved through VisualStylelist.
                        VisualStyleHandle = CurrentRecord.ValueStr;
                        break;
                    case 68:
                        vpstatus = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 5:
                        viewpjandle = CurrentRecord.ValueStr;
                        break;
                    case 62:
                        // The colour index passes through fixcolor and is stored later as the
                        // figure's OldColorIndex.
                        Color = fixcolor(short.Parse(CurrentRecord.ValueStr));
                        break;
                    case 1001:
                        // HasXprops consumes extended data for as long as 1001 groups follow. For
                        // version 14 and earlier, the view size and centre it wrote onto the
                        // layout or viewport override the values from codes 45 and 12/22.
                        if (islayout) {
                            do {
                                HasXprops(idoc, Vdir, CurrentRecord, new gPoint());
                                if (version <= 14) {
                                    Viewdir = idoc.ViewSize;
                                    Viewtarget = idoc.ViewCenter;
                                }
                            } while (CurrentRecord.CodeStr == 1001);
                        } else {
                            do {
                                HasXprops(fig, Vdir, CurrentRecord, Viewcenter);
                                // This early return happens before any settings are applied, so
                                // nothing is registered or added for the viewport.
                                if (Vdir[0] == -1001) return true;
                                if (version <= 14) {
                                    Viewdir = fig.ViewSize;
                                    Viewtarget = fig.ViewCenter;
                                    Twist = Vdir[3];
                                }
                            } while (CurrentRecord.CodeStr == 1001);
                        }
                        break;
                    case 67:
                        // Code 67 with value 1 marks paper space. If no owner name has been read
                        // yet, the entity is assigned to the first layout by that layout's name.
                        if (CurrentRecord.ValueStr.Trim() == "1") {
                            if (tostring == "") {
                                tostring = MainDoc.LayOuts[0].Name;
                            }
                        }
                        break;
                }

            } while (CurrentRecord.CodeStr != 0);
            // The vector is built after the loop so that direction values written by HasXprops are
            // included.
            Vector DirVector = new Vector(Vdir[0], Vdir[1], Vdir[2]);
            // In perspective mode, the translation point moves by one full direction vector before
            // the matrix is built. For example, a point (0,0,0) with direction (0,0,10) becomes
            // (0,0,10).
            if (PersProjection) Viewcenter += (gPoint)DirVector;
            if (islayout) {
                // For version above 14, the owner name from code 330 or 67 picks the layout,
                // replacing the owner of addto. If that lookup finds nothing, the layout named by
                // activehandle is tried.
                if (version > 14) {
                    idoc = MainDoc.LayOuts.FindName(tostring);
                }
                if (idoc == null) {
                    idoc = MainDoc.LayOuts.FindName(activehandle);
                }
                if (idoc != null) {
                    idoc.ViewCenter = Viewtarget;
                    // A negative Viewdir falls back to the code 41 height, so Viewdir -1 with
                    // height 20 gives a view size of 20.
                    if (Viewdir >= 0) {
                        idoc.ViewSize = Viewdir;
                    } else {
                        idoc.ViewSize = height;
                    }
                    // Values 3 and 4 both map to Shade, and 5 and 6 both map to ShadeOn. Any value
                    // outside 0 to 6 gives Wire2d, the same as 0.
                    switch (viewmode) {
                        case 0: idoc.RenderMode = vdRender.Mode.Wire2d; break;
                        case 1: idoc.RenderMode = vdRender.Mode.Wire3d; break;
                        case 2: idoc.RenderMode = vdRender.Mode.Hide; break;
                        case 3: idoc.RenderMode = vdRender.Mode.Shade; break;
                        case 4: idoc.RenderMode = vdRender.Mode.Shade; break;
                        case 5: idoc.RenderMode = vdRender.Mode.ShadeOn; break;
                        case 6: idoc.RenderMode = vdRender.Mode.ShadeOn; break;
                        default: idoc.RenderMode = vdRender.Mode.Wire2d; break;
                    }
					if (VisualStyleHandle != "") {
						// The pairing is queued so the handle can be resolved once visual style
						// objects exist.
						VisualStylelist.AddItem(new VisualStyleDict(VisualStyleHandle, idoc));
					}
                    // The order of steps matters. The matrix first translates the view point to
                    // the origin, then aligns to the view direction's coordinate system, then
                    // rotates about the view axis by the twist, which is converted from degrees.
                    // Here DirVector is passed without normalising.
                    Matrix mat = new Matrix();
                    mat.TranslateMatrix(-Viewcenter.x, -Viewcenter.y, -Viewcenter.z);
                    mat.ApplyWCS2ECS(DirVector);
                    mat.RotateZMatrix(Globals.DegreesToRadians(Twist));
                    idoc.World2ViewMatrix = mat;
                    // Perspective is reset to off first, so a layout that is reused keeps no
                    // earlier perspective setting unless bit 0 of code 90 was set.
                    idoc.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectOFF;
                    if (PersProjection) {
                        idoc.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
                    }
                    // The lens angle is computed in degrees as 2·atan(36/(2·f))·57.2957…, so f =
                    // 50 gives 2·atan(0.36) ≈ 0.691 rad ≈ 39.6°. A length of 0 or less leaves the
                    // lens angle as it was.
                    idoc.FocalLength = 1;
                    if (Fleangth > 0)
                        idoc.LensAngle = 2 * Math.Atan(36.0 / (2.0 * Fleangth)) * 57.295779513082195;
                    // The layout becomes the active one unless tilemode is "1".
                    if (!tilemode.Equals("1")) MainDoc.ActiveLayOut = idoc;
                    idoc.SpaceMode = VdConstSpaceMode.SPACEMOD_PAPER;
                }
            } else {
                // The viewport is attached to MainDoc without registration and given defaults and
                // addto's initial values. It is registered under its own handle only at the end.
                fig.SetUnRegisterDocument(MainDoc);
                fig.setDocumentDefaults();
                InitFigureValues(fig, addto);

                fig.ViewCenter = Viewtarget;
                fig.ViewSize = Viewdir;
                fig.Center = center;
                fig.Layer = MainDoc.Layers.FindName(ConvertString(layer));

                Matrix mat = new Matrix();
                mat.TranslateMatrix(-Viewcenter.x, -Viewcenter.y, -Viewcenter.z);
                // Unlike the layout branch, the direction is normalised before the
                // coordinate-system alignment.
                DirVector.Normalize();
                mat.ApplyWCS2ECS(DirVector);
                mat.RotateZMatrix(Globals.DegreesToRadians(Twist));
                fig.World2ViewMatrix = mat;
                if (PersProjection) {
                    fig.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
                }
                fig.FocalLength = 1;
                if (Fleangth > 0)
                    fig.LensAngle = 2 * Math.Atan(36.0 / (2.0 * Fleangth)) * 57.295779513082195;
                // Only status 0 turns the viewport off; any other value leaves the default.
                if (vpstatus == 0) fig.IsOn = false;
                switch (viewmode) {
                    case 0: fig.RenderMode = vdRender.Mode.Wire2d; break;
                    case 1: fig.RenderMode = vdRender.Mode.Wire3d; break;
                    case 2: fig.RenderMode = vdRender.Mode.Hide; break;
                    case 3: fig.RenderMode = vdRender.Mode.Shade; break;
                    case 4: fig.RenderMode = vdRender.Mode.Shade; break;
                    case 5: fig.RenderMode = vdRender.Mode.ShadeOn; break;
                    case 6: fig.RenderMode = vdRender.Mode.ShadeOn; break;
                    default: fig.RenderMode = vdRender.Mode.Wire2d; break;
                }
				if (VisualStyleHandle != "") {
					VisualStylelist.AddItem(new VisualStyleDict(VisualStyleHandle, fig));
				}
                fig.Width = width;
                fig.Height = height;
                // A clip handle is set only when a code 340 record was present.
                if (clippath != "") {
                    fig.SetClipHandle(new vdHandle(clippath));
                }
                // Registering under the code 5 handle lets later records refer to this viewport.
                fig.PenColor.OldColorIndex = Color;
                MainDoc.RegisterObjectHandle(fig, new vdHandle(viewpjandle));
                // The owner name picks a layout whose entities receive the viewport; if no such
                // layout exists, it goes into addto instead.
                vdLayout lay = MainDoc.LayOuts.FindName(tostring);
                if (lay != null) {
                    lay.Entities.AddItem(fig);
                } else {
                    addto.AddItem(fig);
                }
            }
            return true;
        }

        /// <summary>
        /// Reads a hatch's boundary paths, starting with the current record holding the path count.
        /// Each path becomes one vdCurves added to myhatch.PolyCurves with a clipping Operation.
        /// Returns false as soon as a record code is out of sequence, and paths already added stay
        /// in the hatch. hatchentities and hatchedhandle receive the source-object count and
        /// handle.
        /// </summary>
        private bool AddBoundaryPath(vdPolyhatch myhatch, ref int hatchentities, ref string hatchedhandle) {
            DxfRecord CurrentRecord = this.CurrentRecord;
            int NumOfPaths = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
            int pathno = 0, curvetype;
            int numofedges, hatchstyle = 0;
            ReadCurrentRecord();
            while (pathno < NumOfPaths) {
                vdCurves curves = new vdCurves();
                bool recordAhead = false;

                // Every path must begin with a code 92 flags record. Bit 2 selects a polyline
                // path, bit 16 gives XOr and bit 8 gives Difference, so 18 (16+2) is a polyline
                // path combined by XOr.
                if (CurrentRecord.CodeStr != 92) return false;
                pathno++;


                int bps = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
                bool IsOuterCurve = (bps & 16) == 16, IsExternalCurve = (bps & 8) == 8;
                if ((bps & 2) == 2) {

                    vdPolyline zer0pline = new vdPolyline();
                    bool hasbulge;
                    int NumOfVertexes = new int();

                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 72) return false;
                    // A code 72 value of 1 means each vertex carries a bulge; a code 73 value of 1
                    // closes the polyline.
                    hasbulge = (int.Parse(CurrentRecord.ValueStr, NumberStyles.Any) == 1);

                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 73) return false;
                    if (int.Parse(CurrentRecord.ValueStr, NumberStyles.Any) == 1) {
                        zer0pline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    }

                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 93) return false;
                    NumOfVertexes = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
                    // A count of 0 is raised to 1, so one vertex is still read.
                    if (NumOfVertexes == 0) NumOfVertexes = 1;



                    // Vertex records are read by position without checking their codes: x, then y,
                    // then a bulge when hasbulge is set. Three vertices with bulges therefore take
                    // nine records.
                    for (int i = 0; i < NumOfVertexes; i++) {
                        Vertex vertex = new Vertex();
                        ReadCurrentRecord();
                        vertex.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        ReadCurrentRecord();
                        vertex.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        vertex.z = 0;
                        if (hasbulge) {
                            ReadCurrentRecord();
                            vertex.Bulge = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                        }
                        zer0pline.VertexList.Add(vertex);
                    }


                    curves.AddItem(zer0pline);
                } else {
                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 93) return false;
                    numofedges = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
                    for (int j = 0; j < numofedges; j++) {
                        // The read is skipped when a code 72 record is already current, which
                        // happens after a spline edge has read one record ahead.
                        if (CurrentRecord.CodeStr != 72) ReadCurrentRecord();
                        if (CurrentRecord.CodeStr != 72) return false;
                        curvetype = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
                        // A spline edge ends with the record after it already current, unless a
                        // fit-data count (files of version 24 and later) stands there.
                        recordAhead = (curvetype == 4 && version < 24);

                        DoubleArray knotvals = new DoubleArray(), Weightvals = new DoubleArray();
                        vdPolyline arb_NURBSGEL = null;
                        Vertexes arb_NURBSVertices = null;
                        Vertex umver = null;
                        gPoint center;
                        switch (curvetype) {
                            case 1:
                                vdLine vdLine;
                                vdLine = new vdLine();

                                // A line edge needs 10, 20, 11 and 21 in exactly that order; z is
                                // fixed at 0 for both ends.
                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 10) return false;
                                vdLine.StartPoint.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 20) return false;
                                vdLine.StartPoint.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                vdLine.StartPoint.z = 0;

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 11) return false;
                                vdLine.EndPoint.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 21) return false;
                                vdLine.EndPoint.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                vdLine.EndPoint.z = 0;

                                curves.AddItem(vdLine);

                                break;

                            case 2:
                                vdArc vdArc;
                                vdArc = new vdArc();
                                center = new gPoint();

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 10) return false;
                                center.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 20) return false;
                                center.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                center.z = 0;
                                vdArc.Center = center;

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 40) return false;
                                vdArc.Radius = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 50) return false;
                                double carb, carb1;
                                // The angle is converted from degrees to radians by multiplying by
                                // π/180.
                                carb = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334;

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 51) return false;
                                carb1 = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334;

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 73) return false;
                                // When code 73 is not 1, the angles are mirrored and swapped:
                                // start becomes 2π − end and end becomes 2π − start. A start of
                                // 30° and end of 90° therefore become 270° and 330° before
                                // FixAngle normalises them.
                                if (!(int.Parse(CurrentRecord.ValueStr, NumberStyles.Any) == 1)) {
                                    double caerb = 6.2831853071796 - carb1;
                                    carb1 = 6.2831853071796 - carb;
                                    carb = caerb;
                                }

                                vdArc.StartAngle = Globals.FixAngle(carb);
                                vdArc.EndAngle = Globals.FixAngle(carb1);
                                curves.AddItem(vdArc);

                                break;
                            case 3: //vdEllipse
                                vdEllipse vdEllipse;
                                vdEllipse = new vdEllipse();
                                center = new gPoint();

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 10) return false;
                                center.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 20) return false;
                                center.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                center.z = 0;
                                vdEllipse.Center = center;
                                // Dir, from codes 11/21, is the major-axis endpoint relative to
                                // the centre. Its angle gives MajorAngle and its length gives
                                // MajorLength.
                                gPoint Dir = new gPoint();
                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 11) return false;
                                Dir.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 21) return false;
                                Dir.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                Dir.z = 0;

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 40) return false;
                                double majlength;
                                majlength = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                vdEllipse.MajorAngle = Globals.GetAngle(new gPoint(0, 0, 0), Dir);

                                vdEllipse.MinorLength = 0;

                                vdEllipse.MajorLength = new gPoint(0, 0, 0).Distance3D(Dir);
                                // Code 40 scales the major length into the minor length, capped at
                                // the major length. With Dir (3,4), the major length is 5: a ratio
                                // of 0.5 gives 2.5, while 1.2 would give 6 and is capped to 5.
                                if (majlength * vdEllipse.MajorLength > vdEllipse.MajorLength) {
                                    vdEllipse.MinorLength = vdEllipse.MajorLength;
                                } else {
                                    vdEllipse.MinorLength = majlength * vdEllipse.MajorLength;
                                }
                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 50) return false;
                                carb = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()) * 3.1415926535898 / 180.0;

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 51) return false;
                                carb1 = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()) * 3.1415926535898 / 180.0;

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 73) return false;
                                // The same mirroring as for arcs applies, with start = 2π − end
                                // and end = 2π − start.
                                if (!(int.Parse(CurrentRecord.ValueStr, NumberStyles.Any) == 1)) {
                                    double caerb = carb;
                                    carb = 6.2831853071796 - carb1;
                                    carb1 = 6.2831853071796 - caerb;
                                }


                                vdEllipse.StartAngle = Globals.FixAngle(carb);
                                vdEllipse.EndAngle = Globals.FixAngle(carb1);

                                curves.AddItem(vdEllipse);

                                break;

                            case 4:

                                // A spline edge needs codes 94, 73, 74, 95 and 96 in this order;
                                // the counts from 95 and 96 drive the knot and control-point reads
                                // that follow.
                                ReadCurrentRecord();

                                if (CurrentRecord.CodeStr != 94) return false;
                                int Degree = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 73) return false;
                                int isRational = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 74) return false;
                                int isPeriodic = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 95) return false;
                                int Elemknots = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);

                                ReadCurrentRecord();
                                if (CurrentRecord.CodeStr != 96) return false;
                                int CtrPoints = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);

                                // Knot values are read by position without checking their codes.
                                for (int k = 0; k < Elemknots; k++) {
                                    ReadCurrentRecord();
                                    knotvals.Add(ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()));
                                }

                                arb_NURBSGEL = new vdPolyline();
                                arb_NURBSVertices = new Vertexes();
                                umver = null;

                                // This loop reads one record ahead. Each control point checks for
                                // 10, then 20, then an optional 42. A missing code leaves that
                                // coordinate at its default but still advances, and a weight is
                                // added only when a 42 record is present. After the last point,
                                // the following record is already current.
                                ReadCurrentRecord();
                                for (int cp = 0; cp < CtrPoints; cp++) {
                                    umver = new Vertex();

                                    if (CurrentRecord.CodeStr == 10) {
                                        umver.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                    }
                                    ReadCurrentRecord();

                                    if (CurrentRecord.CodeStr == 20) {
                                        umver.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                                    }
                                    ReadCurrentRecord();

                                    if (CurrentRecord.CodeStr == 42) {
                                        Weightvals.Add(ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()));
                                        ReadCurrentRecord();
                                    }
                                    umver.z = 0;
                                    arb_NURBSVertices.Add(umver);
                                }
                                arb_NURBSGEL.VertexList = arb_NURBSVertices;
                                // The vertices act as spline control points, with the collected
                                // knots and weights attached.
                                arb_NURBSGEL.SPlineFlag = VdConstSplineFlag.SFlagCONTROLPOINTS;
                                arb_NURBSGEL.Knots = knotvals;
                                arb_NURBSGEL.Weights = Weightvals;

                                curves.AddItem(arb_NURBSGEL);

                                break;

                            default:
                                // Any edge type other than 1 to 4 aborts the whole read with
                                // false.
                                return false;
                        }
                    }

                }

                // After the path's last field, an optional code 97 count is followed by 330
                // handles. Each handle overwrites hatchedhandle, so only the last one remains.
                if (!recordAhead) ReadCurrentRecord();
                if (CurrentRecord.CodeStr == 97) {	// Number of source "Bondary Objects"
                    hatchentities = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
                    ReadCurrentRecord();
                    while (CurrentRecord.CodeStr == 330) { // "Source Boundary Objects" handle(s).
                        hatchedhandle = CurrentRecord.ValueStr;
                        ReadCurrentRecord();
                    }
                }
                myhatch.PolyCurves.AddItem(curves);
                // Bit 16 is tested before bit 8, so flags 24 still give XOr.
                if (IsOuterCurve) {
                    curves.Operation = ClippingOperation.XOr;
                } else {
                    if (IsExternalCurve) {
                        curves.Operation = ClippingOperation.Difference;
                    } else {
                        curves.Operation = ClippingOperation.XOr;
                    }
                }
            }
            // A hatch with a single path of several curves is switched to linear hatching. Only a
            // non-linear hatch is passed to MakeHatchValid.
            if (NumOfPaths == 1 && myhatch.PolyCurves.Count == 1 && myhatch.PolyCurves[0].Count > 1) {
                myhatch.HatchProperties.HatchMode = vdRender.HatchingMethod.Linear;
            }
            if (myhatch.HatchProperties.HatchMode != vdRender.HatchingMethod.Linear) {
                myhatch.PolyCurves.MakeHatchValid();
            }
            // If code 75 is absent, hatchstyle stays 0 and is handled as style 0. Style 0 sets XOr
            // and style 2 sets Union, leaving Difference curves unchanged in both cases; any other
            // style keeps the operations set per path.
            if (CurrentRecord.CodeStr == 75) {
                hatchstyle = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
            }
            if (hatchstyle == 0) {
                foreach (vdCurves curves in myhatch.PolyCurves) {
                    if (curves.Operation == ClippingOperation.Difference) continue;
                    curves.Operation = ClippingOperation.XOr;
                }
            } else {
                if (hatchstyle == 2) {
                    foreach (vdCurves curves in myhatch.PolyCurves) {
                        if (curves.Operation == ClippingOperation.Difference) continue;
                        curves.Operation = ClippingOperation.Union;
                    }
                }
            }
            // As a last step, a hatch that is still invalid is made linear, and every path,
            // including Difference ones, is set to XOr.
            if (myhatch.HatchProperties != null && !myhatch.PolyCurves.IsHatchValid()) {
                myhatch.HatchProperties.HatchMode = vdRender.HatchingMethod.Linear;
                for (int curvesno = 0; curvesno < myhatch.PolyCurves.Count; curvesno++) {
                    myhatch.PolyCurves[curvesno].Operation = ClippingOperation.XOr;
                }
            }

            return true;
        }
        /// <summary>
        /// Reads hatch pattern lines, starting with the current record holding their count. Each
        /// line needs codes 53 (angle in degrees), 43/44 (base point), 45/46 (offset) and 79 (dash
        /// count), followed by that many dash lengths read by position. A wrong code stops the loop
        /// with that record left current, keeping the lines already added. Always returns true.
        /// </summary>
        private bool AddPatternData(vdPolyhatch myhatch, string name) {
            DxfRecord CurrentRecord = this.CurrentRecord;

            double LineAngle, BaseVal, BaseVal2, Offset1, Offset2;


            double org_x = 0;
            double org_y = 0;

            {
                int numOfPatterLines = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);

                for (int i = 0; i < numOfPatterLines; i++) {
                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 53) break;
                    LineAngle = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334;
                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 43) break;
                    BaseVal = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 44) break;
                    BaseVal2 = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 45) break;
                    Offset1 = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 46) break;
                    Offset2 = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());

                    ReadCurrentRecord();
                    if (CurrentRecord.CodeStr != 79) break;
                    int numofdashes = int.Parse(CurrentRecord.ValueStr, NumberStyles.Any);
                    List<double> dashlist = new List<double>();
                    for (int j = 0; j < numofdashes; j++) {
                        ReadCurrentRecord();
                        dashlist.Add(ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat()));
                    }
                    double[] dashitems = dashlist.ToArray();

                    // The first line's base point becomes the origin, and every line is stored
                    // relative to it. Bases (2,3) and (5,3) give HatchOrigin (2,3) and relative
                    // bases (0,0) and (3,0). With no lines, the origin is (0,0).
                    if (i == 0) {
                        org_x = BaseVal;
                        org_y = BaseVal2;
                    }

                    myhatch.HatchProperties.HatchPattern.PatternLines.AddItem(
                        new grPatternLine(LineAngle,
                                            BaseVal - org_x,
                                            BaseVal2 - org_y,
                                            Offset1,
                                            Offset2,
                                            dashitems,
                                            false));

                }
            }
            myhatch.HatchProperties.HatchOrigin = new gPoint(org_x, org_y);

            return true;
        }
        /// <summary>
        /// Reads a table entity up to the next code 0 record and builds it as an insert of the
        /// table's block. The insert is always added to a layout or to addto, even when no block is
        /// found.
        /// </summary>
        private void AddTable(vdEntities addto) {
            string tostring = "";
            DxfRecord CurrentRecord = this.CurrentRecord;
            vdInsert fig;
            fig = new vdInsert();
            fig.SetUnRegisterDocument(MainDoc);
            fig.setDocumentDefaults();
            InitFigureValues(fig, addto);
            gPoint center = new gPoint();
            string BlockName = "";
            do {
                ReadCurrentRecord(true);
                // IsCommonProperty takes the shared entity properties first; only records it does
                // not handle reach the switch.
                if (!IsCommonProperty(fig, CurrentRecord, false)) {
                    switch (CurrentRecord.CodeStr) {
                        case 10:
                            center.x = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 20:
                            center.y = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 30:
                            center.z = ReadDouble(CurrentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 2:
                            BlockName = CurrentRecord.ValueStr;
                            break;
                        case 67:
                            if (CurrentRecord.ValueStr.Trim() == "1") {
                                if (tostring == "") {
                                    tostring = MainDoc.LayOuts[0].Name;
                                }
                            }
                            break;
                    }
                }
            } while (CurrentRecord.CodeStr != 0); // Next Record.

            // A name starting with "*" is rewritten with the VD_ANONYM_ prefix, so "*T5" becomes
            // "VD_ANONYM_T5". The lookup then tries this rewritten name, then a handle found for
            // it in blockslist, then the raw name.
            if (!string.IsNullOrEmpty(BlockName)) {

                string fixersalakaBlockName = "";
                if (BlockName.StartsWith("*")) {
                    fixersalakaBlockName = "VD_ANONYM_" + BlockName.Substring(1, BlockName.Length - 1);
                } else {
                    fixersalakaBlockName = BlockName;
                }
                if (fixersalakaBlockName == null) fixersalakaBlockName = "";

                string Handle2 = blockslist.SearchList(checkBlocksorLayout.DXFBlock, fixersalakaBlockName, "m_handle", "m_name");
                vdBlock bk = null;
                if (fixersalakaBlockName != null) bk = MainDoc.Blocks.FindName(fixersalakaBlockName);
                if (Handle2 != null && bk == null) bk = MainDoc.Blocks.FindName(Handle2);
                if (BlockName != null && bk == null) bk = MainDoc.Blocks.FindName(BlockName);
                if (bk != null) {
                    // The insertion point is set only when a block is found.
                    fig.InsertionPoint = center;
                    // A block that already has entities is linked now. An empty block found while
                    // blocks are still being read is queued in Resolvetypes under the insert's
                    // handle and the block's name. Once FinishedBlocks is set, an empty block
                    // leaves the insert without a block.
                    if (bk.Entities.Count > 0) {
                        fig.Block = bk;
                    } else {
                        if (!FinishedBlocks) Resolvetypes.AddItem(new DXFResolve(checkResolve.InvInsert, fig.Handle.ToStringValue(), bk.Name, -1));
                    }
                }
			}
			// The paper-space layout chosen through code 67 receives the insert; otherwise it goes
			// into addto.
			vdLayout lay = MainDoc.LayOuts.FindName(tostring);
			if (lay != null) {
				lay.Entities.AddItem(fig);
			} else {
				addto.AddItem(fig);
			}
		}
    }
}
