/*
 * Writes the opening sections of a DXF text file from the open document: the HEADER section with
 * its $-variables, the CLASSES section, and the start of the TABLES section with its VPORT and
 * LTYPE tables. Every value passes through AddRecord as a group code and value pair, and records
 * appear in the file in the order the calls are made. AddHeader writes a blank placeholder for the
 * handle seed and stores its stream position in maxhandlepos. Addvport and AddLinetypes each take
 * a fresh handle for their table and use it as the owner (330) of the records inside.
 */
using System;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Render;
namespace talveRia
{
	public partial class vdDXFSAVE
	{
		/// <summary>
		/// Writes the HEADER section. Each variable is a group 9 record holding its name, followed
		/// by one or more value records whose group code gives the value type. Integer flags come
		/// from GetHashCode, which for a bool is 1 or 0 and for an enum is its underlying number.
		/// </summary>
		private void AddHeader()
		{
			double dang = 0;
			Box entbox = null;
			AddRecord(0, "SECTION");
			AddRecord(2, "HEADER");
			AddRecord(9, "$ACADVER");
			// Writes a release string only for the version numbers listed here. For any other
			// value of version, nothing follows the $ACADVER name record.
			if (version == 14)
				AddRecord(1, "AC1014");
			else if ( version == 2000)
				AddRecord(1, "AC1015");
			else if (version == 2004)
				AddRecord(1, "AC1018");
			else if (version == 2010)
				AddRecord(1, "AC1024");
			else if (version == 2013)
				AddRecord(1, "AC1027");
			else if ( version == 2018)
				AddRecord(1, "AC1032");
			else if ( version == 12)
				AddRecord(1, "AC1009");
			AddRecord(9, "$ACADMAINTVER");
			// From 2018 on, the maintenance version is written under group 90 rather than group
			// 70.
			if (version >= 2018) AddRecord(90, "55");
			else	AddRecord(70, "6");
			// A code page other than ascii or DrawingDefault is written by its enum member name.
			// Those two values write an empty string.
			if (MainDoc.FileProperties.DefaultDrawingCodePage != grTextStyle.VdConstCodePage.ascii && MainDoc.FileProperties.DefaultDrawingCodePage != grTextStyle.VdConstCodePage.DrawingDefault)
			{
				AddRecord(9, "$DWGCODEPAGE");
				AddRecord(3, Enum.GetName(typeof(grTextStyle.VdConstCodePage), MainDoc.FileProperties.DefaultDrawingCodePage));
			}
			else
			{
				AddRecord(9, "$DWGCODEPAGE");
				AddRecord(3, "");
			}
			// The title is only written for versions after 2000. Subject and author are written
			// for any version when they are not empty.
			if (version > 2000)
			{
				if (MainDoc.FileProperties.Title != "")
				{
					AddRecord(9, "$TITLE");
					AddRecord(1, MainDoc.FileProperties.Title);
				}
			}
			if (MainDoc.FileProperties.Subject != "")
			{
				AddRecord(9, "$SUBJECT");
				AddRecord(1, MainDoc.FileProperties.Subject);
			}
			if (MainDoc.FileProperties.Author != "")
			{
				AddRecord(9, "$AUTHOR");
				AddRecord(1, MainDoc.FileProperties.Author);
			}
			// Each custom property is expected in "tag=value" form. "Phase=2" splits into two
			// parts and gives tag "Phase" with value "2". A string with no '=' or with more than
			// one, such as "a=b=c", gives an empty tag and the whole string as the value. Empty
			// entries are skipped.
			if (version > 2000)
				foreach (string cstmProp in MainDoc.FileProperties.CustomProperties)
				{
					if (cstmProp != "")
					{
						string[] keyValue = cstmProp.Split('=');
						if (keyValue.GetLength(0) == 2)
						{
							AddRecord(9, "$CUSTOMPROPERTYTAG");
							AddRecord(1, keyValue[0]);

							AddRecord(9, "$CUSTOMPROPERTY");
							AddRecord(1, keyValue[1]);
						}
						else
						{
							AddRecord(9, "$CUSTOMPROPERTYTAG");
							AddRecord(1, "");

							AddRecord(9, "$CUSTOMPROPERTY");
							AddRecord(1, cstmProp);
						}
					}
				}

			AddRecord(9, "$INSBASE");
			AddRecord(10, MainDoc.BasePoint.x);
			AddRecord(20, MainDoc.BasePoint.y);
			AddRecord(30, MainDoc.BasePoint.z);

			// The drawing extents come from the model entities' bounding box. The minimum z is
			// taken from the lower-right corner and the maximum z from the upper-left corner.
			entbox = new Box(MainDoc.Model.Entities.GetBoundingBox(true, false, true));

			AddRecord(9, "$EXTMIN");
			AddRecord(10, entbox.Left);
			AddRecord(20, entbox.Bottom);
			AddRecord(30, entbox.LowerRight.z);

			AddRecord(9, "$EXTMAX");
			AddRecord(10, entbox.Right);
			AddRecord(20, entbox.Top);
			AddRecord(30, entbox.UpperLeft.z);




			// Limits are written in 2D only, so no group 30 record follows.
			entbox = new Box(MainDoc.Limits);
			AddRecord(9, "$LIMMIN");
			AddRecord(10, entbox.Left);
			AddRecord(20, entbox.Bottom);
			AddRecord(9, "$LIMMAX");
			AddRecord(10, entbox.Right);
			AddRecord(20, entbox.Top);
			AddRecord(9, "$ORTHOMODE");
			// OrthoMode is a flag, and GetHashCode turns true into 1 and false into 0.
			AddRecord(70, MainDoc.OrthoMode.GetHashCode().ToString());
			AddRecord(9, "$REGENMODE");
			AddRecord(70, "1");
			AddRecord(9, "$FILLMODE");
			AddRecord(70, MainDoc.GlobalRenderProperties.ShowHatches.GetHashCode().ToString());
			AddRecord(9, "$QTEXTMODE");
			AddRecord(70, MainDoc.GlobalRenderProperties.ShowQuickText.GetHashCode().ToString());
			AddRecord(9, "$MIRRTEXT");
			AddRecord(70, "1");
			AddRecord(9, "$LTSCALE");
			AddRecord(40, MainDoc.LineTypeScale);
			AddRecord(9, "$ATTMODE");
			AddRecord(70, MainDoc.GlobalRenderProperties.AttributesMode.GetHashCode().ToString());
			AddRecord(9, "$TEXTSIZE");
			AddRecord(40, 0.2);
			AddRecord(9, "$TRACEWID");
			AddRecord(40, 0.05);
			AddRecord(9, "$TEXTSTYLE");
			// Names that go into the file pass through StringToDXF. The layer name is also passed
			// through ValidateTableName first, as the line type names are in AddLinetypes.
			AddRecord(7, StringToDXF(MainDoc.ActiveTextStyle.Name));
			AddRecord(9, "$CLAYER");
			AddRecord(8, StringToDXF(ValidateTableName(MainDoc.ActiveLayer.Name)));
			AddRecord(9, "$CELTYPE");
			// GetLineTypeName writes the SOLID line type as "Continuous", so the current line type
			// matches the name used in the LTYPE table.
			AddRecord(6, StringToDXF(GetLineTypeName(MainDoc.ActiveLineType)));
			AddRecord(9, "$CECOLOR");
			AddRecord(62, fixColor(MainDoc.ActivePenColor));
			AddRecord(9, "$CELTSCALE");
			AddRecord(40, MainDoc.LineTypeScale);
			AddRecord(9, "$DISPSILH");
			AddRecord(70, "0");
			AddRecord(9, "$DIMSCALE");
			AddRecord(40, MainDoc.ActiveDimStyle.ScaleFactor);
			AddRecord(9, "$DIMASZ");
			AddRecord(40, MainDoc.ActiveDimStyle.ArrowSize);
			AddRecord(9, "$DIMEXO");
			AddRecord(40, MainDoc.ActiveDimStyle.ExtLineDist1);
			AddRecord(9, "$DIMRND");
			AddRecord(40, 0.0);
			AddRecord(9, "$DIMDLE");
			AddRecord(40, 0.0);
			AddRecord(9, "$DIMEXE");
			AddRecord(40, MainDoc.ActiveDimStyle.ExtLineDist2);
			AddRecord(9, "$DIMTP");
			AddRecord(40, MainDoc.ActiveDimStyle.DimTp);
			AddRecord(9, "$DIMTM");
			AddRecord(40, MainDoc.ActiveDimStyle.DimTm);
			AddRecord(9, "$DIMTXT");
			AddRecord(40, MainDoc.ActiveDimStyle.TextHeight);
			AddRecord(9, "$DIMTSZ");
			AddRecord(40, "0.0");
			AddRecord(9, "$DIMTOL");
			AddRecord(70, MainDoc.ActiveDimStyle.DimTol.GetHashCode().ToString());
			AddRecord(9, "$DIMLIM");
			AddRecord(70, "0");
			AddRecord(9, "$DIMTIH");
			AddRecord(70, MainDoc.ActiveDimStyle.TextHorRotation.GetHashCode().ToString());
			AddRecord(9, "$DIMGAP");
			AddRecord(40, MainDoc.ActiveDimStyle.TextDist);
			AddRecord(9, "$DIMTOH");
			AddRecord(70, MainDoc.ActiveDimStyle.TextHorRotation.GetHashCode().ToString());
			AddRecord(9, "$DIMSE1");
			AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
			AddRecord(9, "$DIMSE2");
			AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
			AddRecord(9, "$DIMTAD");
			AddRecord(70, MainDoc.ActiveDimStyle.TextVerJust.GetHashCode().ToString());
			AddRecord(9, "$DIMZIN");
			AddRecord(70, MainDoc.ActiveDimStyle.DimZin.GetHashCode().ToString());
			AddRecord(9, "$DIMBLK");
			// With no arrow block set, $DIMBLK is still written, holding an empty string, so the
			// variable is always present.
			if (MainDoc.ActiveDimStyle.ArrowBlock != null)
				AddRecord(1, (StringToDXF(MainDoc.ActiveDimStyle.ArrowBlock.Name)));
			else
				AddRecord(1, (""));

			AddRecord(9, "$DIMASO");
			AddRecord(70, "1");
			AddRecord(9, "$DIMSHO");
			AddRecord(70, "1");
			AddRecord(9, "$DIMPOST");
			AddRecord(1, MainDoc.ActiveDimStyle.PostString);
			AddRecord(9, "$DIMAPOST");
			AddRecord(1, MainDoc.ActiveDimStyle.PostString);
			AddRecord(9, "$DIMALT");
			AddRecord(70, "0");
			AddRecord(9, "$DIMBLK1");
			AddRecord(1, "");
			AddRecord(9, "$DIMBLK2");
			AddRecord(1, "");
			AddRecord(9, "$DIMSTYLE");
			AddRecord(2, MainDoc.ActiveDimStyle.Name);
			AddRecord(9, "$DIMCLRD");
			AddRecord(70, fixColor(MainDoc.ActiveDimStyle.DimLineColor));
			AddRecord(9, "$DIMCLRE");
			AddRecord(70, fixColor(MainDoc.ActiveDimStyle.ExtLineColor));
			AddRecord(9, "$DIMCLRT");
			AddRecord(70, fixColor(MainDoc.ActiveDimStyle.TextColor));
			AddRecord(9, "$DIMTFAC");
			AddRecord(40, MainDoc.ActiveDimStyle.ScaleFactor);
			AddRecord(9, "$DIMSD1");
			AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
			AddRecord(9, "$DIMSD2");
			AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
			AddRecord(9, "$DIMTOLJ");
			AddRecord(70, "1");

			AddRecord(9, "$DIMTFILL");
			// 0 means no text background fill, 1 means the mask uses the background colour, and 2
			// means it uses the colour given in $DIMTFILLCLR.
			if (!MainDoc.ActiveDimStyle.TextBackGroundMask) AddRecord(70, 0.0);
			else
			{
				if (MainDoc.ActiveDimStyle.TextBackGroundMaskColor.IsBackGround)AddRecord(70, 1.0);
				else AddRecord(70, 2.0);
			}
			AddRecord(9, "$DIMTFILLCLR");
			AddRecord(70, fixColor(MainDoc.ActiveDimStyle.TextBackGroundMaskColor));


			AddRecord(9, "$DIMTXSTY");
			AddRecord(7, StringToDXF((MainDoc.ActiveDimStyle.TextStyle.Name)));

			AddRecord(9, "$DIMAUNIT");
			AddRecord(70, MainDoc.ActiveDimStyle.DimAunit.GetHashCode().ToString());
			AddRecord(9, "$DIMADEC");
			AddRecord(70, MainDoc.ActiveDimStyle.DimAdec.ToString());
			AddRecord(9, "$DIMAZIN");
			AddRecord(70, MainDoc.ActiveDimStyle.DimaZin.GetHashCode().ToString());
			AddRecord(9, "$DIMLUNIT");
			AddRecord(70, MainDoc.ActiveDimStyle.DimLunit.GetHashCode().ToString());
			AddRecord(9, "$LUNITS");
			AddRecord(70, MainDoc.lunits.UType.GetHashCode().ToString());
			AddRecord(9, "$LUPREC");
			AddRecord(70, MainDoc.lunits.Precision.ToString());
			AddRecord(9, "$FILLETRAD");
			AddRecord(40, MainDoc.FilletRadius);

			AddRecord(9, "$AUNITS");
			AddRecord(70, MainDoc.aunits.UType.GetHashCode().ToString());
			AddRecord(9, "$AUPREC");
			AddRecord(70, MainDoc.aunits.Precision.ToString());
			AddRecord(9, "$MENU");
			AddRecord(1, "");
			AddRecord(9, "$ELEVATION");
			AddRecord(40, 0.0);
			AddRecord(9, "$PELEVATION");
			AddRecord(40, 0.0);
			AddRecord(9, "$THICKNESS");
			AddRecord(40, 0.0);

			// AngBase is held in radians but the header takes degrees. A base of π/2 becomes 90.
			dang = MainDoc.AngBase * 180.0 / Math.PI;
			AddRecord(9, "$ANGBASE");
			AddRecord(50, dang);
			AddRecord(9, "$ANGDIR");
			AddRecord(70, MainDoc.Angdir.GetHashCode().ToString());
			AddRecord(9, "$PDMODE");
			AddRecord(70, MainDoc.PointStyleMode.ToString());
			AddRecord(9, "$PDSIZE");
			AddRecord(40, MainDoc.PointStyleSize);

			AddRecord(9, "$PLINEWID");
			AddRecord(40, MainDoc.ActivePenWidth);

			AddRecord(9, "$SPLFRAME");
			AddRecord(70, "0");
			AddRecord(9, "$SPLINETYPE");
			AddRecord(70, "6");
			AddRecord(9, "$SPLINESEGS");
			AddRecord(70, "8");

			// The final handle seed is not known while the header is being written. The code
			// writes the group 5 line and flushes so that BaseStream.Position counts every
			// character written so far, then stores that position. It then writes a 17-space blank
			// line that can be overwritten in place later without moving the rest of the file.
			AddRecord(9, "$HANDSEED");
			file.WriteLine("  5");
			file.Flush();
			maxhandlepos = file.BaseStream.Position;
			file.WriteLine("                 ");

			AddRecord(9, "$SURFTAB1");
			AddRecord(70, "6");
			AddRecord(9, "$SURFTAB2");
			AddRecord(70, "6");
			AddRecord(9, "$SURFTYPE");
			AddRecord(70, "6");
			AddRecord(9, "$SURFU");
			AddRecord(70, "6");
			AddRecord(9, "$SURFV");
			AddRecord(70, "6");
			AddRecord(9, "$UCSBASE");
			AddRecord(2, "");
			AddRecord(9, "$UCSNAME");
			AddRecord(2, "");
			// Inverting the world-to-user matrix gives the user-to-world transform. Its axes and
			// offset are the UCS directions and origin expressed in world coordinates.
			Matrix UCSMat = MainDoc.ActiveLayOut.World2UserMatrix.GetInvertion();
			MiviTro.Geometry.Vector v1 = UCSMat.Xdir;
			MiviTro.Geometry.Vector v2 = UCSMat.Ydir;
			MiviTro.Geometry.Vector v3 = UCSMat.Zdir;

			v1.Normalize();
			v2.Normalize();
			v3.Normalize();
			// The Y axis is rebuilt as Z × X so that it is square to both other axes even if the
			// matrix is skewed. With X = (1,0,0) and Z = (0,0,1) this gives Y = (0,1,0).
			v2 = MiviTro.Geometry.Vector.CrossProduct(v3, v1);
			v2.Normalize();


			AddRecord(9, "$UCSORG");
			AddRecord(10, UCSMat.Offset.x);
			AddRecord(20, UCSMat.Offset.y);
			AddRecord(30, UCSMat.Offset.z);
			AddRecord(9, "$UCSXDIR");
			AddRecord(10, v1.x);
			AddRecord(20, v1.y);
			AddRecord(30, v1.z);
			AddRecord(9, "$UCSYDIR");
			AddRecord(10, v2.x);
			AddRecord(20, v2.y);
			AddRecord(30, v2.z);
			AddRecord(9, "$UCSORGTOP");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$UCSORGBOTTOM");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$UCSORGLEFT");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$UCSORGRIGHT");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$UCSORGFRONT");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$UCSORGBACK");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);

			// The paper-space UCS is always written as the world system: X along (1,0,0), Y along
			// (0,1,0) and zero origins.
			AddRecord(9, "$PUCSBASE");
			AddRecord(2, "");
			AddRecord(9, "$PUCSNAME");
			AddRecord(2, "");
			AddRecord(9, "$PUCSXDIR");
			AddRecord(10, 1.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$PUCSYDIR");
			AddRecord(10, 0.0);
			AddRecord(20, 1.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$PUCSORGTOP");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$PUCSORGBOTTOM");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$PUCSORGLEFT");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$PUCSORGRIGHT");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$PUCSORGFRONT");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$PUCSORGBACK");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(9, "$USERI1");
			AddRecord(70, "0");
			AddRecord(9, "$USERI2");
			AddRecord(70, "0");
			AddRecord(9, "$USERI3");
			AddRecord(70, "0");
			AddRecord(9, "$USERI4");
			AddRecord(70, "0");
			AddRecord(9, "$USERI5");
			AddRecord(70, "0");
			AddRecord(9, "$USERR1");
			AddRecord(40, 0.0);
			AddRecord(9, "$USERR2");
			AddRecord(40, 0.0);
			AddRecord(9, "$USERR3");
			AddRecord(40, 0.0);
			AddRecord(9, "$USERR4");
			AddRecord(40, 0.0);
			AddRecord(9, "$USERR5");
			AddRecord(40, 0.0);
			AddRecord(9, "$TILEMODE");
			// The name is compared in upper case using the invariant culture, so "Model" and
			// "model" both give TILEMODE 1. The result does not depend on the machine's culture.
			if (MainDoc.ActiveLayOut.Name.ToUpper(CultureInfo.InvariantCulture) == "MODEL")
				AddRecord(70, "1");
			else
				AddRecord(70, "0");
			AddRecord(9, "$PINSBASE");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);

			AddRecord(9, "$LWDISPLAY");
			AddRecord(290, MainDoc.LineWeightDisplay.GetHashCode().ToString());


			AddRecord(9, "$INSUNITS");
			// InsUnits is written as its numeric enum value.
			AddRecord(70, ((int)MainDoc.InsUnits).ToString());
			AddRecord(9, "$MEASUREMENT");
			AddRecord(70, "1");
			AddRecord(0, "ENDSEC");
		}
		/// <summary>
		/// Writes the CLASSES section. Seven fixed class records are written in one loop. They are
		/// followed by extra records whose presence depends on the version number and on whether
		/// the model contains sections.
		/// </summary>
		private void AddClasses()
		{
			AddRecord(0, "SECTION");
			AddRecord(2, "CLASSES");
			// The loop index selects both the class written in the switch and the flags written
			// after it. Reordering the cases would therefore change which classes get 281 = 1,
			// because that is tied to indices 2 and 6.
			for (int i = 0; i < 7; i++)
			{
				AddRecord(0, "CLASS");
				switch (i)
				{
				case 0:
					AddRecord(1, "ACDBDICTIONARYWDFLT");
					AddRecord(2, "AcDbDictionaryWithDefault");
					AddRecord(3, "ObjectDBX Classes");
					AddRecord(90, "0");
					break;
				case 1:
					AddRecord(1, "IMAGEDEF");
					AddRecord(2, "AcDbRasterImageDef");
					AddRecord(3, "ISM");
					AddRecord(90, "0");
					break;
				case 2:
					AddRecord(1, "IMAGE");
					AddRecord(2, "AcDbRasterImage");
					AddRecord(3, "ISM");
					AddRecord(90, "127");
					break;
				case 3:
					AddRecord(1, "IMAGEDEF_REACTOR");
					AddRecord(2, "AcDbRasterImageDefReactor");
					AddRecord(3, "ObjectDBX Classes");
					AddRecord(90, "1");
					break;
				case 4:
					AddRecord(1, "ACDBPLACEHOLDER");
					AddRecord(2, "AcDbPlaceHolder");
					AddRecord(3, "ObjectDBX Classes");
					AddRecord(90, "0");
					break;
				case 5:
					AddRecord(1, "LAYOUT");
					AddRecord(2, "AcDbLayout");
					AddRecord(3, "ObjectDBX Classes");
					AddRecord(90, "0");
					break;
				case 6:
					AddRecord(1, "ARCALIGNEDTEXT");
					AddRecord(2, "AcDbArcAlignedText");
					AddRecord(3,"ATEXT|AutoCAD Express Tool|expresstools@autodesk.com");
					AddRecord(90, "0");
					break;
				}
				// The group 91 instance count is only written for version 2004 and later. Earlier
				// output ends each class with 280 and 281.
				if (version >= 2004)
				{
					AddRecord(91, "1");
				}
				AddRecord(280, "0");
				if (i == 2 || i == 6)
					AddRecord(281, "1");
				else
					AddRecord(281, "0");
			}
			// The MESH class is only written when version is above 2012.
			if (version > 2012)
			{
				//MESH: 90: 0, 91: 2
				AddRecord(0, "CLASS");
				AddRecord(1, "MESH");
				AddRecord(2, "AcDbSubDMesh");
				AddRecord(3, "ObjectDBX Classes");
				AddRecord(90, "0");
				AddRecord(91, "2");
				AddRecord(280, "0");
				AddRecord(281, "1");
			}
			// VISUALSTYLE: 90: 4095, 91: 24

			AddRecord(0, "CLASS");
			AddRecord(1, "VISUALSTYLE");
			AddRecord(2, "AcDbVisualStyle");
			AddRecord(3, "ObjectDBX Classes");
			AddRecord(90, "4095");
			if (version > 2000) AddRecord(91, "24");
			AddRecord(280, "0");
			AddRecord(281, "0");

			//if there are sections write the additional classes
			if (MainDoc.Model.Sections.Count != 0)
			{
				AddRecord(0, "CLASS");
				AddRecord(1, "SECTIONOBJECT");
				AddRecord(2, "AcDbSection");
				AddRecord(3, "ObjectDBX Classes");
				AddRecord(90, "1025");
				if (version > 2000) AddRecord(91, "1");
				AddRecord(280, "0");
				AddRecord(281, "1");
				//SECTION_MANAGER:  90: 1024,     91: 1

				AddRecord(0, "CLASS");
				AddRecord(1, "SECTION_MANAGER");
				AddRecord(2, "AcDbSectionManager");
				AddRecord(3, "ObjectDBX Classes");
				AddRecord(90, "1024");
				if (version > 2000) AddRecord(91, "1");
				AddRecord(280, "0");
				AddRecord(281, "0");

				AddRecord(0, "CLASS");
				AddRecord(1, "SECTION_SETTINGS");
				AddRecord(2, "AcDbSectionSettings");
				AddRecord(3, "ObjectDBX Classes");
				AddRecord(90, "1024");
				if (version > 2000) AddRecord(91, "1");
				AddRecord(280, "0");
				AddRecord(281, "0");
			}
			AddRecord(0, "CLASS");
			AddRecord(1, "SPATIAL_FILTER");
			AddRecord(2, "AcDbSpatialFilter");
			AddRecord(3, "ObjectDBX Classes");
			AddRecord(90, "0");
			if (version > 2000) AddRecord(91, "2");
			AddRecord(280, "0");
			AddRecord(281, "0");
			// The two PDF classes are written for every version, including their group 91 counts.
			AddRecord(0, "CLASS");
			AddRecord(1, "PDFDEFINITION");
			AddRecord(2, "AcDbPdfDefinition");
			AddRecord(3, "ObjectDBX Classes");
			AddRecord(90, "1153");
			AddRecord(91, "3");
			AddRecord(280, "0");
			AddRecord(281, "0");
			AddRecord(0, "CLASS");
			AddRecord(1, "PDFREFERENCE");
			AddRecord(2, "AcDbPdfReference");
			AddRecord(3, "ObjectDBX Classes");
			AddRecord(90, "1153");
			AddRecord(91, "3");
			AddRecord(280, "0");
			AddRecord(281, "1");
			AddRecord(0, "ENDSEC");
		}
		/// <summary>
		/// Opens the TABLES section but writes no ENDSEC. The matching ENDSEC has to be written
		/// after the last table.
		/// </summary>
		private void StartTables()
		{
			AddRecord(0, "SECTION");
			AddRecord(2, "TABLES");
		}
		/// <summary>
		/// Writes the VPORT table with a single "*Active" record describing the model layout's
		/// current view.
		/// </summary>
		private void Addvport()
		{
			vdLayout l = MainDoc.Model;
			string viewPortHandle = "";
			int shadeMODE = 0;
			// Maps the model's render mode to the number written under group 281. Any mode not
			// listed here, such as Wire2dGdiPlus, keeps the starting value 0.
			if (l.RenderMode == MiviTro.Render.vdRender.Mode.Wire2d)
				shadeMODE = 0;
			else if (l.RenderMode == MiviTro.Render.vdRender.Mode.Wire3d)
				shadeMODE = 1;
			else if (l.RenderMode == MiviTro.Render.vdRender.Mode.Hide)
				shadeMODE = 2;
			else if (l.RenderMode == MiviTro.Render.vdRender.Mode.Shade)
				shadeMODE = 3;
			else if (l.RenderMode == MiviTro.Render.vdRender.Mode.ShadeOn)
				shadeMODE = 5;

			gPoint t;
			MiviTro.Geometry.Vector n;
			double tz;
			// Breaks the view matrix into a target point t, a view direction n and a twist angle
			// tz in radians. These are written below under groups 17, 16 and 51.
			MatrixViewProperties(l.World2ViewMatrix, l.ViewCenter, out t, out n, out tz);

			AddRecord(0, "TABLE");
			AddRecord(2, "VPORT");
			// The table's handle is kept in a variable because it is written again as the 330
			// owner of the VPORT record. The record itself takes a second, separate handle.
			viewPortHandle = (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
			AddRecord(5, viewPortHandle);
			AddRecord(330, "0");
			AddRecord(100, "AcDbSymbolTable");
			AddRecord(70, "2");
			AddRecord(0, "VPORT");
			AddRecord(5, (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
			AddRecord(330, viewPortHandle);
			AddRecord(100, "AcDbSymbolTableRecord");
			AddRecord(100, "AcDbViewportTableRecord");
			AddRecord(2, "*Active");
			AddRecord(70, "0");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(11, 1.0);
			AddRecord(21, 1.0);
			AddRecord(12, l.ViewCenter.x);
			AddRecord(22, l.ViewCenter.y);
			AddRecord(13, 0.0);
			AddRecord(23, 0.0);
			AddRecord(14, 1.0);
			AddRecord(24, 1.0);
			AddRecord(15, 1.0);
			AddRecord(25, 1.0);
			AddRecord(16, n.x);
			AddRecord(26, n.y);
			AddRecord(36, n.z);
			AddRecord(17, t.x);
			AddRecord(27, t.y);
			AddRecord(37, t.z);
			AddRecord(40, l.ViewSize);
			AddRecord(41, 1.0);
			AddRecord(42, 50.0);
			AddRecord(43, 0.0);
			AddRecord(44, 0.0);
			AddRecord(50, 0.0);
			// The twist comes back from MatrixViewProperties in radians and is converted to
			// degrees for the file.
			AddRecord(51, Globals.RadiansToDegrees(tz));
			AddRecord(71, l.PerspectiveMod.GetHashCode().ToString());
			AddRecord(72, "100");
			AddRecord(73, "1");
			AddRecord(74, "3");
			AddRecord(75, "0");
			AddRecord(76, "0");
			AddRecord(77, "0");
			AddRecord(78, "0");
			AddRecord(281, shadeMODE.ToString());
			AddRecord(65, "1");
			AddRecord(110, 0.0);
			AddRecord(120, 0.0);
			AddRecord(130, 0.0);
			AddRecord(111, 1.0);
			AddRecord(121, 0.0);
			AddRecord(131, 0.0);
			AddRecord(112, 0.0);
			AddRecord(122, 1.0);
			AddRecord(132, 0.0);
			AddRecord(79, "0");
			AddRecord(146, 0.0);
			// A visual style handle is only written for modes other than the two 2D wireframe
			// modes.
			if (l.RenderMode != MiviTro.Render.vdRender.Mode.Wire2d && l.RenderMode != vdRender.Mode.Wire2dGdiPlus)
			{
				AddRecord(348, GetVisualStyleHandle(l.RenderMode));
			}
			AddRecord(0, "ENDTAB");
		}
		/// <summary>
		/// Maps the name "SOLID" to "Continuous" and returns every other name unchanged. The
		/// comparison is case-sensitive, so "Solid" is returned as it is.
		/// </summary>
		private string GetLineTypeName(vdLineType ltype)
		{
			if (ltype.Name == "SOLID") return "Continuous";
			return ltype.Name;
		}
		/// <summary>
		/// Writes the LTYPE table: one record for each line type that is not deleted, except the
		/// skipped solid entry. Each record holds its dash, dot and text elements, followed by its
		/// extended properties.
		/// </summary>
		private void AddLinetypes()
		{

			AddRecord(0, "TABLE");
			AddRecord(2, "LTYPE");



			// As in Addvport, the table handle is kept so that each LTYPE record can name it as
			// its 330 owner.
			string ltypehandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
			AddRecord(5, ltypehandle);
			AddRecord(330, "0");
			AddRecord(100, "AcDbSymbolTable");
			AddRecord(70, MainDoc.LineTypes.GetNotDeletedItems().Length.ToString());

			foreach (vdLineType ltype in MainDoc.LineTypes)
			{
				if (!ltype.Deleted)
				{
					// A line type is skipped only when all three tests hold: its comment starts
					// with "SOLID", it has no segments, and its name is "solid" in any letter
					// case. If any one of these fails, the record is written.
					if (!ltype.Comment.StartsWith("SOLID") || ltype.Segments.Count != 0 || !ltype.Name.ToLower().Equals("solid"))
					{

						AddRecord(0, "LTYPE");
						AddRecord(5, ltype.Handle.ToStringValue());
						AddRecord(330, ltypehandle);
						AddRecord(100, "AcDbSymbolTableRecord");
						AddRecord(100, "AcDbLinetypeTableRecord");

						string name = ValidateTableName(GetLineTypeName(ltype));
						AddRecord(2, StringToDXF(name));
						// Flag 16 is set when the name contains '|'.
						if (ltype.Name.Contains("|"))
							AddRecord(70, "16");
						else
							AddRecord(70, "0");
						AddRecord(3, ltype.Comment);
						AddRecord(72, "65");
						AddRecord(73, ltype.Segments.Count.ToString());
						AddRecord(40, ltype.Segments.OverAllLength);
						// Every segment starts with its dash length under group 49. The element
						// type then decides the extra records. A dot writes 74 = 0. SHX text
						// writes 74 = 4 and its shape number. TTF text writes 74 = 2, shape number
						// 0 and its text string. Any other type writes the dash length alone.
						for (int i = 0; i < ltype.Segments.Count; i++)
						{
							AddRecord(49, ltype.Segments[i].DashLen);
							switch (ltype.Segments[i].Flag)
							{
								case LineTypeSegment.LineTypeElementType.Dot:
									AddRecord(74, "0");
									continue;
								case LineTypeSegment.LineTypeElementType.SHX_TEXT:
									{
										// If the segment's text style name is not found, an empty
										// handle is written under group 340 and the rest of the
										// element is still written.
										vdTextstyle txst = MainDoc.TextStyles.FindName(ltype.Segments[i].ShapeStyleName);
										string hText = "";
										if (txst != null)
											hText = txst.Handle.ToStringValue();
										AddRecord(74, "4");
										AddRecord(75, ltype.Segments[i].Shapenumber.ToString());
										AddRecord(340, hText);
										AddRecord(46, ltype.Segments[i].ShapeScale);
										// Shape rotation is held in radians and written in
										// degrees.
										AddRecord(50, Globals.RadiansToDegrees(ltype.Segments[i].ShapeRotation));
										AddRecord(44, ltype.Segments[i].ShapeOffsetX);
										AddRecord(45, ltype.Segments[i].ShapeOffsetY);
										break;
									}
								case LineTypeSegment.LineTypeElementType.TTF_TEXT:
									{
										vdTextstyle txst = MainDoc.TextStyles.FindName(ltype.Segments[i].ShapeStyleName);
										string hText = "";
										if (txst != null)
											hText = txst.Handle.ToStringValue();
										AddRecord(74, "2");
										AddRecord(75, "0");
										AddRecord(340, hText);
										AddRecord(46, ltype.Segments[i].ShapeScale);
										AddRecord(50, Globals.RadiansToDegrees(ltype.Segments[i].ShapeRotation));
										AddRecord(44, ltype.Segments[i].ShapeOffsetX);
										AddRecord(45, ltype.Segments[i].ShapeOffsetY);
										// Only TTF elements write their text string, under group
										// 9. SHX elements refer to a shape by its number instead.
										AddRecord(9, ltype.Segments[i].ShapeText);
										break;
									}
							}
						}
						// Extended properties are written after all of the segments, so they close
						// the line type record.
						Addxproperties(ltype);
					}
				}
			}
			AddRecord(0, "ENDTAB");
		}
	}

}
