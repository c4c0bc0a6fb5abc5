/*
 * Writes annotation entities (attribute definitions, attributes, single-line text, multiline text,
 * dimensions and arc-aligned text) as DXF group-code/value pairs through AddRecord, with one
 * method per entity kind. Each writer emits the entity type record, then the shared properties
 * through addcommonproperties, then its own groups. It ends with Addxproperties, AddURLTool and,
 * only when the entity has a non-empty Label or a non-zero PenWidth, AddVDEXTRAPARAM. Optional
 * groups such as thickness, rotation, width factor, style and extrusion are mostly written only
 * when they differ from the DXF default, and some groups depend on the shared version field.
 * AddMText and IsLeaderMtext share the LeaderMtextHandles list, and AddDimension reads the block
 * chosen for each dimension from dimsDict.
 */
using System;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;


namespace talveRia
{
	/// <summary>
	/// Summary description for vdDXFSAVE.
	/// </summary>
	public partial class vdDXFSAVE
	{
		/// <summary>
		/// Writes an ATTDEF entity and returns at once, writing nothing, when the figure is not a
		/// vdAttribDef. Points are moved from world coordinates into the ECS built from the
		/// extrusion vector before they are written. The prompt and tag lose their line breaks so
		/// each stays on one DXF value line.
		/// </summary>
		private void AddAttrib(vdFigure entity,string owner,bool add67)
		{
            vdAttribDef txt = entity as vdAttribDef;
			if (txt == null)
				return;
			AddRecord(0,"ATTDEF");
			addcommonproperties(txt,owner,"AcDbText",add67,"");
			if (!txt.Thickness.Equals(0))
			{
				AddRecord(39, txt.Thickness);
			}
            Vector extrusionVector = txt.ExtrusionVector;
            gPoint insertionPoint = txt.InsertionPoint;
            gPoint alignmentPoint = txt.AlignmentPoint;
			int myHor=0;
			int myVer=0;
            Matrix ecs = new Matrix();
            ecs.ApplyWCS2ECS(extrusionVector);
            insertionPoint = ecs.Transform(insertionPoint);
            alignmentPoint = ecs.Transform(alignmentPoint);
            bool SecondAlignmentPoint;
            // SecondAlignmentPoint is true for every justification except baseline-left, aligned
            // and fit. When it is true, group 10 carries the alignment point and group 11 the
            // insertion point; otherwise group 10 carries the insertion point and group 11 the
            // alignment point.
            if (!(txt.VerJustify == VdConstVerJust.VdTextVerBaseLine && txt.HorJustify == VdConstHorJust.VdTextHorLeft) && (!(txt.HorJustify == VdConstHorJust.VdTextHorAligned || txt.HorJustify == VdConstHorJust.VdTextHorFit))  )
            {
                SecondAlignmentPoint= true;
            }
            else
            {
                SecondAlignmentPoint=false;
            }
            // Maps horizontal justification to the group 72 value: left 0, center 1, right 2,
            // aligned 3, fit 5; center combined with vertical center gives 4. For example,
            // HorCenter with VerCen yields 72=4 here and 74=2 from the next switch.
            switch (txt.HorJustify)
			{
				case VdConstHorJust.VdTextHorAligned: myHor =3;
					break;
				case VdConstHorJust.VdTextHorCenter:	myHor =1;
					if (txt.VerJustify==VdConstVerJust.VdTextVerCen)
					{
						myHor =4;
					}
					break;
				case VdConstHorJust.VdTextHorFit: myHor =5;
					break;
				case VdConstHorJust.VdTextHorLeft: myHor =0;
					break;
				case VdConstHorJust.VdTextHorRight: myHor =2;					
					break;
			}
			// Maps vertical justification to the value written in group 74: baseline 0, bottom 1,
			// center 2, top 3.
			switch (txt.VerJustify)
			{
				case VdConstVerJust.VdTextVerBaseLine:		
					myVer=0;
					if (myHor == 4)
					{
						myVer=2;
					}
					break;
				case VdConstVerJust.VdTextVerBottom: myVer =1;
					break;
				case VdConstVerJust.VdTextVerCen: myVer =2;
					break;
				case VdConstVerJust.VdTextVerTop: myVer =3;
					break;
                
			}
            if (SecondAlignmentPoint)            
            {
                AddRecord(10, alignmentPoint.x);
                AddRecord(20, alignmentPoint.y);
                AddRecord(30, alignmentPoint.z);
            }
            else
            {
                AddRecord(10, insertionPoint.x);
                AddRecord(20, insertionPoint.y);
                AddRecord(30, insertionPoint.z);
            }	
			AddRecord(40,txt.Height);
			AddRecord(1,StringToDXF(txt.ValueString));
			// Rotation is stored in radians and written in degrees, and it is left out when it
			// equals zero within the equality tolerance. For example, PI/2 is written as 90.
			double rotation=txt.Rotation*180/(Math.PI);
			if (!Globals.AreEqual(rotation,0,equality))
			{
				AddRecord(50,rotation);
			}
			// Group 41 is skipped for a width factor equal to 1 within tolerance, which is the DXF
			// default.
			if (!Globals.AreEqual(txt.WidthFactor,1,equality))
			{
				AddRecord(41,txt.WidthFactor);
			}
			if (txt.Flag!=0)
			{
				// The flag is written as the text of its hash code, and only when it is non-zero.
				AddRecord(71,txt.Flag.GetHashCode().ToString());
			}
			if (myHor!=0)
			{
				AddRecord(72,myHor.ToString());
			}
			// The style name is compared case-insensitively, so both "Standard" and "STANDARD"
			// leave group 7 out; any other name is written as stored.
			if (!txt.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
			{
				AddRecord(7,txt.Style.Name);
			}
            if (SecondAlignmentPoint)
            {
                AddRecord(11,insertionPoint.x);
                AddRecord(21,insertionPoint.y);
                AddRecord(31,insertionPoint.z);
            }
            else
            {
                AddRecord(11, alignmentPoint.x);
                AddRecord(21, alignmentPoint.y);
                AddRecord(31, alignmentPoint.z);
            }	
			// Extrusion groups 210/220/230 are written only when any component differs from the
			// default normal (0,0,1).
			if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
			{
				AddRecord(210, extrusionVector.x);
				AddRecord(220, extrusionVector.y);
				AddRecord(230, extrusionVector.z);
			}
			AddRecord(100,"AcDbAttributeDefinition");
		    // Above version 2004, a 280 record of 0 follows the subclass marker; a second 280
		    // holding the locked-position state follows group 74 further down.
		    if (version>2004){
				AddRecord(280,0D);
			}			
			string prompt= txt.PromptString;
			string tag= txt.TagString;
			
			// \r\n is removed before the lone \n, so that no stray \r is left behind; nothing is
			// put in place of a break, so "A\nB" is written as "AB".
			prompt=prompt.Replace("\r\n","");
			prompt=prompt.Replace("\n","");
			tag=tag.Replace("\r\n","");
			tag=tag.Replace("\n","");
			AddRecord(3, StringToDXF(prompt));
			AddRecord(2, StringToDXF(tag));
			// Group 70 adds 1 for invisible and 2 for constant, so an invisible constant
			// definition writes 3 and a visible, non-constant one writes 0.
			int flag70=0;
			if (txt.InVisibleMode) 
			{
				flag70++;
			}
			if (txt.IsConstant)
			{
				flag70+=2;
			}
			AddRecord(70,flag70.ToString());
			AddRecord(74,myVer.ToString());
		    if (version>2004)
            {
                if (txt.IsLockedPosition)
                {
                    AddRecord(280, "1");
                }
                else
                {
                    AddRecord(280, "0");
                }
            }
			Addxproperties(entity);
            AddURLTool(entity);
            // Extra parameters are written only for a non-empty Label or a non-zero PenWidth; an
            // entity with neither gets no such record.
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
		}
		/// <summary>
		/// Writes an ATTRIB entity with the same point swap, justification codes and group 70 flags
		/// as AddAttrib, but under the AcDbAttribute subclass and with no prompt. The figure is
		/// cast with as and used without a null check, so callers pass a vdAttrib. Line breaks in
		/// the value and tag become spaces rather than being removed.
		/// </summary>
		private void AddAtribute(vdFigure entity,string owner,bool add67)
		{
            vdAttrib txt = (entity as vdAttrib);
			AddRecord(0,"ATTRIB");
			addcommonproperties(txt,owner,"AcDbText", add67,"");
			if (!txt.Thickness.Equals(0))
			{
				AddRecord(39, txt.Thickness);
			}
            Vector extrusionVector = txt.ExtrusionVector;
            gPoint insertionPoint = txt.InsertionPoint;
            gPoint alignmentPoint = txt.AlignmentPoint;
			int myHor=0;
			int myVer=0;
			Matrix ecs=new Matrix();
			ecs.ApplyWCS2ECS(extrusionVector);
			insertionPoint=ecs.Transform(insertionPoint);
			alignmentPoint=ecs.Transform(alignmentPoint);
            bool SecondAlignmentPoint;
            // Same rule as in AddAttrib: true for all justifications except baseline-left, aligned
            // and fit, and it decides which point goes to group 10 and which to group 11.
            if (!(txt.VerJustify == VdConstVerJust.VdTextVerBaseLine && txt.HorJustify == VdConstHorJust.VdTextHorLeft) && (!(txt.HorJustify == VdConstHorJust.VdTextHorAligned || txt.HorJustify == VdConstHorJust.VdTextHorFit)))
            {
                SecondAlignmentPoint = true;
            }
            else
            {
                SecondAlignmentPoint = false;
            }
            // Same justification codes as AddAttrib: group 72 comes from the horizontal switch and
            // group 74 from the vertical one.
            switch (txt.HorJustify)
			{
				case VdConstHorJust.VdTextHorAligned: myHor =3;
					break;
				case VdConstHorJust.VdTextHorCenter:	myHor =1;
					if (txt.VerJustify==VdConstVerJust.VdTextVerCen)
					{
						myHor =4;
					}
					break;
				case VdConstHorJust.VdTextHorFit: myHor =5;
					break;
				case VdConstHorJust.VdTextHorLeft: myHor =0;
					break;
				case VdConstHorJust.VdTextHorRight: myHor =2;					
					break;
			}
			switch (txt.VerJustify)
			{
				case VdConstVerJust.VdTextVerBaseLine:		
					myVer=0;
					if (myHor == 4)
					{
						myVer=2;
					}
					break;
				case VdConstVerJust.VdTextVerBottom: myVer =1;
					break;
				case VdConstVerJust.VdTextVerCen: myVer =2;
					break;
				case VdConstVerJust.VdTextVerTop: myVer =3;
					break;                
			}
            if (SecondAlignmentPoint)
            {
                AddRecord(10, alignmentPoint.x);
                AddRecord(20, alignmentPoint.y);
                AddRecord(30, alignmentPoint.z);
            }
            else
            {
                AddRecord(10, insertionPoint.x);
                AddRecord(20, insertionPoint.y);
                AddRecord(30, insertionPoint.z);
            }
			AddRecord(40,txt.Height);
            // Line breaks in the value are replaced by spaces in the written copy only; the
            // entity's own ValueString is left as it is.
            string value = txt.ValueString.Replace("\r\n", " ");
            value = value.Replace("\n", " ");
			AddRecord(1,StringToDXF(value));
			double rotation=txt.Rotation*180/(Math.PI);
			if (!Globals.AreEqual(rotation,0,equality))
			{
				AddRecord(50,rotation);
			}
			if (!Globals.AreEqual(txt.WidthFactor,1,equality))
			{
				AddRecord(41,txt.WidthFactor);
			}
			if (txt.Flag!=0)
			{
				AddRecord(71,txt.Flag.GetHashCode().ToString());
			}
			if (myHor!=0)
			{
				AddRecord(72,myHor.ToString());
			}
			if (!txt.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
			{
				AddRecord(7,txt.Style.Name);
			}
            if (SecondAlignmentPoint)
            {
                AddRecord(11, insertionPoint.x);
                AddRecord(21, insertionPoint.y);
                AddRecord(31, insertionPoint.z);
            }
            else
            {
                AddRecord(11, alignmentPoint.x);
                AddRecord(21, alignmentPoint.y);
                AddRecord(31, alignmentPoint.z);
            }
			if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
			{
				AddRecord(210, extrusionVector.x);
				AddRecord(220, extrusionVector.y);
				AddRecord(230, extrusionVector.z);
			}
			AddRecord(100,"AcDbAttribute");
		    if (version>2004){
				AddRecord(280,0D);
			}			
			string tag= txt.TagString;
			
			// Unlike the ATTDEF tag, each line break here turns into one space, so "A\r\nB" is
			// written as "A B".
			tag=tag.Replace("\r\n"," ");
			tag=tag.Replace("\n"," ");
			AddRecord(2, StringToDXF(tag));
			int flag70=0;
			if (txt.InVisibleMode) 
			{
				flag70++;
			}
			if (txt.IsConstant)
			{
				flag70+=2;
			}
			AddRecord(70,flag70.ToString());
			AddRecord(74,myVer.ToString());
		    // Above version 2004 the locked-position flag is written as 280 "1" or "0" after group
		    // 74, following the 280 of 0 written after the subclass marker.
		    if (version>2004)
            {
                if (txt.IsLockedPosition)
                {
                    AddRecord(280, "1");
                }
                else
                {
                    AddRecord(280, "0");
                }
            }
			Addxproperties(entity);
            AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
		}
		/// <summary>
		/// Writes a single-line TEXT entity. Any background polyline and background border polyline
		/// are written first as separate polyline entities with the same owner, so they precede the
		/// text in the output. Unlike the attribute writers, the point groups follow the
		/// justification directly, and the vertical code goes in group 73 after a second AcDbText
		/// marker.
		/// </summary>
		private void AddText(vdFigure entity,string owner,bool add67)
		{
            vdText txt = (entity as vdText);
            vdPolyline polyline = txt.GetBackgroundPolyline();
            if (polyline != null)
                AddPolyline(polyline, owner, add67);
            vdPolyline bpolyline= txt.GetBackgroundBorderPolyline();
            if (bpolyline != null)
                AddPolyline(bpolyline, owner, add67);
            AddRecord(0,"TEXT");
			addcommonproperties(txt,owner,"AcDbText",add67,"");
			if (!txt.Thickness.Equals(0))
			{
				AddRecord(39, txt.Thickness);
			}
			Vector extrusionVector=txt.ExtrusionVector;
			gPoint insertionPoint=txt.InsertionPoint;
			gPoint alignmentPoint=(txt).AlignmentPoint;
			int myHor=0;
			int myVer=0;
			switch (txt.HorJustify)
			{
				case VdConstHorJust.VdTextHorAligned: myHor =3;
					break;
				case VdConstHorJust.VdTextHorCenter:	myHor =1;
					if (txt.VerJustify==VdConstVerJust.VdTextVerCen)
					{
						myHor =4;
					}
					break;
				case VdConstHorJust.VdTextHorFit: myHor =5;
					break;
				case VdConstHorJust.VdTextHorLeft: myHor =0;
					break;
				case VdConstHorJust.VdTextHorRight: myHor =2;					
					break;
			}
			switch (txt.VerJustify)
			{
				case VdConstVerJust.VdTextVerBaseLine:		
					myVer=0;
					if (myHor == 4)
					{
						myVer=2;
					}
					break;
				case VdConstVerJust.VdTextVerBottom: myVer =1;
					break;
				case VdConstVerJust.VdTextVerCen: myVer =2;
					break;
				case VdConstVerJust.VdTextVerTop: myVer =3;
					break;
                
			}
			// Points are moved into the ECS of the extrusion vector before writing, the same
			// normal that groups 210/220/230 carry below.
			Matrix ecs = new Matrix();
            ecs.ApplyWCS2ECS(extrusionVector);
			insertionPoint=ecs.Transform(insertionPoint);
			alignmentPoint=ecs.Transform(alignmentPoint);
			// Baseline-left writes only group 10. Aligned and fit write the insertion point in 10
			// and the alignment point in 11. Every other justification writes the insertion point
			// in both 10 and 11, so the alignment point is not written.
			if (txt.VerJustify==VdConstVerJust.VdTextVerBaseLine && txt.HorJustify == VdConstHorJust.VdTextHorLeft)
			{
				AddRecord(10,insertionPoint.x);
				AddRecord(20,insertionPoint.y);
				AddRecord(30,insertionPoint.z);
			}
			else if (txt.HorJustify == VdConstHorJust.VdTextHorAligned || txt.HorJustify == VdConstHorJust.VdTextHorFit)
			{
				AddRecord(10,insertionPoint.x);
				AddRecord(20,insertionPoint.y);
				AddRecord(30,insertionPoint.z);
				AddRecord(11, alignmentPoint.x);
				AddRecord(21, alignmentPoint.y);
				AddRecord(31, alignmentPoint.z);
			}
			else
			{
				AddRecord(10,insertionPoint.x);
				AddRecord(20,insertionPoint.y);
				AddRecord(30,insertionPoint.z);				
				AddRecord(11,insertionPoint.x);
				AddRecord(21,insertionPoint.y);
				AddRecord(31,insertionPoint.z);
			}	
			AddRecord(40,txt.Height);
            string prompt = txt.TextString;
            // The %%u prefix is added only when the text's style is found among the document's
            // text styles, IsUnderline is true and the text does not already start with %%u, so
            // the prefix is never doubled.
            vdTextstyle styl=MainDoc.TextStyles.FindName(txt.Style.Name);
            if (styl != null)
            {
                if (txt.IsUnderline() && !txt.TextString.StartsWith("%%u"))
                    prompt = "%%u" + txt.TextString;
            }

	            // A TEXT value holds a single line, so each break becomes a space. \r\n is
	            // replaced first, so "A\r\nB" becomes "A B" and not "A  B".
	            prompt=prompt.Replace("\r\n"," ");
			prompt=prompt.Replace("\n"," ");
			AddRecord(1,StringToDXF(prompt));
			
			double rotation=txt.Rotation*180/(Math.PI);
			if (!Globals.AreEqual(rotation,0,equality))
			{
				AddRecord(50,rotation);
			}
			if (!Globals.AreEqual(txt.WidthFactor,1,equality))
			{
				AddRecord(41,txt.WidthFactor);
			}
			if (txt.Flag!=0)
			{
				AddRecord(71,txt.Flag.GetHashCode().ToString());
			}
			if (myHor!=0)
			{
				AddRecord(72,myHor.ToString());
			}
			if (!txt.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
			{
				// Unlike the attribute writers, this method passes the style name through
				// ValidateTableName and StringToDXF before writing it.
				AddRecord(7,StringToDXF(ValidateTableName(txt.Style.Name)));
			}
			if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
			{
				AddRecord(210, extrusionVector.x);
				AddRecord(220, extrusionVector.y);
				AddRecord(230, extrusionVector.z);
			}
			// A second AcDbText subclass marker opens the part that holds the vertical code, which
			// is written in group 73 only when it is non-zero.
			AddRecord(100,"AcDbText");
			if (myVer!=0)
			{
				AddRecord(73,myVer.ToString());
			}
			Addxproperties(entity);
            AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
		}
		/// <summary>
		/// Writes an MTEXT entity and passes LeaderHandle on to addcommonproperties. The insertion
		/// point is copied and written without an ECS transform, while the text direction in groups
		/// 11/21/31 carries the rotation.
		/// </summary>
		private void AddMText(vdFigure entity, string owner, bool add67,string LeaderHandle)
		{
			vdMText txt = (entity as vdMText);
			// Handles are added to LeaderMtextHandles only at the end of this method, so an MText
			// flagged as a leader MText is written on its first call and skipped on every later
			// call.
			if (IsLeaderMtext(txt.Handle.ToStringValue()))
				return;

			AddRecord(0,"MTEXT");
			addcommonproperties(txt, owner, "AcDbMText", add67, LeaderHandle);

			if (!txt.Thickness.Equals(0))
			{
				AddRecord(39, txt.Thickness);
			}
			Vector extrusionVector=txt.ExtrusionVector;
			gPoint location =new gPoint(txt.InsertionPoint);
			AddRecord(10,location.x);
			AddRecord(20,location.y);
			AddRecord(30,location.z);

			AddRecord(40,txt.Height);

			AddRecord(41,txt.BoxWidth);	
			// Group 71 attachment runs row by row: top 1-3, middle 4-6, bottom 7-9, left to right
			// within each row, and baseline counts as top. For example, right with vertical center
			// gives 6. A horizontal justification other than left, center or right keeps the
			// starting value 1.
			int myattach = 1;
            VdConstVerJust vj = txt.VerJustify;
			switch (txt.HorJustify)
			{
				case VdConstHorJust.VdTextHorLeft: 
					switch (vj)
					{
						case VdConstVerJust.VdTextVerBottom :
							myattach=7;
							break;
						case VdConstVerJust.VdTextVerCen:
							myattach=4;
							break;
						case VdConstVerJust.VdTextVerTop:
						case VdConstVerJust.VdTextVerBaseLine:
							myattach=1;
							break;
					}
					break;
				case VdConstHorJust.VdTextHorRight: 
					switch (vj)
					{
						case VdConstVerJust.VdTextVerBottom :
							myattach=9;
							break;
						case VdConstVerJust.VdTextVerCen:
							myattach=6;
							break;
						case VdConstVerJust.VdTextVerTop:
						case VdConstVerJust.VdTextVerBaseLine:
							myattach=3;
							break;
					}
					break;
				case VdConstHorJust.VdTextHorCenter:	
					switch (vj)
					{
						case VdConstVerJust.VdTextVerBottom :
							myattach=8;
							break;
						case VdConstVerJust.VdTextVerCen:
							myattach=5;
							break;
						case VdConstVerJust.VdTextVerTop:
						case VdConstVerJust.VdTextVerBaseLine:
							myattach=2;
							break;
					}
					break;
			}
			AddRecord(71,myattach.ToString());
			AddRecord(72,"1");	
			// StringToDXF runs first, then line breaks are turned into the MText paragraph code
			// \P, and a \N already in the text becomes \P too. Because \r\n is replaced before \n,
			// "A\r\nB" becomes "A\PB" with a single paragraph break.
			string prompt= StringToDXF(txt.TextString);
			prompt=prompt.Replace("\r\n", "\\P");
			prompt=prompt.Replace("\n","\\P");
			prompt=prompt.Replace("\\N","\\P");
			// Text is split into 255-character pieces. The earlier pieces go in group 3 records
			// and the last piece goes in group 1. For example, a length of 600 gives 255 + 255 + 90. A
			// length of 255 fits in one group 1.
			if (prompt.Length<256)
			{
				AddRecord(1,prompt);
			}
			else
			{
				int length=prompt.Length;
				int current=0;
				string str;
				// At 256 characters the loop runs once, giving one group 3 piece of 255 characters
				// and a final group 1 piece of 1 character.
				while (length-current>255)
				{
					str=prompt.Substring(current,255);
					AddRecord(3,str);
					current+=str.Length;
				}
				AddRecord(1,prompt.Substring(current));
			}

			// Group 7 is always written for MText, even for the standard style, unlike TEXT and
			// the attributes.
			AddRecord(7, StringToDXF(ValidateTableName(txt.Style.Name)));
			if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
			{
				AddRecord(210, extrusionVector.x);
				AddRecord(220, extrusionVector.y);
				AddRecord(230, extrusionVector.z);
			}
			// The direction in groups 11/21/31 is the Xdir of a matrix built from a Z rotation by
			// Rotation, followed by the WCS-to-ECS step for the extrusion vector. Group 42 then
			// repeats the box width already written in 41.
			Matrix xdirMtx =new MiviTro.Geometry.Matrix ();
			xdirMtx.RotateZMatrix(txt.Rotation);
            xdirMtx.ApplyWCS2ECS(txt.ExtrusionVector);
			AddRecord(11,xdirMtx.Xdir.x);
			AddRecord(21,xdirMtx.Xdir.y);
			AddRecord(31,xdirMtx.Xdir.z);	
			AddRecord(42,txt.BoxWidth);	
			// Line spacing style is written as its hash code plus one, so a hash code of 0 is
			// written as 1 in group 73.
			int LineSpaceStyle = txt.LineSpaceStyle.GetHashCode() + 1;
			AddRecord(73, LineSpaceStyle.ToString());
			AddRecord(44,txt.LineSpacingFactor);
			// Background mask groups are written only above version 2009. Group 90 is 3 when the
			// mask is on and its color is marked as background, 1 when the mask is on otherwise,
			// and 0 when the mask is off.
			if (version>2009)
			{
				if (txt.BackGroundMask && txt.BackGroundMaskColor != null && txt.BackGroundMaskColor.IsBackGround)
				{
					AddRecord(90,3D);
				}
				else if (txt.BackGroundMask)
				{
					AddRecord(90,1D);
				}
				else
				{
					AddRecord(90,0D);
				}
				
				// color
				if (txt.BackGroundMaskColor != null && txt.BackGroundMask)
				{
					AddRecord(63,fixColor(txt.BackGroundMaskColor));		
					if (txt.BackGroundMaskColor.ColorFlag == vdColor.ColorType .ByColor)
					{
						AddRecord (421, GetRGB(txt.BackGroundMaskColor));
					}

					if (txt.BackGroundMaskOffset > 0)
						AddRecord(45, txt.BackGroundMaskOffset / txt.Height + 1);
				}
			}
			Addxproperties(entity);
            AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
			// Recording the handle after writing makes the check at the top of this method skip
			// this MText on any later call.
			if (txt.isLeaderMtext)
				LeaderMtextHandles.AddItem(txt.Handle.ToStringValue());
		}

		/// <summary>
		/// Scans the list in order using exact, case-sensitive string equality, and returns false
		/// when the list is empty.
		/// </summary>
		private bool IsLeaderMtext (string hand)
		{
			foreach (string myh in LeaderMtextHandles)
			{
				if (hand == myh)
					return true;
			}
			return false;
		}
        /// <summary>
        /// Writes a DIMENSION entity. The block name in group 2 comes from dimsDict and is left out
        /// when the dimension has no entry or its entry is null. Definition points are written as
        /// stored, except group 11, which is the text position transformed by the inverse of the
        /// dimension's ECS matrix.
        /// </summary>
        private void AddDimension(vdFigure entity, string owner, bool add67)
		{
			vdDimension dimens=(entity as vdDimension);
            Matrix invertedEcs = new Matrix();
			Vector extrusionVector=dimens.ExtrusionVector;
            invertedEcs = dimens.ECSMatrix.GetInvertion();
			AddRecord(0,"DIMENSION");
			addcommonproperties(dimens,owner,"AcDbDimension",add67,"");
            vdBlock blk = null;
            
            if (dimsDict.TryGetValue(dimens, out blk))
            {
                if (blk != null)
                    AddRecord(2, blk.Name);//write block
            }

			// Group 10 is the line position as stored, group 11 is the text position taken through
			// the inverted ECS, and group 12 is the untransformed text position.
			gPoint pointposition=new gPoint(dimens.LinePosition);
			AddRecord(10,pointposition.x);
			AddRecord(20,pointposition.y);
			AddRecord(30,pointposition.z);

			pointposition=new gPoint(dimens.TextPosition);

			pointposition=invertedEcs.Transform(pointposition);

			AddRecord(11,pointposition.x);
			AddRecord(21,pointposition.y);
			AddRecord(31,pointposition.z);
			AddRecord(12,dimens.TextPosition.x);
			AddRecord(22,dimens.TextPosition.y);
			AddRecord(32,dimens.TextPosition.z);
			// Group 70 is the dimension type's hash code plus 32, with another 128 added when the
			// text position is not the default. For a type whose hash code is 1, this gives 33, or
			// 161 when the text has been moved.
			int myflag=0;
			if (!dimens.UsingDefaultTextPosition)
			{
				myflag=dimens.dimType.GetHashCode()+32+128;
			}
			else
			{
				myflag=dimens.dimType.GetHashCode()+32;
			}
			AddRecord(70,myflag.ToString());
			// Group 42 appears here only for a non-zero Measurement. It is written again below
			// with DimLength in every case, so the record can hold two 42 values.
			if (dimens.Measurement != 0)
			{
				AddRecord(42,dimens.Measurement);
			}
			AddRecord(71,"0");
			if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
			{
				AddRecord(210, extrusionVector.x);
				AddRecord(220, extrusionVector.y);
				AddRecord(230, extrusionVector.z);
			}
			// Line breaks become MText paragraph codes \P. The text is written only when dimText
			// is non-empty, so an empty value leaves group 1 out.
			string prompt=dimens.dimText;

			prompt=prompt.Replace("\r\n","\\P");
			prompt=prompt.Replace("\n","\\P");

			if (dimens.dimText != "")//Prefix and suffix is defined in DimStyles but the value is not overwritten in TEXT, so its continous async. to autotext  
			AddRecord(1,StringToDXF(prompt));

			AddRecord(42,dimens.DimLength);

			// A null style falls back to the name of the document's standard dimension style.
			if (dimens.Style == null)
			{
				AddRecord(3, StringToDXF(MainDoc.DimStyles.Standard.Name));
			}
			else
			{
				AddRecord(3, StringToDXF(dimens.Style.Name));
			}
			// Group 51 is the horizontal rotation converted from radians to degrees, and it is
			// always written, even when it is zero.
			AddRecord(51,dimens.HorizontalRotation*180/(Math.PI));
			// The subclass and its points depend on the type. Rotated and aligned write DefPoint1
			// and DefPoint2 in 13 and 14, and rotated adds its rotation in 50 and a second
			// subclass. Diameter and radial write DefPoint1 in 15 with a 40 of zero. Angular
			// writes DefPoint3, DefPoint4 and DefPoint1 in 13, 14 and 15. Any other type writes no
			// subclass data.
			switch (dimens.dimType)
			{
                case VdConstDimType.dim_Rotated:
                case VdConstDimType.dim_Aligned:
					AddRecord(100,"AcDbAlignedDimension");
					pointposition=dimens.DefPoint1;
					AddRecord(13,pointposition.x);
					AddRecord(23,pointposition.y);
					AddRecord(33,pointposition.z);
					pointposition=dimens.DefPoint2;
					AddRecord(14,pointposition.x);
					AddRecord(24,pointposition.y);
					AddRecord(34,pointposition.z);
                    if (dimens.dimType == VdConstDimType.dim_Rotated)
                    {
                        double rotation = dimens.Rotation * 180 / (Math.PI);	
                        AddRecord(50, rotation);
                        AddRecord(100, "AcDbRotatedDimension");
                    }
					break;
				case VdConstDimType.dim_Diameter:
					AddRecord(100,"AcDbDiametricDimension");
					pointposition=dimens.DefPoint1;
					AddRecord(15,pointposition.x);
					AddRecord(25,pointposition.y);
					AddRecord(35,pointposition.z);
					AddRecord(40,0D);
					break;
				case VdConstDimType.dim_Radial:
					AddRecord(100,"AcDbRadialDimension");
					pointposition=dimens.DefPoint1;
					AddRecord(15,pointposition.x);
					AddRecord(25,pointposition.y);
					AddRecord(35,pointposition.z);
					AddRecord(40,0D);
					break;
				case VdConstDimType.dim_Angular:
					AddRecord(100,"AcDb3PointAngularDimension");
					pointposition=dimens.DefPoint3;
					AddRecord(13,pointposition.x);
					AddRecord(23,pointposition.y);
					AddRecord(33,pointposition.z);
					pointposition=dimens.DefPoint4;
					AddRecord(14,pointposition.x);
					AddRecord(24,pointposition.y);
					AddRecord(34,pointposition.z);
					pointposition=dimens.DefPoint1;
					AddRecord(15,pointposition.x);
					AddRecord(25,pointposition.y);
					AddRecord(35,pointposition.z);
					
					break;
			}
			// The override values from addDimOvewriteValues come after the URL data and before the
			// extra parameters.
			Addxproperties(entity);
            AddURLTool(entity);
            addDimOvewriteValues(dimens);//UDATA Extrecords
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
 		}



		/// <summary>
		/// Writes an ARCALIGNEDTEXT entity. Font and big-font file names come from the text style
		/// looked up by name in the document, and the style name is then written in group 7 through
		/// ValidateTableName. Unlike the other writers here, this one always writes the extrusion,
		/// and it writes most flag groups even at their default values.
		/// </summary>
		private void AddArcAlignedText(vdFigure entity, string owner, bool add67)
		{
            vdArcAlignedText arctxt = (entity as vdArcAlignedText);
			AddRecord(0,"ARCALIGNEDTEXT");
			addcommonproperties(arctxt,owner,"AcDbArcAlignedText", add67, "");

			AddRecord(1,StringToDXF(arctxt.TextString));
            vdTextstyle styl=MainDoc.TextStyles.FindName(arctxt.Style.Name);
            AddRecord(2, styl.FontFile);
			AddRecord(3, styl.BigFontFile);
			AddRecord(7, StringToDXF(ValidateTableName(arctxt.Style.Name)));


			AddRecord(10,arctxt.Center.x);
			AddRecord(20,arctxt.Center.y);
			AddRecord(30,arctxt.Center.z);

			AddRecord(40,arctxt.Radius);
			AddRecord(41,arctxt.WidthFactor);
			AddRecord(42,arctxt.Height);
			AddRecord(43,0D);
			AddRecord(44,arctxt.ArcOffset);
			AddRecord(45,arctxt.RightOffset);
			AddRecord(46,arctxt.LeftOffset);
			// Start and end angles are stored in radians and written in degrees via
			// Globals.RadiansToDegrees.
			AddRecord(50,Globals.RadiansToDegrees(arctxt.StartAngle));
			AddRecord(51,Globals.RadiansToDegrees(arctxt.EndAngle));

			// Group 70 is 1 for counterclockwise text and 0 for clockwise text.
			if(!arctxt.IsClockWise)
				AddRecord(70,1);
			else
				AddRecord(70,0);

			AddRecord(71,1);

			// Orientation maps left to 2, right to 3, center to 4 and fit-to-arc to 1; any other
			// value is written as 4, the same as center.
			switch(arctxt.Orientation)
			{	
				case vdArcAlignedText.OrientationEnum.Left:
					AddRecord(72,2);
					break;
				case vdArcAlignedText.OrientationEnum.Right:
					AddRecord(72,3);
					break;
				case vdArcAlignedText.OrientationEnum.Center:
					AddRecord(72,4);
					break;
				case vdArcAlignedText.OrientationEnum.FitToArc:
					AddRecord(72,1);
					break;
				default:
					AddRecord(72,4);
					break;
			}
			// Side maps above to 1 and below to 2; any other value is written as 1.
			switch(arctxt.Side)
			{	
				case vdArcAlignedText.SideEnum.Above:
					AddRecord(73,1);
					break;
				case vdArcAlignedText.SideEnum.Below:
					AddRecord(73,2);
					break;
				default:
					AddRecord(73,1);
					break;
			}
			if(arctxt.Bold)
				AddRecord(74,1);
			else
				AddRecord(74,0);

			// Only the presence of an oblique angle is written: any non-zero angle gives 1, and
			// the angle itself does not appear.
			if(arctxt.ObliqueAngle!=0)
				AddRecord(75,1);
			else
				AddRecord(75,0);

			// Group 76 is 1 only when TextLine equals UnderLine exactly.
			if(arctxt.TextLine==grTextStyleExtra.TextLineFlags.UnderLine)
				AddRecord(76,1);
			else
				AddRecord(76,0);

			AddRecord(77,0);

			AddRecord(78,34);

			if(arctxt.Style.GrTextStyle.IsSHX)
				AddRecord(79,1);
			else
				AddRecord(79, 0);


			// The pen color goes through fixColor and is written in group 90.
			AddRecord(90,fixColor(arctxt.PenColor));
			
			AddRecord(210,arctxt.ExtrusionVector.x);
			AddRecord(220,arctxt.ExtrusionVector.y);
			AddRecord(230,arctxt.ExtrusionVector.z);

			AddRecord(280,1);
			// The reference handle in group 330 is written only when ReferenceObj is a vdArc; a
			// null reference or any other object type writes none.
			if ((arctxt.ReferenceObj != null) && (arctxt.ReferenceObj as vdArc) != null)
				AddRecord(330,arctxt.ReferenceObj.Handle.ToStringValue());

			Addxproperties(entity);
            AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
		}
	}
}
