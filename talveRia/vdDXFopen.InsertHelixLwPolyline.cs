/*
 * Turns DXF group records into document entities: attributes and attribute definitions, block
 * inserts with their trailing attributes, helixes and lightweight polylines, plus a helper that
 * builds a solid-filled outline for one widened polyline segment. Each parser creates its entity,
 * calls SetUnRegisterDocument, setDocumentDefaults and InitFigureValues, then reads records until
 * one with code 0 arrives. Codes accepted by IsCommonProperty are left to it, 1001 extended data
 * goes to HasXprops, and the remaining codes are handled in a switch. The collected coordinates
 * are then transformed from the entity's extrusion system to world coordinates. The entity is
 * added to the layout found under the collected layout key, or to the passed collection. AddInsert
 * hands each ATTRIB record to Addattribute until SEQEND, so both depend on the shared
 * CurrentRecord being advanced in step.
 */
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;


namespace talveRia
{
	public partial class vdDXFopen
	{

        /// <summary>
        /// Reads one attribute entity. When isdef is -1 it builds a vdAttribDef and adds it to
        /// addtoblk; for any other value it builds a vdAttrib and adds it to addto. The loop stops
        /// at the next code 0 record and leaves that record current for the caller.
        /// </summary>
        private void Addattribute(vdAttribs addto, vdEntities addtoblk, int isdef)
        {

            // Declared as the shared base type so a single switch can fill either kind; the cast
            // back to the concrete type happens only after reading ends.
            vdText text;
            if (isdef == -1)
            {
                text = new vdAttribDef();
            }
            else
            {
                text = new vdAttrib();
            }
            text.SetUnRegisterDocument(MainDoc);
            text.setDocumentDefaults();
            InitFigureValues(text, addtoblk);
            // Baseline-left, width factor 1 and zero rotation are the values kept when the entity
            // has no 72, 74, 41 or 50 groups.
            text.VerJustify = VdConstVerJust.VdTextVerBaseLine;
            text.HorJustify = VdConstHorJust.VdTextHorLeft;
            text.WidthFactor = 1.0;
            text.Rotation = 0.0;
            // Kept so a later group 74 can tell whether group 72 chose the combined middle mode
            // (4).
            int horJustifyCode = 0;
            gPoint alignPoint = new gPoint();
            gPoint insertPoint = new gPoint();
            string textString = "";
            string tagString = "";
            string styleName = "Standard";
            bool inVisibleMode = false;
            bool isConstant = false;
            bool lockedPosition = false;
            bool embeddedObject = false;
            bool lockedRead = false;
            bool tagRead = false;
            string subclassName = "";
            // The loop condition reads this local, so it relies on ReadCurrentRecord updating the
            // record object this reference points to.
            DxfRecord currentRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord(true);
                // Codes accepted by IsCommonProperty never reach the switch, so a code it handles
                // cannot be given an attribute-specific meaning here.
                if (!IsCommonProperty(text, currentRecord, false))
                {
                    switch (currentRecord.CodeStr)
                    {
                        case 1:
                            // Group 1 is held back and set as ValueString at the end, whereas
                            // group 3 goes straight into TextString.
                            textString = ConvertString(currentRecord.ValueStr);
                            break;
                        case 2:
                            tagString = ConvertString(currentRecord.ValueStr);
                            tagRead = true;
                            break;
                        case 3:
                            text.TextString = ConvertString(currentRecord.ValueStr);
                            break;
                        case 7:
                            styleName = ConvertString(currentRecord.ValueStr);
                            break;
                        case 10:
                            insertPoint.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 20:
                            insertPoint.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 30:
                            insertPoint.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 11:
                            alignPoint.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 21:
                            alignPoint.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 31:
                            alignPoint.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 39:
                            text.Thickness = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 40:
                            text.Height = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 41:
                            text.WidthFactor = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 50:
                            // Degrees are converted to radians by multiplying by pi/180, for
                            // example 90 becomes about 1.5708.
                            text.Rotation = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334;
                            break;
                        case 70:
                            // Bit 1 marks the attribute invisible and bit 2 marks it constant;
                            // flags 3 sets both, flags 2 sets only IsConstant.
                            int flags = int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                            isConstant = ((flags & 2) == 2);
                            inVisibleMode = ((flags & 1) == 1);
                            break;
                        case 71:
                            // Group 71 has two readings. Before the locked flag is taken and
                            // outside an embedded object it is the text flag value. Otherwise it
                            // is an attachment point from 1 to 9, read row by row: 1 to 3 top, 4
                            // to 6 middle, 7 to 9 bottom, each row going left, center, right. For
                            // example, 5 gives center and middle.
                            if (!embeddedObject && !lockedRead)
                            {
                                text.Flag = (VdConstTextstyleFlag)int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                            }
                            else
                            {
                                switch (int.Parse(currentRecord.ValueStr, NumberStyles.Any))
                                {
                                    case 1:
                                        text.HorJustify = VdConstHorJust.VdTextHorLeft;
                                        text.VerJustify = VdConstVerJust.VdTextVerTop;
                                        break;
                                    case 2:
                                        text.HorJustify = VdConstHorJust.VdTextHorCenter;
                                        text.VerJustify = VdConstVerJust.VdTextVerTop;
                                        break;
                                    case 3:
                                        text.HorJustify = VdConstHorJust.VdTextHorRight;
                                        text.VerJustify = VdConstVerJust.VdTextVerTop;
                                        break;
                                    case 4:
                                        text.HorJustify = VdConstHorJust.VdTextHorLeft;
                                        text.VerJustify = VdConstVerJust.VdTextVerCen;
                                        break;
                                    case 5:
                                        text.HorJustify = VdConstHorJust.VdTextHorCenter;
                                        text.VerJustify = VdConstVerJust.VdTextVerCen;
                                        break;
                                    case 6:
                                        text.HorJustify = VdConstHorJust.VdTextHorRight;
                                        text.VerJustify = VdConstVerJust.VdTextVerCen;
                                        break;
                                    case 7:
                                        text.HorJustify = VdConstHorJust.VdTextHorLeft;
                                        text.VerJustify = VdConstVerJust.VdTextVerBottom;
                                        break;
                                    case 8:
                                        text.HorJustify = VdConstHorJust.VdTextHorCenter;
                                        text.VerJustify = VdConstVerJust.VdTextVerBottom;
                                        break;
                                    case 9:
                                        text.HorJustify = VdConstHorJust.VdTextHorRight;
                                        text.VerJustify = VdConstVerJust.VdTextVerBottom;
                                        break;
                                }
                            }
                            break;
                        case 72:
                            if (!embeddedObject)
                            {
                                // The raw code is saved before mapping so that group 74 can still
                                // see a 4.
                                horJustifyCode = int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                                switch (int.Parse(currentRecord.ValueStr, NumberStyles.Any))
                                {
                                    case 0:
                                        text.HorJustify = VdConstHorJust.VdTextHorLeft;
                                        break;
                                    case 1:
                                        text.HorJustify = VdConstHorJust.VdTextHorCenter;
                                        break;
                                    case 2:
                                        text.HorJustify = VdConstHorJust.VdTextHorRight;
                                        break;
                                    case 3:
                                        text.HorJustify = VdConstHorJust.VdTextHorAligned;
                                        break;
                                    // Code 4 sets both axes at once; if a 74 of 0 follows, the
                                    // check below keeps the vertical center instead of falling
                                    // back to baseline.
                                    case 4:
                                        text.HorJustify = VdConstHorJust.VdTextHorCenter;
                                        text.VerJustify = VdConstVerJust.VdTextVerCen;
                                        break;
                                    case 5:
                                        text.HorJustify = VdConstHorJust.VdTextHorFit;
                                        break;
                                }
                            }
                            else
                            {
                                int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                            }
                            break;
                        case 74:
                            // Each 74 first resets to baseline, so a value outside 0 to 3 leaves
                            // the text on the baseline.
                            text.VerJustify = VdConstVerJust.VdTextVerBaseLine;
                            switch (int.Parse(currentRecord.ValueStr, NumberStyles.Any))
                            {
                                case 0:
                                    text.VerJustify = VdConstVerJust.VdTextVerBaseLine;
                                    // For example, 72 = 4 followed by 74 = 0 gives center/middle,
                                    // not center/baseline.
                                    if (horJustifyCode == 4)
                                    {
                                        text.VerJustify = VdConstVerJust.VdTextVerCen;
                                    }
                                    break;
                                case 1:
                                    text.VerJustify = VdConstVerJust.VdTextVerBottom;
                                    break;
                                case 2:
                                    text.VerJustify = VdConstVerJust.VdTextVerCen;
                                    break;
                                case 3:
                                    text.VerJustify = VdConstVerJust.VdTextVerTop;
                                    break;
                            }
                            break;
                        case 100:
                            subclassName = currentRecord.ValueStr;
                            break;
                        case 101:
                            // Once set, this stays set for the rest of the entity and switches
                            // groups 71, 72 and 280 to their embedded-object handling.
                            if (currentRecord.ValueStr.Contains("Embedded Object"))
                            {
                                embeddedObject = true;
                            }
                            break;
                        case 210:
                            text.ExtrusionVector.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 220:
                            text.ExtrusionVector.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 230:
                            text.ExtrusionVector.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 280:
                            if (!embeddedObject && !lockedRead && tagRead)
                            {
                                if (subclassName == "AcDbAttributeDefinition")
                                {
                                    lockedPosition = (int.Parse(currentRecord.ValueStr, NumberStyles.Any) == 1);
                                }
                                if (subclassName == "AcDbAttribute")
                                {
                                    lockedPosition = (int.Parse(currentRecord.ValueStr, NumberStyles.Any) == 1);
                                }
                                // Only the first group 280 after the tag and outside an embedded
                                // object is taken as the locked-position flag; the 280 before the
                                // tag is the version number. Any later 280 in the same entity is
                                // ignored, so keep lockedRead set even when the subclass matches
                                // neither name.
                                lockedRead = true;
                            }
                            break;
                        case 1001:
                            {
                                // HasXprops is called for as long as the current record still has
                                // code 1001, so several extended-data groups in a row are all
                                // passed to it.
                                do
                                {
                                    HasXprops(text, new double[4], currentRecord, new gPoint());
                                }
                                while (currentRecord.CodeStr == 1001);
                                break;
                            }
                    }
                }
            }
            while (currentRecord.CodeStr != 0);
            // Both points are read in the extrusion-based coordinate system and moved to world
            // coordinates here, before choosing which one is the insertion point.
            Matrix matrix2 = new Matrix();
            matrix2.ApplyECS2WCS(text.ExtrusionVector);
            alignPoint = matrix2.Transform(alignPoint);
            insertPoint = matrix2.Transform(insertPoint);
            // With baseline-left, aligned or fit justification, the group 10 point stays the
            // insertion point and group 11 the alignment point. With any other justification they
            // are swapped. For example, a center/middle attribute is placed at its group 11 point.
            if ((text.VerJustify == VdConstVerJust.VdTextVerBaseLine && text.HorJustify == VdConstHorJust.VdTextHorLeft) || text.HorJustify == VdConstHorJust.VdTextHorAligned || text.HorJustify == VdConstHorJust.VdTextHorFit)
            {
                text.InsertionPoint = insertPoint;
                text.AlignmentPoint = alignPoint;
            }
            else
            {
                text.InsertionPoint = alignPoint;
                text.AlignmentPoint = insertPoint;
            }
            // The style is handled differently per kind: the attribute registers the style name
            // through AddResolveProperty, while the definition gets the style returned by FindName
            // at once.
            if (isdef != -1)
            {
                vdAttrib vdAttrib = text as vdAttrib;
                this.MainDoc.TextStyles.AddResolveProperty(vdAttrib, "Style", styleName);
                vdAttrib.ValueString = textString;
                vdAttrib.TagString = tagString;
                vdAttrib.InVisibleMode = inVisibleMode;
                vdAttrib.IsConstant = isConstant;
                vdAttrib.IsLockedPosition = lockedPosition;
                addto.AddItem(vdAttrib);
                return;
            }
            vdAttribDef vdAttribDef = text as vdAttribDef;
            vdAttribDef.Style = this.MainDoc.TextStyles.FindName(styleName);
            vdAttribDef.ValueString = textString;
            vdAttribDef.TagString = tagString;
            vdAttribDef.InVisibleMode = inVisibleMode;
            vdAttribDef.IsConstant = isConstant;
            vdAttribDef.IsLockedPosition = lockedPosition;
            addtoblk.AddItem(vdAttribDef);
        }

        /// <summary>
        /// Reads a block reference and adds it to a layout or to addto. When group 66 is 1, it then
        /// reads the ATTRIB records that follow into the insert's Attributes until a SEQEND record.
        /// </summary>
        private void AddInsert(vdEntities addto)
        {
            int columns = 0;
            int rows = 0;
            double columnDist = 0.0;
            double rowDist = 0.0;
            // Only the exact value 1 triggers reading the following attribute records.
            int attributesFollow = 0;
            string LayoutName = "";
            string value = "";
            gPoint refPoint = new gPoint();
            vdInsert item = new vdInsert();
            item.SetUnRegisterDocument(MainDoc);
            item.setDocumentDefaults();
            InitFigureValues(item, addto);
            DxfRecord currentRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(item, currentRecord, false))
                {
                    switch (currentRecord.CodeStr)
                    {
                        case 2:
                            {
                                // Names beginning with an asterisk are rewritten before lookup.
                                // For "*U5" the list is searched for "VD_ANONYM_U5". A match gives
                                // "VD_ANONYM_HAND_" plus the returned handle. With no match,
                                // versions below 13 use "VD_ANONYM_U5" and later versions keep
                                // "*U5".
                                value = ConvertString(currentRecord.ValueStr);
                                if (value.StartsWith("*"))
                                {
                                    string hand = "VD_ANONYM_" + value.Substring(1, value.Length - 1);
                                    string blockHandle = blockslist.SearchList(checkBlocksorLayout.DXFBlock, hand, "m_handle", "m_handle1");
                                    if (blockHandle != null)
                                    {
                                        value = "VD_ANONYM_HAND_" + blockHandle;
                                    }
                                    else if (this.version < 13)
                                    {
                                        value = "VD_ANONYM_" + value.Substring(1, value.Length - 1);
                                    }
                                }
                                vdBlock block = MainDoc.Blocks.FindName(value);
                                if (block == null)
                                {
                                    // This second try builds the prefixed name from the raw record
                                    // value rather than the converted name.
                                    block = MainDoc.Blocks.FindName("VD_ANONYM_" + currentRecord.ValueStr.Remove(0, 1));
                                }
                                if (block == null)
                                {
                                    // If no block is found under either name, one is created under
                                    // the rewritten name. The manual construction below runs only
                                    // when Add returns null.
                                    block = MainDoc.Blocks.Add(value);
                                }
                                if (block == null)
                                {
                                    block = new vdBlock();
                                    block.SetUnRegisterDocument(MainDoc);
                                    block.setDocumentDefaults();
                                    block.Name = value;
                                    MainDoc.Blocks.AddItem(block);
                                }
                                // While block definitions are still being read, the insert handle
                                // and block name are also recorded in Resolvetypes so the link can
                                // be settled afterwards.
                                if (!FinishedBlocks)
                                {
                                    Resolvetypes.AddItem(new DXFResolve(checkResolve.InvInsert, item.Handle.ToStringValue(), block.Name, -1));
                                }
                                item.Block = block;
                                break;
                            }
                        case 10:
                            refPoint.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 20:
                            refPoint.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 30:
                            refPoint.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 41:
                            item.Xscale = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 42:
                            item.Yscale = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 43:
                            item.Zscale = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 50:
                            item.Rotation = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334;
                            break;
                        case 66:
                            // This only records the flag; the attribute records themselves are
                            // read after the insert has been placed.
                            attributesFollow = int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                            break;
                        case 70:
                            columns = int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                            break;
                        case 71:
                            rows = int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                            break;
                        case 44:
                            columnDist = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 45:
                            rowDist = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 67:
                            // Group 67 = 1 selects the first layout only when no 330 value has
                            // been read yet; a 330 read later still replaces it.
                            if (currentRecord.ValueStr.Trim() == "1" && LayoutName == "")
                            {
                                LayoutName = MainDoc.LayOuts[0].Name;
                            }
                            break;
                        case 102:
                            // Reads one more record itself; when it is a 360 group, the insert is
                            // filed in mInsertclipBoundaries under that handle. A record with any
                            // other code is passed over without going through the switch.
                            if (currentRecord.ValueStr.Contains("ACAD_XDICTIONARY"))
                            {
                                ReadCurrentRecord();
                                if (currentRecord.CodeStr == 360)
                                {
                                    mInsertclipBoundaries.Add(currentRecord.ValueStr, item);
                                }
                            }
                            break;
                        case 210:
                            item.ExtrusionVector.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 220:
                            item.ExtrusionVector.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 230:
                            item.ExtrusionVector.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 330:
                            // The owner value is used unchanged as the key for the layout lookup
                            // after the loop.
                            LayoutName = currentRecord.ValueStr;
                            break;
                        case 1001:
                            {
                                do
                                {
                                    HasXprops(item, new double[4], currentRecord, new gPoint());
                                }
                                while (currentRecord.CodeStr == 1001);
                                break;
                            }
                    }
                }
            }
            while (currentRecord.CodeStr != 0);

            // Only the reference point goes through the extrusion transform; scales, rotation and
            // array spacing are stored as read.
            Matrix matrix2 = new Matrix();
            matrix2.ApplyECS2WCS(item.ExtrusionVector);
            item.InsertionPoint = matrix2.Transform(refPoint);
            item.Rows = rows;
            item.Columns = columns;
            item.RowDist = rowDist;
            item.ColumnDist = columnDist;

            // The insert is placed before its attributes are read, and those attributes go into
            // item.Attributes, not into the layout.
            vdLayout layout = MainDoc.LayOuts.FindName(LayoutName);
            if (layout != null)
            {
                layout.Entities.AddItem(item);
            }
            else
            {
                addto.AddItem(item);
            }
            if (attributesFollow == 1)
            {
                int attribIndex = 0;
                // The loop tests the record value, not its code, and ends on SEQEND. Addattribute
                // leaves the next code 0 record current, so the loop sees it next. Any other
                // record is just passed over.
                while (currentRecord.ValueStr != "SEQEND")
                {
                    if (currentRecord.ValueStr == "ATTRIB")
                    {
                        // attribIndex starts at 0 and only grows, so it never equals -1 and
                        // Addattribute always builds a vdAttrib here.
                        Addattribute(item.Attributes, null, attribIndex);
                    }
                    else
                    {
                        ReadCurrentRecord();
                    }
                    attribIndex++;
                }
            }
        }

        /// <summary>
        /// Reads a helix entity. Group 10 becomes the base center, the distance from 10 to 11
        /// becomes the base radius, and the 12/22/32 vector is used as the axis and extrusion.
        /// </summary>
        private void AddHelix(vdEntities addto)
        {
            gPoint StartPnt = new gPoint();
            gPoint EndPnt = new gPoint();
            // Filled from groups 12, 22 and 32; used to set up the plane for the start angle and
            // then stored as the extrusion vector.
            Vector vector = new Vector();
            string LayoutName = "";
            vdHelix vdHelix = new vdHelix();
            vdHelix.SetUnRegisterDocument(MainDoc);
            vdHelix.setDocumentDefaults();
            InitFigureValues(vdHelix, addto);
            DxfRecord currentRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(vdHelix, currentRecord, false))
                {
                    switch (currentRecord.CodeStr)
                    {
                        case 10:
                            StartPnt.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 20:
                            StartPnt.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 30:
                            StartPnt.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 11:
                            EndPnt.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 21:
                            EndPnt.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 31:
                            EndPnt.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 12:
                            vector.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 22:
                            vector.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 32:
                            vector.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 40:
                            vdHelix.TopRadius = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 41:
                            vdHelix.Turns = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 42:
                            vdHelix.TurnHeight = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 280:
                            {
                                // 0 means TurnHeight and 1 means Turns; every other value falls
                                // back to Height.
                                int value = int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                                if (value == 0)
                                {
                                    vdHelix.Constrain = VdConstHelixConstrain.TurnHeight;
                                }
                                else if (value == 1)
                                {
                                    vdHelix.Constrain = VdConstHelixConstrain.Turns;
                                }
                                else
                                {
                                    vdHelix.Constrain = VdConstHelixConstrain.Height;
                                }
                                break;
                            }
                        case 290:
                            {
                                // Only 1 gives counter-clockwise; 0 or any other value gives
                                // clockwise.
                                int value = int.Parse(currentRecord.ValueStr, NumberStyles.Any);
                                if (value == 1)
                                {
                                    vdHelix.Twist = VdConstHelixTwist.CounterClockWise;
                                }
                                else
                                {
                                    vdHelix.Twist = VdConstHelixTwist.ClockWise;
                                }
                                break;
                            }
                        case 330:
                            LayoutName = currentRecord.ValueStr;
                            break;
                        case 67:
                            if (currentRecord.ValueStr.Trim() == "1" && LayoutName == "")
                            {
                                LayoutName = MainDoc.LayOuts[0].Name;
                            }
                            break;
                        case 1001:
                            {
                                do
                                {
                                    HasXprops(vdHelix, new double[4], currentRecord, new gPoint());
                                }
                                while (currentRecord.CodeStr == 1001);
                                break;
                            }
                    }
                }
            }
            while (currentRecord.CodeStr != 0);
            vdHelix.BaseCenter = StartPnt;
            // For example, a start of (0,0,0) and an end of (3,4,0) give a base radius of 5.
            vdHelix.BaseRadius = StartPnt.Distance3D(EndPnt);

            Matrix matrix2 = new Matrix();
            // Both points are moved into the plane of the axis vector, so the start angle is
            // measured in that plane rather than in world coordinates.
            matrix2.ApplyWCS2ECS(vector);
            gPoint start = matrix2.Transform(StartPnt);
            gPoint end = matrix2.Transform(EndPnt);
            // FixAngle is applied to the angle from the transformed start point to the transformed
            // end point before it is stored.
            vdHelix.StartAngle = Globals.FixAngle(start.GetAngle(end));

            vdHelix.ExtrusionVector = vector;

            vdLayout layout = MainDoc.LayOuts.FindName(LayoutName);
            if (layout != null)
            {
                layout.Entities.AddItem(vdHelix);
            }
            else
            {
                addto.AddItem(vdHelix);
            }
        }

        /// <summary>
        /// Builds a solid-filled polygon covering one segment between two vertices, with the start
        /// and end widths as given. It copies properties from poly, takes the fill color from
        /// poly's pen color index, and adds the result to the layout found under hand or to addto.
        /// </summary>
        private void addextrapol(double startwidth, double endwidth, Vertex vertex1, Vertex vertex2, vdPolyline poly, string hand, vdEntities addto)
        {
            double angle = 0.0;
            vdPolyline vdPolyline = new vdPolyline();
            vdPolyline.SetUnRegisterDocument(MainDoc);
            vdPolyline.setDocumentDefaults();
            vdPolyline.MatchProperties(poly, null);
            // Each corner sits half a width away from its vertex, perpendicular to the segment
            // direction, on both sides.
            angle = Globals.GetAngle(vertex1, vertex2);
            // For vertex1 (0,0), vertex2 (10,0) and startwidth 2, the angle is 0, so startLeft is
            // (0,1) and startRight is (0,-1).
            gPoint startLeft = gPoint.Polar(vertex1, angle + 1.5707963267949, startwidth / 2.0);
            gPoint startRight = gPoint.Polar(vertex1, angle - 1.5707963267949, startwidth / 2.0);
            gPoint endLeft = gPoint.Polar(vertex2, angle + 1.5707963267949, endwidth / 2.0);
            gPoint endRight = gPoint.Polar(vertex2, angle - 1.5707963267949, endwidth / 2.0);
            // A zero width at either end puts one corner there instead of two, which turns the
            // quadrilateral into a triangle. For example, an end width of 0 gives start-left,
            // start-right and end.
            if (Globals.AreEqual(startwidth, 0.0, this.equality))
            {
                vdPolyline.VertexList.Add(startLeft);
            }
            else
            {
                vdPolyline.VertexList.Add(startLeft);
                vdPolyline.VertexList.Add(startRight);
            }
            // The corners are added as start-left, start-right, end-right, end-left, so they go
            // around the outline without crossing.
            if (Globals.AreEqual(endwidth, 0.0, this.equality))
            {
                vdPolyline.VertexList.Add(endLeft);
            }
            else
            {
                vdPolyline.VertexList.Add(endRight);
                vdPolyline.VertexList.Add(endLeft);
            }
            // A new hatch properties object is assigned with solid fill, so the polygon is filled
            // rather than only outlined.
            vdPolyline.HatchProperties = new vdHatchProperties();
            vdPolyline.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
            vdPolyline.HatchProperties.FillColor.OldColorIndex = poly.PenColor.OldColorIndex;
            vdLayout layout = MainDoc.LayOuts.FindName(hand);
            if (layout != null)
            {
                layout.Entities.AddItem(vdPolyline);
            }
            else
            {
                addto.AddItem(vdPolyline);
            }
        }

        /// <summary>
        /// Reads a lightweight polyline. It collects the vertices, applies elevation and the
        /// extrusion transform, places the polyline, and calls AddHatch when a reactor handle was
        /// read. If fewer than two vertices are collected, nothing is added.
        /// </summary>
        private void Addlwpolyline(vdEntities addto)
        {
            // Starts at -1 so the first group 10 does not push the still-empty placeholder vertex.
            int vertexIndex = -1;
            string LayoutName = "";
            string reactorHandle = "";
            Vertex vertex = new Vertex();
            Vertexes vertexes = new Vertexes();
            double elevation = 0.0;
            vdPolyline vdPolyline = new vdPolyline();
            vdPolyline.SetUnRegisterDocument(MainDoc);
            vdPolyline.setDocumentDefaults();
            InitFigureValues(vdPolyline, addto);
            DxfRecord currentRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(vdPolyline, currentRecord, false))
                {
                    switch (currentRecord.CodeStr)
                    {
                        case 10:
                            {
                                // Each group 10 starts a new vertex, so groups 20, 30 and 42 that
                                // follow apply to the vertex opened by the latest 10. The previous
                                // vertex is stored only at that point.
                                if (vertexIndex >= 0)
                                {
                                    vertexes.Add(vertex);
                                }
                                vertex = new Vertex();
                                vertex.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                                vertexIndex++;
                                break;
                            }
                        case 20:
                            vertex.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 30:
                            vertex.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 38:
                            elevation = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 39:
                            vdPolyline.Thickness = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 40:
                            // Groups 40 and 41 are both appended to one list in the order read.
                            // Per vertex this gives start width, then end width; group 43 is
                            // stored separately as PenWidth.
                            vdPolyline.Widths.Add(ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat()));
                            break;
                        case 41:
                            vdPolyline.Widths.Add(ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat()));
                            break;
                        case 42:
                            // A bulge is stored on the vertex currently being filled, that is, the
                            // one opened by the last group 10.
                            vertex.Bulge = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 43:
                            vdPolyline.PenWidth = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 70:
                            // Only bit 1 is looked at; when it is clear, Flag keeps its default
                            // value.
                            if ((int.Parse(currentRecord.ValueStr, NumberStyles.Any) & 1) == 1)
                            {
                                vdPolyline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                            }
                            break;
                        // The vertex count is ignored because the list is built from the group 10
                        // records actually read.
                        case 90:
                            break;
                        case 210:
                            vdPolyline.ExtrusionVector.x = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 220:
                            vdPolyline.ExtrusionVector.y = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 230:
                            vdPolyline.ExtrusionVector.z = ReadDouble(currentRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 330:
                            LayoutName = currentRecord.ValueStr;
                            break;
                        case 67:
                            if (currentRecord.ValueStr.Trim() == "1" && LayoutName == "")
                            {
                                LayoutName = MainDoc.LayOuts[0].Name;
                            }
                            break;
                        case 1001:
                            {
                                do
                                {
                                    HasXprops(vdPolyline, new double[4], currentRecord, new gPoint());
                                }
                                while (currentRecord.CodeStr == 1001);
                                break;
                            }
                        case 102:
                            // Only the first 330 after the reactor marker is kept. That value does
                            // not become the layout key. A record with another code right after
                            // the marker is passed over.
                            if (currentRecord.ValueStr == "{ACAD_REACTORS")
                            {
                                ReadCurrentRecord();
                                if (currentRecord.CodeStr == 330)
                                {
                                    reactorHandle = currentRecord.ValueStr;
                                }
                            }
                            break;
                    }
                }
            }
            while (currentRecord.CodeStr != 0);
            // The last vertex has no following group 10 to push it, so it is added here. With no
            // 10 at all the list holds one default vertex and the count check below drops the
            // polyline.
            vertexes.Add(vertex);
            if (vertexes.Count < 2)
            {
                return;
            }
            Matrix matrix2 = new Matrix();
            matrix2.ApplyECS2WCS(vdPolyline.ExtrusionVector);
            foreach (Vertex vertex2 in vertexes)
            {
                // The elevation is added to z before the transform. For example, elevation 5 turns
                // a read vertex (1,2,0) into (1,2,5), which is then transformed to world
                // coordinates.
                vertex2.z += elevation;
                Vertex vertex3 = matrix2.Transform(vertex2);
                vertex2.x = vertex3.x;
                vertex2.y = vertex3.y;
                vertex2.z = vertex3.z;
            }
            vdPolyline.VertexList = vertexes;
            vdLayout layout = MainDoc.LayOuts.FindName(LayoutName);
            if (layout != null)
            {
                layout.Entities.AddItem(vdPolyline);
            }
            else
            {
                addto.AddItem(vdPolyline);
            }
            // A reactor handle triggers AddHatch with the same polyline, after the polyline has
            // already been placed.
            if (reactorHandle != "")
            {
                AddHatch(addto, vdPolyline);
            }
        }
	}
}
