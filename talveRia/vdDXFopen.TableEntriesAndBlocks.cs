/*
 * Reads DXF table entries (dimension styles, viewports, views, named UCSs, block records) and
 * BLOCK section definitions into MainDoc. Each Add method starts at CurrentRecord and calls
 * ReadCurrentRecord in a loop, switching on the group code, until a group code 0 begins the next
 * object. AddblockRecord fills blockslist with name/handle pairs that Addblock later searches to
 * rename anonymous blocks and to spot layout blocks. References that cannot be settled yet go into
 * Resolvetypes, foundvport keeps later viewport entries from overwriting the model view, and
 * FixViews runs afterwards to link views to layouts through dictionaries. ConvertString re-encodes
 * names and text into the document's encoding.
 */
using System;
using System.Text;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.Components;
using System.Windows.Forms;
using MiviTro.Render;
using System.Globalization;




namespace talveRia
{
    public partial class vdDXFopen
    {
        /// <summary>
        /// Builds one dimension style from a DIMSTYLE table entry and adds it to MainDoc.DimStyles
        /// only if a name (code 2) was read. Arrow blocks and the text style are not set directly.
        /// They are queued as deferred resolves, because the blocks and styles they refer to may
        /// not be loaded yet.
        /// </summary>
        void AddDimStyle()
        {
            // Holds the shared current-record object. The loop tests record.CodeStr after each
            // ReadCurrentRecord without reassigning it, so it depends on ReadCurrentRecord
            // refilling this same object.
            DxfRecord record = CurrentRecord;
            // -1 means code 69 was never seen. Case 70 then leaves the background mask alone.
            int daudunits = -1;
            string name = "";
            // The sentinel "VDDIM_DEFAULT" stays in place unless code 5, 6 or 7 supplies an arrow
            // block name. After the loop this decides between resolving by name and resolving by
            // the 342/343/344 values.
            string dimblock = "VDDIM_DEFAULT";
            string dimblock1 = "";
            string dimblock2 = "";
            string dimblock3 = "";

            vdDimstyle pDimstyle = new vdDimstyle();
            // Ties the style to the document without registering it, so the handle from code 105
            // can be registered explicitly once it is read.
            pDimstyle.SetUnRegisterDocument(MainDoc);
            pDimstyle.setDocumentDefaults();
            // These defaults apply whenever the entry leaves out the matching group code. They are
            // set after setDocumentDefaults so they take precedence over it.
            pDimstyle.DimAunit = MiviTro.Geometry.AUnits.AUnitType.au_Decdegrees;
            pDimstyle.DimLunit = MiviTro.Geometry.LUnits.LUnitType.lu_Decimal;
            pDimstyle.DimAdec = 0;
            pDimstyle.DecimalPrecision = 2;
            pDimstyle.ArrowSize = 0.18;
            pDimstyle.TextHeight = 0.18;
            
            do
            {
                ReadCurrentRecord();
                switch (record.CodeStr)
                {
                    case 105:
                        MainDoc.RegisterObjectHandle(pDimstyle, new MiviTro.Professional.vdObjects.vdHandle(record.ValueStr));
                        break;
                    case 2:
                        name = record.ValueStr;
                        pDimstyle.Name = name;
                        break;
                    case 5:
                    case 6:
                    case 7:
                        dimblock = record.ValueStr;
                        break;
                    case 41:
                        // A negative arrow size is replaced by 1. Zero and positive values are
                        // kept as read.
                        pDimstyle.ArrowSize = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        if (pDimstyle.ArrowSize < 0)
                            pDimstyle.ArrowSize = 1;
                        break;
                    case 3:
                        pDimstyle.PostString = record.ValueStr;
                        break;
                    case 177:
                        pDimstyle.ExtLineColor.OldColorIndex = fixcolor(short.Parse(record.ValueStr));
                        break;
                    case 42:
                        pDimstyle.ExtLineDist2 = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 44:
                        pDimstyle.ExtLineDist1 = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 75:
                        // ExtLineVisible becomes true when the flag is 0, so a value of 1 hides
                        // the extension lines.
                        pDimstyle.ExtLineVisible = ((int.Parse(record.ValueStr, NumberStyles.Any)) == 0);
                        break;
                    case 76:
                        pDimstyle.ExtLineVisible = ((int.Parse(record.ValueStr, NumberStyles.Any)) == 0);
                        break;
                    case 40:
                        double nvalue = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        // A scale factor of 0 is changed to 1. For example, "0.0" becomes
                        // ScaleFactor 1 and "2.5" stays 2.5.
                        if (nvalue.Equals(0d))
                            nvalue = 1;
                        pDimstyle.ScaleFactor = nvalue;
                        break;
                    case 282:
                        pDimstyle.LineIsInvisible = ((int.Parse(record.ValueStr, NumberStyles.Any)) == 1);
                        break;
                    case 275:
                        // The raw integer is cast straight to the enum. Values outside the enum's
                        // members are stored unchecked.
                        pDimstyle.DimAunit = (MiviTro.Geometry.AUnits.AUnitType)(int.Parse(record.ValueStr, NumberStyles.Any));
                        break;
                    case 277:
                        pDimstyle.DimLunit = (MiviTro.Geometry.LUnits.LUnitType)(int.Parse(record.ValueStr, NumberStyles.Any));
                        break;
                    case 276:
                        // Maps the fraction format: 1 gives Diagonal, 2 gives NotStacked, and any
                        // other value, including 0, gives Horizontal.
                        int fr = (int.Parse(record.ValueStr, NumberStyles.Any));
                        if (fr == 1)
                            pDimstyle.FractionalType = FractionalTypeEnum.Diagonal;
                        else if (fr == 2)
                            pDimstyle.FractionalType = FractionalTypeEnum.NotStacked;
                        else pDimstyle.FractionalType = FractionalTypeEnum.Horizontal;
                        break;
                    case 179:
                        pDimstyle.DimAdec = short.Parse(record.ValueStr);
                        break;
                    case 71:
                        // The integer parse throws for text such as "1.0". The fallback then reads
                        // the value as a double and compares it with 1.
                        try
                        {
                            pDimstyle.DimTol = (int.Parse(record.ValueStr, NumberStyles.Any)) == 1;
                        }
                        catch (System.Exception)
                        {
                            pDimstyle.DimTol = (ReadDouble(record.ValueStr, Activator.GetNumberFormat()) == 1);
                        }
                        break;
                    case 47:
                        pDimstyle.DimTp = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 48:
                        pDimstyle.DimTm = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 49:
                        pDimstyle.ExtLineFixedLength = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 290:
                        pDimstyle.EnableExtLineFixedLength = ((int.Parse(record.ValueStr, NumberStyles.Any)) == 1);
                        break;
                    case 78:
                        pDimstyle.DimZin = (MiviTro.Geometry.LUnits.LZeroSuppression)(int.Parse(record.ValueStr, NumberStyles.Any));
                        break;
                    case 79:
                        pDimstyle.DimaZin = (MiviTro.Geometry.AUnits.AZeroSuppression)(int.Parse(record.ValueStr, NumberStyles.Any));
                        break;
                    case 176:
                        pDimstyle.DimLineColor.OldColorIndex = fixcolor(short.Parse(record.ValueStr));
                        break;
                    case 178:
                        pDimstyle.TextColor.OldColorIndex = fixcolor(short.Parse(record.ValueStr));
                        break;
                    case 140:
                        pDimstyle.TextHeight = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 77:
                        pDimstyle.TextVerJust = (VdConstDimTextVerJust)(int.Parse(record.ValueStr, NumberStyles.Any));
                        break;
                    case 73:
                        pDimstyle.TextHorRotation = (VdConstDimTextHorRot)(int.Parse(record.ValueStr, NumberStyles.Any));
                        break;
                    case 147:
                        pDimstyle.TextDist = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 144:
                        pDimstyle.LinearScaleFactor = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 271:
                        pDimstyle.DecimalPrecision = short.Parse(record.ValueStr);
                        break;
                    case 340:
                        // The text style is queued under pDimstyle.Name as it stands at this
                        // point. If code 340 comes before code 2, the entry is keyed by whatever
                        // name the style has then.
                        Resolvetypes.AddItem(new DXFResolve(checkResolve.DimStyleTextStyle, record.ValueStr, pDimstyle.Name, -1));
                        break;
                    case 173:
                        int tabmode = int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                    case 342:
                        dimblock1 = record.ValueStr;
                        break;
                    case 343:
                        dimblock2 = record.ValueStr;
                        break;
                    case 344:
                        dimblock3 = record.ValueStr;
                        break;
                    
                    case 172:
                        pDimstyle.LineForced = int.Parse(record.ValueStr, NumberStyles.Any) == 1;
                        break;
                    case 69:
                        daudunits = int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                    case 70:
                        // The mask is set only when code 69 came before this code 70 with a value
                        // of 1 or 2 and the file version is 18 or above. With 1 the mask colour is
                        // the background; with 2 this record's value is used as the colour index.
                        if (daudunits != -1 && daudunits != 0 && version >= 18)
                        {
                            if (daudunits == 1 || daudunits == 2)
                            {
                                pDimstyle.TextBackGroundMask = true;
                                vdColor color = new vdColor();
                                if (daudunits == 1)
                                    color.IsBackGround = true;
                                else color.OldColorIndex = short.Parse(record.ValueStr);
                                pDimstyle.TextBackGroundMaskColor = color;
                            }
                        }
                        break;
                    case 345:
                        {
                            // The linetype is looked up by handle immediately, so it is assigned
                            // only if a linetype with that handle is already registered; otherwise
                            // the property keeps its default.
                            vdLineType linetype = MainDoc.FindFromHandle(new MiviTro.Professional.vdObjects.vdHandle(record.ValueStr), typeof(vdLineType)) as vdLineType;
                            if (linetype != null)
                                pDimstyle.DimLineLineType = linetype;
                        }
                        break;
                    case 346:
                        {
                            vdLineType linetype = MainDoc.FindFromHandle(new MiviTro.Professional.vdObjects.vdHandle(record.ValueStr), typeof(vdLineType)) as vdLineType;
                            if (linetype != null)
                                pDimstyle.ExtLineLineType1 = linetype;
                        }
                        break;
                    case 347:
                        {
                            vdLineType linetype = MainDoc.FindFromHandle(new MiviTro.Professional.vdObjects.vdHandle(record.ValueStr), typeof(vdLineType)) as vdLineType;
                            if (linetype != null)
                                pDimstyle.ExtLineLineType2 = linetype;
                        }
                        break;
                    case 371:
                        pDimstyle.DimLineLineWeight = (VdConstLineWeight)int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                    case 372:
                        pDimstyle.ExtLineLineWeight = (VdConstLineWeight)int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                    case 1001:
                        // HasXprops runs again while the current record still has code 1001, so
                        // consecutive extended-data application groups are all consumed before the
                        // switch resumes.
                        do
                        { HasXprops(pDimstyle, new double[4], record, new gPoint()); } while (record.CodeStr == 1001);
                        break;
                    default: break;
                }
            } while (record.CodeStr != 0);
            // A style with no name is dropped, together with any handle registered for it through
            // code 105.
            if (name != "")
            {
                // A named arrow block from codes 5/6/7 is resolved by name through the block
                // collection, converted with ConvertString first.
                if (dimblock.Trim() != "" && dimblock != "VDDIM_DEFAULT" && dimblock != "")
                {
                    MainDoc.Blocks.AddResolveProperty(pDimstyle, "ArrowBlock", ConvertString(dimblock));
                }
                else if (dimblock1 != "" && dimblock1.StartsWith("*"))
                {
                    // A 342 value starting with "*" is resolved once under a VD_ANONYM_ name with
                    // index -1. Otherwise the three values from 342, 343 and 344 are queued with
                    // indexes 1, 2 and 3, even when some are empty.
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, "VD_ANONYM_" + dimblock1, name, -1));
                }
                else
                {
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, dimblock1, name, 1));
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, dimblock2, name, 2));
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, dimblock3, name, 3));
                }
                MainDoc.DimStyles.AddItem(pDimstyle);
            }
        }

        /// <summary>
        /// Reads one VPORT entry. Only the first entry named *ACTIVE is applied, setting the
        /// model's limits, render mode, view matrix, view size and lens angle. Every other entry is
        /// read through and discarded.
        /// </summary>
        void AddVport()
        {
            DxfRecord record = CurrentRecord;
            bool isperspective = false, isvalidviewport = false;
            gPoint leftbottom = new gPoint();
            gPoint righttop = new gPoint();
            gPoint viewcenter = new gPoint();
            gPoint targ1 = new gPoint();
            Vector viewdir1 = new Vector();
            double viewtwist = 0, lensangle = 0, viewheight = 0;
            int shademode = 0;
            string visualstyle = "";
            do
            {
                ReadCurrentRecord();
                switch (record.CodeStr)
                {
                    case 2:
                        // The name comparison is case-insensitive, so "*active" is also
                        // recognised.
                        if (record.ValueStr.ToUpper(CultureInfo.InvariantCulture) == "*ACTIVE")
                            isvalidviewport = true;
                        break;
                    case 10:
                        leftbottom.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        leftbottom.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 11:
                        righttop.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        righttop.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 12:
                        viewcenter.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 22:
                        viewcenter.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 32:
                        viewcenter.z = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 16:
                        viewdir1.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 26:
                        viewdir1.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 36:
                        viewdir1.z = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 17:
                        targ1.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 27:
                        targ1.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 37:
                        targ1.z = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 51:
                        viewtwist = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 40:
                        viewheight = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        lensangle = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 71:
                        // Only bit 1 of the view mode flag is tested to detect a perspective view.
                        isperspective = (int.Parse(record.ValueStr, NumberStyles.Any) & 1) == 1;
                        break;
                    case 281:
                        shademode = int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                    case 348:
                        visualstyle = record.ValueStr;
                        break;
                }
            } while (record.CodeStr != 0);
            // foundvport is set at the end of this block, so a second *ACTIVE entry in the same
            // file is ignored.
            if ((!foundvport) & isvalidviewport)
            {
                // Limits are replaced only when the lower corner is not the origin and the upper
                // corner is not (1,1). Otherwise the model's existing limits stay unchanged.
                if (!leftbottom.AreEqual(new gPoint()) && (!righttop.AreEqual(new gPoint(1, 1))))
                {
                    MainDoc.Model.Limits.Empty();
                    MainDoc.Model.Limits.AddPoint(leftbottom);
                    MainDoc.Model.Limits.AddPoint(righttop);
                }
                // Shade mode values 3 and 4 both map to Shade, 5 and 6 to ShadeOn, and 0 or any
                // unlisted value falls back to Wire2d.
                switch (shademode)
                {
                    case 0: MainDoc.RenderMode = vdRender.Mode.Wire2d; break;
                    case 1: MainDoc.RenderMode = vdRender.Mode.Wire3d; break;
                    case 2: MainDoc.RenderMode = vdRender.Mode.Hide; break;
                    case 3: MainDoc.RenderMode = vdRender.Mode.Shade; break;
                    case 4: MainDoc.RenderMode = vdRender.Mode.Shade; break;
                    case 5: MainDoc.RenderMode = vdRender.Mode.ShadeOn; break;
                    case 6: MainDoc.RenderMode = vdRender.Mode.ShadeOn; break;
                    default: MainDoc.RenderMode = vdRender.Mode.Wire2d; break;
                }
                // The camera point is the target itself. In perspective it moves to target plus
                // view direction, and the world is translated so that this point becomes the
                // origin.
                gPoint xcs = targ1;
                if (isperspective)
                {
                    MainDoc.Model.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
                    xcs = xcs + viewdir1;
                }
                Matrix m_world = new Matrix();
                // The order matters: translate to the camera point, align the view direction with
                // the Z axis through ApplyWCS2ECS, then rotate about Z by the twist angle
                // converted from degrees.
                m_world.TranslateMatrix(-xcs.x, -xcs.y, -xcs.z);
                m_world.ApplyWCS2ECS(viewdir1);
                m_world.RotateZMatrix(Globals.DegreesToRadians(viewtwist));
                MainDoc.Model.ViewCenter = viewcenter;
                MainDoc.Model.World2ViewMatrix = m_world;
                MainDoc.Model.ViewSize = viewheight;
                MainDoc.Model.FocalLength = 1;
                if (lensangle > 0)
                {
                    // Converts the lens length to a field-of-view angle in degrees. For lensangle
                    // 50: 36/(2*50) = 0.36, atan gives about 0.3430 rad, doubled is 0.6861 rad,
                    // times 57.2958 gives about 39.3 degrees. A zero or negative lens length
                    // leaves LensAngle unchanged.
                    MainDoc.Model.LensAngle = 2d * Math.Atan(36.0 / (2 * lensangle)) * 57.295779513082195;
                }
                if (visualstyle != "")
                {
                    // The visual style handle is stored with the model and applied later, once
                    // visual styles have been read.
                    VisualStylelist.AddItem(new VisualStyleDict(visualstyle, MainDoc.Model));
                }
                foundvport = true;
            }
        }

        /// <summary>
        /// Runs after views and dictionaries are loaded. It uses the dictionary handle kept
        /// temporarily in each view's Label to find an attached layout.
        /// </summary>
        void FixViews()
        {
            foreach (vdView view in MainDoc.Views)
            {
                // AddView put the code 360 dictionary handle into Label. FindDictionary turns it
                // back into the dictionary.
                vdDictionary dict = FindDictionary(view.Label);
                if (dict != null)
                {
                    foreach (DxfRecord record in dict.mRecords)
                    {
                        if (record.CodeStr == 360)
                        {
                            vdXRecord xrecord = FindXrecord(record.ValueStr);
                            // Only xrecords with exactly three 330 handles are used. The third
                            // handle is looked up as a layout and assigned only if it really
                            // resolves to a vdLayout.
                            if (xrecord != null && xrecord.m330handles.Count == 3)
                            {
                                string handle = xrecord.m330handles[2];

                                vdLayout layout = MainDoc.FindFromHandle(new MiviTro.Professional.vdObjects.vdHandle(handle), typeof(vdLayout)) as vdLayout;
                                if (layout != null)
                                {
                                    view.ViewLayout = layout;
                                }
                            }
                        }
                    }
                }
                // Label is cleared for every view, whether or not a layout was found, so the
                // temporary handle does not remain as a visible label.
                view.Label = "";
            }
            vdDictionary layerstateshandle = FindDictionary(LayersStatesHandle);
        }

        /// <summary>
        /// Reads one VIEW table entry into a vdView with its centre, direction, target, twist,
        /// perspective flag and render mode. It adds the view to MainDoc.Views unless its name is
        /// "Anonymous".
        /// </summary>
        void AddView()
        {
            DxfRecord record = CurrentRecord;
            vdView pview = new vdView(MainDoc);
            gPoint viewcenter = new gPoint();
            Vector viewdir = new Vector();
            gPoint targ1 = new gPoint();
            double twistangle = 0;
            int shademode = 0;
            bool viewmode = false;
            do
            {
                ReadCurrentRecord();
                switch (record.CodeStr)
                {
                    case 5:
                        MainDoc.RegisterObjectHandle(pview, new MiviTro.Professional.vdObjects.vdHandle(record.ValueStr));
                        break;
                    case 2:
                        pview.Name = record.ValueStr;
                        break;
                    case 40:
                        pview.ViewSize = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 10:
                        viewcenter.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        viewcenter.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        // The aspect ratio is width divided by ViewSize, so it is set only if code
                        // 40 came before code 41 with a positive height. For example, width 20 and
                        // height 10 give AspectRatioX 2.
                        double graphicsize = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        if (pview.ViewSize > 0)
                            pview.AspectRatioX = graphicsize / pview.ViewSize;
                        break;
                    case 11:
                        viewdir.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        viewdir.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 31:
                        viewdir.z = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 12:
                        targ1.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 22:
                        targ1.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 32:
                        targ1.z = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 50:
                        twistangle = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 71:
                        // As in AddVport, only bit 1 of the view mode flag turns perspective on.
                        viewmode = (int.Parse(record.ValueStr, NumberStyles.Any) & 1) == 1;
                        break;
                    case 281:
                        shademode = int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                    case 1001:
                        do
                        { HasXprops(pview, new double[4], record, new gPoint()); } while (record.CodeStr == 1001);
                        break;
                    case 360:
                        // Stores the extension dictionary handle in Label so FixViews can later
                        // find the layout this view belongs to.
                        pview.Label = record.ValueStr;
                        break;
                    case 72:
                        break;
                }
            } while (record.CodeStr != 0);
            // The view centre is read as 2D (codes 10/20 only), so its Z is set to 0 here.
            pview.ViewCenter = new gPoint(viewcenter, 0);
            if (viewmode)
                pview.ViewPerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
            else pview.ViewPerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectOFF;
            switch (shademode)
            {
                case 0: pview.ViewRenderMode = vdRender.Mode.Wire2d; break;
                case 1: pview.ViewRenderMode = vdRender.Mode.Wire3d; break;
                case 2: pview.ViewRenderMode = vdRender.Mode.Hide; break;
                case 3: pview.ViewRenderMode = vdRender.Mode.Shade; break;
                case 4: pview.ViewRenderMode = vdRender.Mode.Shade; break;
                case 5: pview.ViewRenderMode = vdRender.Mode.ShadeOn; break;
                case 6: pview.ViewRenderMode = vdRender.Mode.ShadeOn; break;
                default: pview.ViewRenderMode = vdRender.Mode.Wire2d; break;
            }
            // In perspective the camera sits at target plus direction; in parallel projection it
            // is the target itself. For example, target (0,0,0) and direction (0,0,5) put the
            // camera at (0,0,5) only when viewmode is set.
            gPoint xcs = targ1 + viewdir;
            if (!viewmode)
                xcs = targ1;
            Matrix m = new Matrix();
            m.TranslateMatrix(-xcs.x, -xcs.y, -xcs.z);
            m.ApplyWCS2ECS(viewdir);
            m.RotateZMatrix(Globals.DegreesToRadians(twistangle));
            pview.ViewWorldToViewMatrix = m;
            if (pview.Name != "Anonymous")
                MainDoc.Views.Add(pview);
        }

        /// <summary>
        /// Reads one UCS table entry and stores it as a named UCS unless its name is "Anonymous".
        /// The axes are read as direction vectors, defaulting to world X and Y when their codes are
        /// missing.
        /// </summary>
        void AddUCS()
        {
            DxfRecord record = CurrentRecord;
            vdNamedUCS pucs = new vdNamedUCS(MainDoc);
            gPoint origin = new gPoint();
            gPoint xaxis = new gPoint(1, 0, 0);
            gPoint yaxis = new gPoint(0, 1, 0);
            do
            {
                ReadCurrentRecord();
                switch (record.CodeStr)
                {
                    case 5:
                        MainDoc.RegisterObjectHandle(pucs, new MiviTro.Professional.vdObjects.vdHandle(record.ValueStr));
                        break;
                    case 2:
                        pucs.Name = record.ValueStr;
                        break;
                    case 10:
                        origin.x = ReadDouble(record.ValueStr,Activator.GetNumberFormat());
                        break;
                    case 20:
                        origin.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        origin.z = ReadDouble(record.ValueStr,Activator.GetNumberFormat());
                        break;
                    case 11:
                        xaxis.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        xaxis.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 31:
                        xaxis.z = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 12:
                        yaxis.x = ReadDouble(record.ValueStr,Activator.GetNumberFormat());
                        break;
                    case 22:
                        yaxis.y = ReadDouble(record.ValueStr,Activator.GetNumberFormat());
                        break;
                    case 32:
                        yaxis.z = ReadDouble(record.ValueStr,Activator.GetNumberFormat());
                        break;
                }
            } while (record.CodeStr != 0);
            if (pucs.Name != "Anonymous")
            {
                // SetNamedUCS receives points, not directions, so each axis is offset from the
                // origin. For example, origin (5,0,0) with X axis (1,0,0) gives the point (6,0,0).
                pucs.SetNamedUCS(origin, origin + xaxis, origin + yaxis);
                MainDoc.NamedUCSs.AddItem(pucs);
            }
        }

        /// <summary>
        /// Records one BLOCK_RECORD entry. Model space gets the record's handle, paper-space
        /// records become layout entries in blockslist, and every other record creates an empty
        /// named block and a blockslist entry that Addblock uses later to match names and handles.
        /// </summary>
        void AddblockRecord()
        {
            DxfRecord record = CurrentRecord;
            string handle = "";
            string layhandle = "";
            string name = "";
            string nameb = "";
            int insertversion = 0;
            do
            {
                ReadCurrentRecord();
                switch (record.CodeStr)
                {
                    case 5:
                        handle = record.ValueStr;
                        break;
                    case 340:
                        layhandle = record.ValueStr;
                        break;
                    case 2:
                        name = ConvertString(record.ValueStr);
                        break;
                    case 70:
                        insertversion = int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                }
            } while (record.CodeStr != 0);
            if (name != "")
            {
                // tilemode is replaced by the paper-space layout handle only while it still holds
                // "0", so only the first *PAPER_SPACE record changes it.
                if (name.ToUpper(CultureInfo.InvariantCulture).Equals("*PAPER_SPACE") && tilemode == "0")
                    tilemode = layhandle;
                if (name.ToUpper(CultureInfo.InvariantCulture).StartsWith("*MODEL_SPACE"))
                {
                    // Model space is not added as a block. Its handle is registered on
                    // MainDoc.Model so later references to this record resolve to the model.
                    MainDoc.RegisterObjectHandle(MainDoc.Model, new vdHandle(handle));
                }
                else
                {
                    if (name.ToUpper(CultureInfo.InvariantCulture).StartsWith("*PAPER_SPACE"))
                    {
                        blockslist.AddItem(new BlocksTable(checkBlocksorLayout.DXFLauout, layhandle, handle, name));
                    }
                    else
                    {
                        // Anonymous names are split into two forms. For example, "*U12" with
                        // handle "1A" gives nameb "VD_ANONYM_U12", under which the block is
                        // created, and name "VD_ANONYM_HAND_1A", which is kept in blockslist
                        // alongside the handle.
                        if (name.StartsWith("*"))
                        {
                            nameb = "VD_ANONYM_" + name.Substring(1, name.Length - 1);
                            name = "VD_ANONYM_HAND_" + handle;
                        }
                        else nameb = name;
                        vdBlock block = MainDoc.Blocks.Add(nameb);
                        // The integer from code 70 is cast directly to InsUnitsEnum without a
                        // range check.
                        block.InsUnits =(vdDocument.InsUnitsEnum ) insertversion ;
                        blockslist.AddItem(new BlocksTable(checkBlocksorLayout.DXFBlock, nameb, handle, name));
                    }
                }
            }
        }

        /// <summary>
        /// Reads one BLOCK definition with its entities. Model-space blocks are skipped,
        /// paper-space blocks fill a layout instead of a block, and other blocks are renamed
        /// through blockslist before being added to MainDoc.Blocks.
        /// </summary>
        void Addblock()
        {
            DxfRecord record = CurrentRecord;
            string block1handle = "";
            string block1name = "";
            string block2name = "";
            int insertversion = 0;
            vdBlock block = new vdBlock();
            bool xrefresolved = false;
            // The block is unregistered at first, so the handle from code 5 is registered
            // explicitly. The block joins the collection only at the end of the method.
            block.SetUnRegisterDocument(MainDoc);
            block.setDocumentDefaults();
            bool xreffile = false;
            do
            {
                ReadCurrentRecord();
                switch (record.CodeStr)
                {
                    case 5:
                        MainDoc.RegisterObjectHandle(block, new vdHandle(record.ValueStr));
                        break;
                    case 330:
                        block1handle = record.ValueStr;
                        break;
                    case 2:
                        block1name = record.ValueStr;
                        if (block1name.ToUpper(CultureInfo.InvariantCulture).Contains("MODEL_SPACE"))
                        {
                            // For a model-space block, every record up to the next code 0 is read
                            // and ignored before returning, so the caller resumes at the next
                            // object.
                            while (record.CodeStr != 0)
                                ReadCurrentRecord();
                            return;
                        }
                        break;
                    case 3:
                        // Code 3 supplies the name only if code 2 did not already set one. The
                        // model-space check is repeated because this name can also be the model
                        // space.
                        if (block1name == "")
                            block1name = record.ValueStr;
                        if (block1name.ToUpper(CultureInfo.InvariantCulture).Contains("MODEL_SPACE"))
                        {
                            while (record.CodeStr != 0)
                                ReadCurrentRecord();
                            return;
                        }
                        break;
                    case 10:
                        block.Origin.x = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        block.Origin.y = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        block.Origin.z = ReadDouble(record.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 1:
                        block2name = record.ValueStr;
                        break;
                    case 70:
                        insertversion = int.Parse(record.ValueStr, NumberStyles.Any);
                        break;
                    case 71:
                        xrefresolved = int.Parse(record.ValueStr, NumberStyles.Any) == 1;
                        break;
                    case 1001:
                        do
                        { HasXprops(block, new double[4], record, new gPoint()); } while (record.CodeStr == 1001);
                        break;
                    default: break;
                }
            } while (record.CodeStr != 0);
            // A block with a blank name still gets a unique name starting with "VD_EMPTY_", so its
            // entities are still read and added.
            if (block1name.Trim() == "") block1name = MainDoc.Blocks.getUniqueTableName("VD_EMPTY_");
            block.Name = ConvertString(block1name);
            // Bit 4 of the flags marks an external reference. For such blocks the code 1 value
            // becomes the reference path and no entities are read.
            if ((insertversion & 4) == 4)
                xreffile = true;
            // A block is treated as a layout if its name matches a layout entry from
            // AddblockRecord, or, for files before version 13, if its name starts with
            // "*PAPER_SPACE" regardless of case. The length test keeps Substring from failing on
            // names shorter than twelve characters.
            if ((blockslist.SearchList(checkBlocksorLayout.DXFLauout, block1name, "m_name", "m_handle") != null) || ((version < 13 ) && (block1name.Length>11) && (block1name.Substring(0, 12).ToUpper(CultureInfo.InvariantCulture) == "*PAPER_SPACE")))
            {
                vdLayout layout = null;
                string someval = blockslist.SearchList(checkBlocksorLayout.DXFLauout, block.Name, "m_name", "m_handle1");

                if (someval == null)
                {
                    // Without a matching block record the layout is named "Layout1". Otherwise the
                    // name stored with the record is used.
                    layout = MainDoc.LayOuts.Add("Layout1");
                }
                else
                {
                    layout = MainDoc.LayOuts.Add(someval);
                }
                // activehandle is set to the layout's name before ReadEntities fills the layout.
                // The block itself is never added to the block collection.
                activehandle = layout.Name;
                ReadEntities(layout.Entities);
                return;
            }
            if (version < 13)
            {
                // Older files have no block records, so an anonymous "*X" name is turned into
                // "VD_ANONYM_X" and registered here as well.
                if (block.Name.StartsWith("*"))
                {
                    block.Name = "VD_ANONYM_" + block.Name.Substring(1, block.Name.Length - 1);
                    MainDoc.Blocks.Add(block.Name);
                }
            }
            if (xreffile)
                block.ExternalReferencePath = block2name;
            else ReadEntities(block.Entities);
            block.IsXrefUnloaded = xrefresolved;
            string nameb = "";
            // Works out the VD_ANONYM_ form of the name by dropping the first character. For
            // example, "*U5" gives "VD_ANONYM_U5", and a name that already starts with VD_ANONYM_
            // is kept.
            if (!block.Name.StartsWith("VD_ANONYM_"))
                nameb = "VD_ANONYM_" + block.Name.Substring(1, block.Name.Length - 1);
            else nameb = block.Name;
            // Looks up the name stored by AddblockRecord, such as "VD_ANONYM_HAND_1A", for this
            // anonymous name.
            string someval2 = blockslist.SearchList(checkBlocksorLayout.DXFBlock, nameb, "m_handle", "m_name");
            // Without an owner handle (code 330), an existing block called nameb is taken over.
            // Otherwise the name is built from the handle found in blockslist, if one exists.
            if (block1handle == "")
            {
                if (MainDoc.Blocks.FindName(nameb) != null)
                    block.Name = nameb;
                else
                {
                    string someval3 = blockslist.SearchList(checkBlocksorLayout.DXFBlock, nameb, "m_name", "m_handle1");
                    if (someval3 != null)
                        block.Name = "VD_ANONYM_HAND_" + someval3;
                }
            }
            // For names still starting with "*": without an owner handle nameb is used. With an
            // owner handle and an existing nameb block, that placeholder is removed and the name
            // from blockslist is used, unless a block with that name already exists. If nameb is
            // unknown, the name becomes "VD_ANONYM_HAND_" plus the owner handle.
            if (block.Name.StartsWith("*"))
            {
                if (block1handle == "")
                {
                    block.Name = nameb;
                }
                else if (MainDoc.Blocks.FindName(nameb) != null)
                {
                    if (someval2 != null)
                    {
                        if (MainDoc.Blocks.FindName(someval2) == null)
                        {
                            MainDoc.Blocks.RemoveItem(MainDoc.Blocks.FindName(nameb));
                            block.Name = someval2;
                        }
                        else block.Name = nameb;
                    }
                    else
                        block.Name = nameb;
                }
                else
                {
                    block.Name = "VD_ANONYM_HAND_" + block1handle;
                }
            }
            // The default dimension block is compared without regard to case. Its figures are
            // excluded from the 3D list, and it is added with true rather than false.
            if (String.Compare(block.Name, "VDDIM_DEFAULT", true) == 0)
            {
                foreach (vdFigure fig in block.Entities)
                    fig.Draw3DFlag = MiviTro.Render.Draw3DFlagEnum.ExcludeFromList;
                MainDoc.Blocks.AddItem(block, true);
            }
            else MainDoc.Blocks.AddItem(block, false);
        }
        /// <summary>
        /// Converts a string read from the file into the document's text form. It re-encodes the
        /// string when a separate encoder is set, turns caret-escaped line breaks into CRLF, and
        /// finishes with vdfReader.ConvertString.
        /// </summary>
        string ConvertString(string str)
        {
            if (encoder != null)
            {
                // Re-encoding is skipped for strings containing "\M+" and when the initial
                // encoding is UTF-8. Otherwise the characters are turned back into bytes with
                // Initialencoder and decoded again with encoder.
                if (str.IndexOf("\\M+") == -1 && Initialencoder != System.Text.Encoding.UTF8)
                {
                    byte[] array = Initialencoder.GetBytes(str.ToCharArray());
                    str = encoder.GetString(array);
                }
            }
            // The literal sequence "^M^J" becomes a real carriage return and line feed before the
            // final conversion.
            if (str.Contains("^M^J"))
            { str = str.Replace("^M^J", "\r\n"); }
            return vdfReader.ConvertString(str);
        }
    }
}
