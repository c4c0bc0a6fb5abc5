/*
 * Reads a DXF drawing into a vdDocument. The public LoadFromStream and LoadDXF overloads choose a
 * text encoding and open a reader in the shared file field. The private LoadDXF then walks the
 * file section by section and passes each section to its reader. The other methods here turn
 * records into dictionaries, draw-order tables, image definitions, layouts and plot settings, and
 * XRECORD layer groups, filters and mesh colours. They share parser state on the instance, such as
 * CurrentRecord, the handles noted by ReadDictionary and the mDictionaries and mXrecords lists, so
 * the order in which records arrive matters. After parsing, fix-up steps apply the UCS, visual
 * styles and block deletions, and restore the document flags and stacks pushed at the start.
 */
using System;
using System.Text;
using System.IO;
using System.Globalization;

using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Generics;

using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Render;




//----- Definition of Section Type		-----/
enum Section {Header, Tables, Blocks, Entities, Objects,ACDSDATA, EndOfFile,Unknown,Classes};
/// <summary>
/// Both enums sit outside the talveRia namespace. In LoadDXF's section switch, Section values
/// without their own case, such as Unknown and Classes, fall to the default branch, which skips
/// records until ENDSEC.
/// </summary>
enum TableType { View, VPort, LType, Layer, STyle, UCS ,AppId, DimStyle, Block, PhotoStudio };
//----- Definition of Section Type		-----/
namespace talveRia
{
    public partial class vdDXFopen
    {

        /// <summary>
        /// Reads one dictionary object up to the next record with group code 0 and adds it to
        /// mDictionaries. keeptype is the CurrentRecord object and is tested after every
        /// ReadCurrentRecord call, so each loop relies on it showing the record just read. Every
        /// record read in the outer loop is also stored in mRecords. When a known entry name is
        /// seen, the next record's value is kept as that entry's handle. A few names also save the
        /// handle into an instance field, which a later dictionary with that handle is then matched
        /// against.
        /// </summary>
        private void ReadDictionary()
        {
            DxfRecord keeptype = CurrentRecord;
            


                var mDictionary = new vdDictionary();
                


                // The loop reads first and tests afterwards. The code-0 record that ends it is the
                // start of the next object, and it stays in CurrentRecord for the caller.
                do
                {
                    ReadCurrentRecord();



                    mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                    

                   
                    switch (keeptype.CodeStr)
                    {
                       
                        // Code 3 is an entry name. Each branch reads one more record, the entry's
                        // handle, and adds it to mEntryHandle. This keeps mEntryname and
                        // mEntryHandle paired by index, except that the ACAD_GROUP and
                        // ACAD_IMAGE_DICT branches skip the handle when its code is not 350.
                        case 3:
                      
                            mDictionary.mEntryname.AddItem(keeptype.ValueStr);
                        
                            if (keeptype.ValueStr == "ACAD_GROUP")
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                if (keeptype.CodeStr == 350)
                                {


                                    mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);
                                    // Saving this handle is what lets the code-5 case later
                                    // recognise the group dictionary when its own handle record
                                    // arrives. If that dictionary were read before this one, the
                                    // match would not happen.
                                    GroupDictionaryHandle = keeptype.ValueStr;


                                }
                            }
                            else if (keeptype.ValueStr == "ACAD_IMAGE_DICT")
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                if (keeptype.CodeStr == 350)
                                {

                                    mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);

                                    ImagesDictionaryHandle = keeptype.ValueStr;
                                }
                            }
                            else if (keeptype.ValueStr == "ACAD_LAYERFILTERS")
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);


                            }
                            else if (keeptype.ValueStr == "ACLYDICTIONARY")
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);
                            }
                            else if (keeptype.ValueStr == "ACAD_LAYERSTATES")
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);
                                LayersStatesHandle = keeptype.ValueStr;
                            }
                            else if (keeptype.ValueStr == "WIPEOUTFRAME")
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);
                                mWIPEOUTFRAMEHandle = keeptype.ValueStr;
                            }
                            else if (keeptype.ValueStr == "ADSK_XREC_SUBDVERTEXCOLORS")
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);
                                // Marking the dictionary as MeshColor and setting
                                // mCheckForMeshColors lets AddXrecord trace an XRECORD owned by
                                // this dictionary back to a polyface.
                                mDictionary.mType = DictionaryTypeEnum.MeshColor;
                                mCheckForMeshColors = true;
                            }
                            else
                            {
                                ReadCurrentRecord();
                                mDictionary.mRecords.AddItem(new DxfRecord(keeptype));
                                mDictionary.mEntryHandle.AddItem(keeptype.ValueStr);
                            }


                          
                                break;
                        

                     
                        // Code 5 is this dictionary's own handle. If it equals a handle saved
                        // earlier from a code-3 entry, the body of this dictionary is read here by
                        // an inner loop. That loop stops on code 0, so the outer while, which
                        // tests the same record, ends straight after.
                        case 5:
                           
                            mDictionary.mHandle = keeptype.ValueStr;
                            if (keeptype.ValueStr == GroupDictionaryHandle)
                            {
                                do
                                {

                                    ReadCurrentRecord();
                                    mDictionary.mRecords.AddItem(new DxfRecord(keeptype));

                                    if (keeptype.CodeStr == 3)
                                    {
                                        // Each code-3 name in the group dictionary creates a
                                        // document group, and the code-350 record that follows
                                        // registers that handle for it. Later objects that point
                                        // to the handle then resolve to this group.
                                        var mGroup = MainDoc.Groups.Add(ConvertString(keeptype.ValueStr));


                                        ReadCurrentRecord();
                                        mDictionary.mRecords.AddItem(new DxfRecord(keeptype));

                                        if ((keeptype.CodeStr == 350))
                                        {
                                            MainDoc.RegisterObjectHandle(mGroup, new vdHandle(keeptype.ValueStr));
                                        }
                                        
                                    }

                                } while (keeptype.CodeStr != 0);
                                
                            }
                            else if (keeptype.ValueStr == ImagesDictionaryHandle)
                            {
                                do
                                {

                                    ReadCurrentRecord();
                                    mDictionary.mRecords.AddItem(new DxfRecord(keeptype));

                                    if (keeptype.CodeStr == 3)
                                    {
                                        // Image names work the same way as group names. An image
                                        // definition is created now, and AddImageDef later finds
                                        // it by the registered handle and fills in its file name.
                                        var mImageDef = MainDoc.Images.Add(ConvertString(keeptype.ValueStr));


                                        // The handle record is added to mRecords, as in the
                                        // group branch.
                                        ReadCurrentRecord();
                                        mDictionary.mRecords.AddItem(new DxfRecord(keeptype));

                                        if ((keeptype.CodeStr == 350))
                                        {
                                            MainDoc.RegisterObjectHandle(mImageDef, new vdHandle(keeptype.ValueStr));
                                        }
                                    }

                                } while (keeptype.CodeStr != 0);
                              
                            }
                            else if (keeptype.ValueStr == mWIPEOUTFRAMEHandle)
                            {
                                // The records inside the wipeout dictionary are not added to
                                // mRecords. Only a code-1 value is acted on.
                                do
                                {

                                    ReadCurrentRecord();

                                    if (keeptype.CodeStr == 1)
                                    {
                                        // NumberStyles.Any still needs a numeric value. A
                                        // non-numeric one makes int.Parse throw, and the exception
                                        // propagates to the caller. A value of 0 switches every
                                        // image labelled "wipeout" to clipped display without a
                                        // border.
                                        if (int.Parse(keeptype.ValueStr, NumberStyles.Any) == 0)
                                        {
                                            foreach (ImageTable m in Imagelist)
                                            {
                                                if (m.m_img.Label == "wipeout")
                                                {
                                                    m.m_img.Display = VdConstImg.VdImageWithClipNoBorder;
                                                }
                                            }
                                        }
                                    }


                                } while (keeptype.CodeStr != 0);
                            }



                            break;

                        // Code 330 is the owner handle. FindLayersGroupOwner and AddXrecord later
                        // climb from a dictionary to its owner through this value.
                        case 330:
                           
                            mDictionary.mOwnerHandle = keeptype.ValueStr;
                            break;



                    }
                 } while (keeptype.CodeStr != 0);
                mDictionaries.AddItem(mDictionary);
           
                
           

        }
        /// <summary>
        /// Applies a draw-order table to a layout's entity list. Code 330 names the layout. The
        /// layout's entities are then listed by handle into mSortTable, one slot per entity in list
        /// order. Each 331/5 pair afterwards replaces the slot of the entity named by 331 with the
        /// sort handle from code 5. Finally the entity list is sorted by those keys.
        /// </summary>
        private void AddSortTable()
        {
            MiviTro.Professional.vdCollections.StringArray mSortTable = null;
            String mSortKey = "";
            String mhandleStr = "";
            vdLayout mLayout = null;
            
            DxfRecord keeptype = CurrentRecord;
            do
            {
                
                ReadCurrentRecord();
               
                switch (keeptype.CodeStr)
                {
                    case 330:
                        // If the handle does not resolve to a vdLayout, mLayout stays null. Every
                        // later step then does nothing, and no sorting takes place.
                        mLayout = MainDoc.FindFromHandle(new vdHandle(keeptype.ValueStr), typeof(vdLayout)) as vdLayout;

                        if (mLayout!=null)
                        {
                            mSortTable = new StringArray();
                            foreach (vdFigure item in mLayout.Entities)
                            {
                                // Padding to width 16 right-aligns every key to the same length.
                                // For example, handle "2F" becomes 14 spaces followed by "2F".
                                // Slots that are never overwritten keep the entity's own handle as
                                // their key.
                                mSortTable.AddItem(string.Format("{0,16}", item.Handle.ToStringValue()));
                            }
                            // The index dictionary is built here so that GetObjectRealPosition can
                            // look up positions during the loop. It is cleared again before
                            // sorting.
                            mLayout.Entities.MakeIndexDictionary();
                        }
                        break;
                    case 331:
                        mSortKey = keeptype.ValueStr;
                        break;
                    // A code-5 record is used only after code 330 has set mLayout and only when
                    // bit value 16 of mSortEnts is set. A code-5 record that arrives before code
                    // 330 is ignored. The key comes from the last 331 read, so each 331 must
                    // precede its 5.
                    case 5:
                        if (mLayout!=null && ((mSortEnts & 16) == 16))
                        {
                            mhandleStr = string.Format("{0,16}", keeptype.ValueStr);

                            vdFigure mFigure = MainDoc.FindFromHandle(new vdHandle(mSortKey), typeof(vdFigure)) as vdFigure;
                            int mReialPos = mLayout.Entities.GetObjectRealPosition(mFigure);
                            // A position of -1 means the entity named by 331 is not in this
                            // layout's list. That pair is skipped and no slot changes.
                            if (mReialPos != -1)
                            {
                                mSortTable[mReialPos] = mhandleStr;
                            }
                    

                        }
                        break;

                    

                }
           

             
            } while (keeptype.CodeStr!=0);

            if (mLayout!=null)
            {
                mLayout.Entities.ClearIndexDictionary();
                mLayout.Entities.SortByKeys(mSortTable);
            }
           
        }

        /// <summary>
        /// Reads an image definition object's file name (code 1) and handle (code 5). It reuses the
        /// vdImageDef that ReadDictionary registered under that handle, or adds a new one when none
        /// matches. It then attaches that definition to every ImageTable entry whose dictionary
        /// handle matches, ignoring case.
        /// </summary>
        private void AddImageDef()
        {
            String mhandleStr = "";
            String mImageFileName = "";

            DxfRecord keeptype = CurrentRecord;
            do
            {
                
                ReadCurrentRecord();
                switch (keeptype.CodeStr)
                {
                    case 1:
                        mImageFileName = keeptype.ValueStr;
                        break;
                    case 5:
                        mhandleStr = keeptype.ValueStr;
                        break;
                }

             
            } while (keeptype.CodeStr!=0);

            vdImageDef mImageDef = null;
            foreach (vdImageDef item in MainDoc.Images)
            {
                // Handle values are matched exactly here, but the ImageTable match below ignores
                // case.
                if (item.Handle.ToStringValue() == mhandleStr)
                {
                    mImageDef = item;
                    mImageDef.FileName = mImageFileName;
                    break;
                }
            }
            if (mImageDef==null)
            {
                // If no image was registered under this handle, a new definition is added using
                // the file name as its name. The file name is empty if no code-1 record was read.
                mImageDef = MainDoc.Images.Add(mImageFileName);
        
            }

            foreach (ImageTable item in Imagelist)
            {
                if (String.Compare(item.m_DictionaryHandle,mhandleStr,true)==0)
                {
                    item.m_img.ImageDefinition = mImageDef;
                }
            }

        }
        /// <summary>
        /// Reads a LAYOUT object, whose plot settings come first and are followed by layout data.
        /// The values are gathered into locals and a temporary vdLayout that holds printer
        /// XProperties and extended data. A layout whose name does not start with MODEL is applied
        /// to an existing layout, which is found by its owner handle. The model layout is applied
        /// to MainDoc.Model. If no layout matches the owner handle, the values gathered here are
        /// not applied.
        /// </summary>
        private void AddLayout()
        {


            
            vdLayout mLayout = new vdLayout();
            
           
      
            //defines strings that will hold the information 
            //thay we will read from file
            //and after we will construct our own printer object
            String mName="";
            String mhandle="";
            String mBlockerHandle="";
            String mMedia="";

            gPoint mlowerLeft = new gPoint();
            gPoint mupperRight = new gPoint();
            
            
            double m_paperSizex = 0.0;
            double m_paperSizey = 0.0;
            double m_scalex = 1.0;
            double m_scaley = 1.0;
            double m_m_left = 0.0;
            double m_margintop = 0.0;
            double m_marginright = 0.0;
            double m_marginbottom = 0.0;

            // These defaults apply when the file omits the codes. For example, without code 70 in
            // the layout part, m_isDigital stays 1 and the viewport linetype scale becomes
            // PaperLTScale.
            int m_type = 5;
            int m_state = 0;
            int mDrawMarginsState=0;
            int m_isDigital=1;
            int m_psQuality = 0;

            double mUnprintableLeft = 0.0;
            double mUnprintableTop = 0.0;
            double mUnprintableBottom = 0.0;
            double mUnprintableRight = 0.0;
            double mPrintOriginX = 0.0;
            double mPrintOriginY = 0.0;

            string mStyleSheet="";

            DxfRecord keeptype=CurrentRecord;
            // Code 70 appears in both the plot-settings part and the layout part. This flag
            // follows the latest code-100 subclass marker so that the value can be sent to the
            // right field.
            bool isPlotSettings=false;

            do
            {
                
                ReadCurrentRecord(true);
                switch (keeptype.CodeStr)
                {

                    case 100:
                        if (keeptype.ValueStr == "AcDbPlotSettings")
                        {
                            isPlotSettings = true;
                        }
                        if (keeptype.ValueStr == "AcDbLayout")
                        {
                            isPlotSettings = false;
                        }

                        break;
                    case 1:
                        mName = ConvertString(keeptype.ValueStr);
                        break;
                    case 2:
                        mMedia = keeptype.ValueStr;
                        break;
                    case 5:
                        mhandle = keeptype.ValueStr;
                        break;
                    case 46:
                        mPrintOriginX = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 47:
                        mPrintOriginY = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 40:
                        mUnprintableLeft = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        mUnprintableBottom = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        mUnprintableRight = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 43:
                        mUnprintableTop = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 10:
                        mlowerLeft.x = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        mlowerLeft.y = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 11:
                        mupperRight.x = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        mupperRight.y = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 44:
                        m_paperSizex = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 45:
                        m_paperSizey = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 74:
                        m_type = int.Parse(keeptype.ValueStr, NumberStyles.Any);
                        break;
                    case 73:
                        m_state = int.Parse(keeptype.ValueStr, NumberStyles.Any);
                        break;
                    case 75:
                        m_psQuality = int.Parse(keeptype.ValueStr, NumberStyles.Any);
                        break;
                    case 142:
                        m_scalex = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 143:
                        m_scaley = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 7:
                        mStyleSheet = keeptype.ValueStr;
                        break;
                    case 48:
                        m_m_left = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 49:
                        m_margintop = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 140:
                        m_marginright = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 141:
                        m_marginbottom = ReadDouble(keeptype.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 330:
                        mBlockerHandle = keeptype.ValueStr;
                        break;
                    case 70://undocumented
                        if (isPlotSettings)
                        {
                            mDrawMarginsState = int.Parse(keeptype.ValueStr, NumberStyles.Any);
                        }
                        else
                        {
                            m_isDigital = int.Parse(keeptype.ValueStr, NumberStyles.Any);
                        }
                        break;
                    case 1001:
                        // HasXprops is called again while the current record is still a 1001
                        // application name. The extended data is attached to the temporary
                        // mLayout, and CopyXproperties later passes it to the real layout.
                        do
                        {
                            HasXprops(mLayout, new double[4], keeptype, new gPoint());
                        } while (keeptype.CodeStr == 1001);
                        break;

                }

            } while (keeptype.CodeStr!=0);

            //Updates the printer object 
            //with the values the dxf has
            vdXProperty mprop= mLayout.XProperties.FindName("VD_EX_PRINTER_DWG_STYLE_SHEET");
            // Each property is created only if it is missing and is then overwritten. The SIZE and
            // AVSIZE pairs both get the same paper width and height.
            if (mprop == null)
            {
                mprop = mLayout.XProperties.Add("VD_EX_PRINTER_DWG_STYLE_SHEET");
            }
            mprop.PropValue = mStyleSheet;

            mprop = mLayout.XProperties.FindName("VD_EX_PRINTER_SIZEX");
            if (mprop == null)
            {
                mprop = mLayout.XProperties.Add("VD_EX_PRINTER_SIZEX");
            }
            mprop.PropValue = m_paperSizex;

            mprop = mLayout.XProperties.FindName("VD_EX_PRINTER_AVSIZEX");
            if (mprop == null)
            {
                mprop = mLayout.XProperties.Add("VD_EX_PRINTER_AVSIZEX");
            }
            mprop.PropValue = m_paperSizex;

            mprop = mLayout.XProperties.FindName("VD_EX_PRINTER_SIZEY");
            if (mprop == null)
            {
                mprop = mLayout.XProperties.Add("VD_EX_PRINTER_SIZEY");
            }
            mprop.PropValue = m_paperSizey;
            mprop = mLayout.XProperties.FindName("VD_EX_PRINTER_AVSIZEY");
            if (mprop == null)
            {
                mprop = mLayout.XProperties.Add("VD_EX_PRINTER_AVSIZEY");
            }
            mprop.PropValue = m_paperSizey;

            

            // ToUpper with the invariant culture makes the test ignore case and keeps it
            // independent of the machine's culture. "Model" and "MODEL_X" both take the model
            // branch.
            if (!mName.ToUpper(System.Globalization.CultureInfo.InvariantCulture).StartsWith("MODEL"))
            {
                //This code removes new layout created from addlayout and re uses
                //the one from blocks layouts table

                vdLayout mlayCheck=MainDoc.LayOuts.FindName(mBlockerHandle);
                if (mlayCheck!=null)
                {

                    vdLayout mExistLayout = MainDoc.LayOuts.FindName(mName);
                    if (mExistLayout != null)
                    {
                        MainDoc.LayOuts.RemoveItem(mExistLayout);
                    }

                    if (mName != "")
                    {
                        mlayCheck.Name = mName;
                    }
                    
                    // The layout's own handle is registered to the existing object. Objects that
                    // later refer to this LAYOUT handle then resolve to it.
                    MainDoc.RegisterObjectHandle(mlayCheck,  new vdHandle(mhandle));
                    //register the limits
                    mlayCheck.Limits.AddPoint(mlowerLeft);
                    mlayCheck.Limits.AddPoint(mupperRight);
                    

                    //maindoc layout change order list order
                    if (tilemode==mhandle)
                    {
                        MainDoc.ActiveLayOut = mlayCheck;
                    }
                    // ChangeOrder is applied to each layout as it is read, so the final order
                    // follows the order in which LAYOUT objects appear in the file.
                    MainDoc.LayOuts.ChangeOrder(mlayCheck, false);

               

                    CopyXproperties(mLayout, mlayCheck);
                    // The factor is 100/25.4 and each result is truncated by the int cast. For
                    // example, an unprintable left of 5 plus an origin X of 2 gives 7 × 3.937 =
                    // 27.56, stored as 27. The plot origin is added only to the left and top
                    // margins.
                    mlayCheck.Printer.margins = new MARGINS(
                         (int)((mUnprintableLeft + mPrintOriginX) * 3.937007874015748),
                         (int)((mUnprintableTop + mPrintOriginY) * 3.937007874015748),
                         (int)(mUnprintableRight * 3.937007874015748),
                         (int)(mUnprintableBottom * 3.937007874015748));
                        mlayCheck.ViewportLTScale = m_isDigital == 1 ? vdRender.ViewportLTScaleFlag.PaperLTScale : vdRender.ViewportLTScaleFlag.ViewLTScale;

                        AddPrinterValues(mlayCheck, m_state, m_type, m_paperSizey, m_paperSizex, mlowerLeft, mupperRight,
                        mMedia, m_m_left, m_margintop, m_marginright, m_marginbottom, m_scalex, m_scaley, mDrawMarginsState);
                        return;
                    
                    
                    
                }
            }
            else
            {
                // Layout properties and limits are copied into the model only when foundvport is
                // false, so data already set from a viewport is not overwritten. Margins and
                // printer values are applied either way.
                if (!foundvport)
                {
                    MainDoc.Model.MatchPropertiesWithoutEntities(mLayout, MainDoc);
                    MainDoc.Model.Limits.AddPoint(mlowerLeft);
                    MainDoc.Model.Limits.AddPoint(mupperRight);
                }

            
                MainDoc.Model.Printer.margins = new MARGINS(
                    (int)((mUnprintableLeft + mPrintOriginX) * 3.937007874015748),
                    (int)((mUnprintableTop + mPrintOriginY) * 3.937007874015748),
                    (int)(mUnprintableRight * 3.937007874015748),
                    (int)(mUnprintableBottom * 3.937007874015748));
            AddPrinterValues(MainDoc.Model, m_state, m_type, m_paperSizey, m_paperSizex, mlowerLeft, mupperRight,
                mMedia, m_m_left, m_margintop, m_marginright, m_marginbottom, m_scalex, m_scaley, mDrawMarginsState);
                 
                CopyXproperties(mLayout, MainDoc.Model);
                return;
            }

            //End Of the Code That Updates the printer object 
            //with the values the dxf has



          

         
        }
        /// <summary>
        /// Reads an XRECORD and stores a vdXRecord in mXrecords. It then builds a layer group or
        /// layer filter depending on the code-1 type. When the XRECORD sits under a mesh-colour
        /// dictionary, it also reads colour triples into a gradient palette for the owning
        /// polyface.
        /// </summary>
        private void AddXrecord()
        {

            String mType = "";
            String mHandleDict = "";
            
            StringArray mRecords= new StringArray();
            String mHandle = "";
            String mFilter = "";
            


            vdXRecord mXRecord=new vdXRecord();
            DxfRecord keeptype = CurrentRecord;

            MiviTro.Professional.vdFigures.vdPolyface mNewPFace = null;

            byte mRed = 0;
            byte mGreen = 0;
            byte mBlue = 0;
            int mCount = 0;

            // IsIndexed is set before any SetAt calls. Colours go into the palette at consecutive
            // indexes starting at 0.
            ElevatedGradientColors colors = new ElevatedGradientColors();
            colors.IsIndexed = true;





            do
            {

                ReadCurrentRecord();
              
                switch (keeptype.CodeStr)
                {


                    
                    case 5:
                        mHandle = keeptype.ValueStr;
                        break;
                    case 1:
                        mType = keeptype.ValueStr;
                        break;
                    case 300:
                        mHandleDict = ConvertString(keeptype.ValueStr);
                        break;
                    // Every 330 handle is kept, including the first, which FindLayersGroupOwner
                    // uses as the owner. mNewPFace is searched for only once mCheckForMeshColors
                    // has been set by ReadDictionary. It stays null when the owning dictionary is
                    // not of MeshColor type or its owner is not a polyface.
                    case 330:
                        mXRecord.m330handles.AddItem(keeptype.ValueStr);
                        mRecords.AddItem(keeptype.ValueStr);
                        if (mCheckForMeshColors)
                        {
                            vdDictionary mdict = FindDictionary(keeptype.ValueStr);
                            if (mdict != null)
                            {
                                if (mdict.mType == DictionaryTypeEnum.MeshColor)
                                {
                                    mNewPFace = MainDoc.FindFromHandle(new vdHandle(mdict.mOwnerHandle), typeof(vdPolyface)) as vdPolyface;

                                }
                            }
                        }
                        break;
                    case 301:
                        mFilter = keeptype.ValueStr;
                        break;
                    // Codes 70, 71 and 72 are parsed only after a polyface has been found. Code 72
                    // completes a colour, and colour index mCount is incremented only there. For
                    // example, 70 = 255, 71 = 0 and 72 = 128 store FromArgb(255, 0, 128) at index
                    // 0. byte.Parse throws for values above 255.
                    case 70:
                        if (mNewPFace!=null)
                        {
                            mRed = byte.Parse(keeptype.ValueStr, NumberStyles.Any);
                        }
                        break;
                    case 71:
                         if (mNewPFace != null)
                        {
                            mBlue = byte.Parse(keeptype.ValueStr, NumberStyles.Any);
                        }
                        break;
                    case 72:
                        if (mNewPFace != null)
                        {
                            mGreen = byte.Parse(keeptype.ValueStr, NumberStyles.Any);
                            colors.SetAt(mCount, System.Drawing.Color.FromArgb(mRed, mBlue, mGreen));
                            mCount++;
                        }
                        break;


                }

            } while (keeptype.CodeStr!=0);
            mXRecord.mHandle = mHandle;
            mXrecords.AddItem(mXRecord);
         
            // The type string is compared without regard to case. A group takes its name from code
            // 300 and resolves each stored 330 handle as a layer. A handle that is not a layer
            // gives null through the as cast.
            if (String.Equals(mType, "AcLyLayerGroup", StringComparison.OrdinalIgnoreCase))
            {
                vdLayersGroup mGroup=new vdLayersGroup();
                mGroup.Name = mHandleDict;
                MainDoc.RegisterObjectHandle(mGroup,new vdHandle(mHandle));
                
                 foreach (String item in mRecords)
                { 

                    mGroup.AddItem(MainDoc.FindFromHandle(new vdHandle(item),typeof(vdLayer)) as vdLayer);

                }
                 //add to correct group owner.
                 String handle = mRecords[0];
                 mGroup.GroupOwner =FindLayersGroupOwner(handle,false) as vdLayersGroup;
                 MainDoc.Layers.LayersGroups.AddItem(mGroup);
            }
            else if (String.Equals(mType, "AcLyLayerFilter", StringComparison.OrdinalIgnoreCase))
            {
                vdLayersFilter mFilt = new vdLayersFilter();
                mFilt.FilterName = mHandleDict;
                MainDoc.RegisterObjectHandle(mFilt, new vdHandle(mHandle));
                //添加过滤器条件
                mFilt.FromString(ConvertString(mFilter));

                String handle=mRecords[0];
                mFilt.GroupOwner = FindLayersGroupOwner(handle,true);
                MainDoc.Layers.LayersFilters.AddItem(mFilt);
                
            }

            // The palette is assigned only once the whole record has been read, so the polyface
            // receives every colour at the same time.
            if (mCheckForMeshColors && mNewPFace!=null)
            {
                mNewPFace.GradientColors = colors;
            }

          
               

        }
        /// <summary>
        /// Finds the layer group, or filter, that owns a group or filter. While the handle belongs
        /// to a dictionary, the method recurses on that dictionary's owner handle. The first handle
        /// that is not a dictionary is then resolved as a vdLayersGroup. When isFilter is true, a
        /// vdLayersFilter is also accepted. For example, if handle A is a dictionary owned by B,
        /// and B is not a dictionary, the result is the group or filter registered as B.
        /// </summary>
        private vdPrimary FindLayersGroupOwner(String OwnerHandle,bool isFilter)
        {
            vdDictionary mdict=FindDictionary(OwnerHandle);
            if (mdict==null)
            {

                if (!isFilter)
                {
                    return MainDoc.FindFromHandle(new vdHandle(OwnerHandle), typeof(vdLayersGroup)) as vdLayersGroup;
                }
                else
                {
                    // Filters try a group first and fall back to a filter. A handle matching
                    // neither gives null.
                    vdLayersGroup mGroup=MainDoc.FindFromHandle(new vdHandle(OwnerHandle), typeof(vdLayersGroup)) as vdLayersGroup;
                    if (mGroup==null)
                    {
                        return MainDoc.FindFromHandle(new vdHandle(OwnerHandle), typeof(vdLayersFilter)) as vdLayersFilter;    
                    }
                    return mGroup;
                }

            }
            return FindLayersGroupOwner(mdict.mOwnerHandle,isFilter);
        }
        // tries t convert to double .If doesnt raise an event and return 0
        private double TryReadDouble(String dbl, NumberFormatInfo ni)
        {

            // Commas are replaced by periods before parsing, so "1,5" is read as 1.5 when ni uses
            // a period as its decimal separator.
            dbl = dbl.Replace(',', '.');
           
            double val=0.0 ;
            if (!double.TryParse(dbl, NumberStyles.Any, ni, out val))
            {

                // On failure an error is raised on the document and 0.0 is returned, so reading
                // carries on with a zero value.
                MainDoc.RaiseGenericError("talveRia", "DXF error convert to double");
                return 0.0;
            }

            return val;
          
        }
        private double ReadDouble(string dbl, NumberFormatInfo ni)
        {

            return TryReadDouble(dbl, ni);


        }

               



        /// <summary>
        /// Loads DXF text from a caller's stream into document. It first checks for UTF-8 and
        /// otherwise uses code page 28591 (ISO-8859-1). Any exception is reported on the document,
        /// the progress meter is stopped, and false is returned.
        /// </summary>
        public static bool LoadFromStream(vdDocument document, Stream stream)
        {

            try
            {
                var mInstance = new vdDXFopen();
                //Check for UTF8 file.
                if (mInstance.IsUtf8(stream))
                {
                    mInstance.Initialencoder = Encoding.UTF8;
                }
                else
                {
                    try
                    {
                        // If code page 28591 cannot be obtained, an error is raised and
                        // Initialencoder keeps whatever value it had. The load still goes ahead.
                        mInstance.Initialencoder = Encoding.GetEncoding(28591);
                    }
                    catch
                    {
                        document.RaiseGenericError("talveRiaOpen.LoadFromStream", "Missing Codepage 28591");
                    }
                }
                // The stream is rewound so the reader starts at the first byte, whatever IsUtf8
                // read. This also means the stream has to support Seek.
                stream.Seek(0, SeekOrigin.Begin);
                mInstance.file = new StreamReader(stream, mInstance.Initialencoder);
                bool mret = mInstance.LoadDXF(document);
                // Only the field is cleared. The reader is neither closed nor disposed here, so
                // the caller's stream stays open.
                mInstance.file = null;
                return mret;

            }
            catch (Exception ex)
            {
                document.RaiseGenericError("vdDocument.Open", ex.Message);
                document.MeterProgress.stop();
                return false;
            }
        }

        /// <summary>
        /// Loads DXF text held in a byte array. It uses the same encoding choice as LoadFromStream
        /// and closes the reader afterwards. Unlike LoadFromStream, it has no try/catch of its own.
        /// </summary>
        public bool LoadDXF(vdDocument input_MainDoc, byte[] bytes)
        {
            var ms = new MemoryStream(bytes);


            //Check for UTF8 file.
            if (IsUtf8(ms))
            {
                Initialencoder = Encoding.UTF8;
            }
            else
            {
                try
                {
                    Initialencoder = Encoding.GetEncoding(28591);
                }
                catch
                {
                    input_MainDoc.RaiseGenericError("talveRiaOpen.LoadDXF", "Missing Codepage 28591");
                }
            }



            ms.Seek(0, SeekOrigin.Begin);

            

            file = new StreamReader(ms, Initialencoder);
            bool endofstream = file.EndOfStream;

            bool mret = LoadDXF(input_MainDoc);

            if (file!=null)
            {
                file.Close();
            }
            
            file = null;
            return mret;

        }
        /// <summary>
        /// Loads a DXF file by path. The first line decides the format. "AutoCAD Binary DXF" hands
        /// the path to Records.LoadRecords, which supplies the reader. Any other first line reopens
        /// the file as text, using UTF-8 if detected and ISO-8859-1 otherwise. An empty file
        /// returns false without parsing. Exceptions are reported on the document, and the reader
        /// is closed in every case.
        /// </summary>
        public bool LoadDXF(vdDocument input_MainDoc, string cFilename)
        {
            bool Res = false;


            try
            {
                Initialencoder = Encoding.GetEncoding(28591);
            }
            catch
            {
                input_MainDoc.RaiseGenericError("talveRiaOpen.LoadDXF", "Missing Codepage 28591");
            }


            try
            {

                // FileShare.ReadWrite lets the file be opened even while another process has it
                // open for writing.
                file = new StreamReader(new System.IO.FileStream(cFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite));
                file.BaseStream.Flush();
                if (DxfRecord.ReadLine(file).Trim().Equals("AutoCAD Binary DXF"))
                {
                    var mRecords = new Records();
                    file.Close();
                    file = mRecords.LoadRecords(cFilename);

                }
                else
                {
                    // This check runs on a stream the reader has already used to read the first
                    // line, so the file is closed and reopened afterwards. The new reader then
                    // starts from the beginning with the chosen encoding.
                    bool mIsUtf = IsUtf8(file.BaseStream);
                    file.Close();

                    if (mIsUtf)
                    {
                        Initialencoder = Encoding.UTF8;
                    }


                    file = new StreamReader(new System.IO.FileStream(cFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite), Initialencoder);

                }







                if (file.EndOfStream)
                {

                    Res = false;

                }
                else
                {
                    Res = LoadDXF(input_MainDoc);

                }



            }
            catch (Exception ex) {

                input_MainDoc.RaiseGenericError("vdDocument.Open", ex.Message);
                input_MainDoc.MeterProgress.stop();
                Res = false;
            }

            //ending
            if (file!=null)
            {
                file.Close();
            }
            file = null;
            return Res;
        }

        /// <summary>
        /// Parses the sections from the reader in file into MainDoc. Document state is saved and
        /// locked before reading and restored after it. Errors raised while sections are read are
        /// caught, so the cleanup after the try block still runs and Res reports whether every
        /// section was read.
        /// </summary>
        private bool LoadDXF(vdDocument input_MainDoc)
        {

            
            
            
            
            bool Res = false;
           

           
            MainDoc = input_MainDoc;

            bool isDisabled = MainDoc.DisableExternalReferencesLoad;
            // The previous value is restored at the end, so the caller's setting survives the
            // load.
            MainDoc.DisableExternalReferencesLoad = true;


            MainDoc.FileProperties.Reset();
            
           

            double progress = 0;
            

            // These three pushes are undone in reverse order by PopMatchXproperties,
            // FreezeActionsStack.Pop and UndoHistory.PopEnable after parsing, and the document
            // stays frozen for undo while it is being filled.
            MainDoc.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.All);
            MainDoc.FreezeActionsStack.Push(true);

            MainDoc.UndoHistory.PushEnable(false);

            //Delete anythings that exists on the Document
            MainDoc.ClearAll();

           

            


            // tilemode starts as "1" for each load and is compared with layout handles in
            // AddLayout.
            tilemode = "1";

            long cFileLen = file.BaseStream.Length;

            ttffonts = MainDoc.GetTTFFonts();
            ttfFonts = grTextStyle.GetTTFFileNames();
            //---Start step meter
            MainDoc.MeterProgress.start("Importing Drawing", cFileLen);
            //---------------------------------------------

            
            try
            {
                // linepos is reset so that the line number reported in an error counts from the
                // start of this file.
                DxfRecord.linepos = 0;
                Section section = DxfRecord.FindNextSection(file);
                while (section != Section.EndOfFile)
                {
                    
                    // Progress is the fraction of bytes the reader has consumed. For example, 500
                    // of 2000 bytes gives 0.25. Because StreamReader reads ahead in blocks, this
                    // runs ahead of the line actually being parsed.
                    progress = (double) file.BaseStream.Position / (double) cFileLen;
                    MainDoc.MeterProgress.SetProgressBarPercent(progress);
                    switch (section)
                    {
                        case Section.Header:
                        {
                          
                            ReadHeader();
                            // For version 14 or earlier, a PaperSpace layout is added if the
                            // header left none. The Objects case names the first layout PaperSpace
                            // for those versions.
                            if ((this.version <= 14) && (MainDoc.LayOuts.Count == 0))
                            {
                                MainDoc.LayOuts.Add("PaperSpace");
                            }
                            break;
                        }
                        case Section.Tables:
                        {
                            FindNextTableType();
                            break;
                        }
                        case Section.Blocks:
                        {
                            // Records are read until ENDSEC, and each BLOCK record starts
                            // Addblock. Other code-0 records are skipped. FinishedBlocks is set
                            // only after the whole section has been read.
                            bool keepreading = true;
                            DxfRecord keeptype = CurrentRecord;
                            while (keepreading)
                            {
                                ReadCurrentRecord();
                                if (keeptype.CodeStr == 0)
                                {
                                    if (keeptype.ValueStr == "BLOCK")
                                    {
                                        Addblock();
                                    }
                                    else if (keeptype.ValueStr == "ENDSEC")
                                    {
                                        keepreading = false;
                                    }
                                }
                            }
                            FinishedBlocks = true;
                            break;
                        }
                        case Section.Entities:
                        {
                            // Types collected from the blocks are resolved before any entity is
                            // read. A layer "0" is created if the tables defined no layers, so
                            // entities always have a layer to use.
                            Resolvetypes.Resolve(MainDoc, blockslist);
                           
                            var keeptype = CurrentRecord;
                            ReadCurrentRecord();
                            if (MainDoc.Layers.Count == 0)
                            {
                                MainDoc.Layers.Add("0").InitializeProperties();
                            }
                            ReadEntities(MainDoc.Model.Entities);
                          
                            break;
                        }
                        case Section.Objects:
                        {
                            
                            ReadCurrentRecord();
                            ReadObjects();
                            if ((this.version <= 14) && (MainDoc.LayOuts.Count > 0))
                            {
                                MainDoc.LayOuts[0].Name = "PaperSpace";
                            }
                            break;
                        }
                        case Section.ACDSDATA:
                        {
                          
                            ReadCurrentRecord();
                            ReadACSDATA();
                            break;
                        }

                        default:
                        {

                            // Any other section, such as CLASSES, is skipped up to its ENDSEC
                            // record.
                            ReadCurrentRecord();
                            while (CurrentRecord.ValueStr != "ENDSEC")
                            {
                                ReadCurrentRecord();
                            }
                            break;
                        }


                    }


                    section = DxfRecord.FindNextSection(this.file);
                    

                }
                Res = true;
                MainDoc.BlockStdLayerOper = vdDocument.BlockStdLayerOperFlag.BlockLayer;
             
            }
            catch (Exception e)
            {
                // The message includes the DXF line position reached, which tells which record
                // caused the failure.
                MainDoc.RaiseGenericError("vdDocument.Open", "Dxf line position = " + DxfRecord.linepos.ToString() + " : " + e.Message);
                input_MainDoc.MeterProgress.stop();
                Res = false;
            }

           
           

            vdNamedUCS mNameUCS = null;

            //Update active layout with named ucs if defined
            if (UCSName != "")
            {
                mNameUCS = MainDoc.NamedUCSs.FindName(UCSName);
            }
            if (mNameUCS != null)
            {
                MainDoc.ActiveLayOut.UCS(mNameUCS);
            }
            else
            {
                MainDoc.UCS(UCSOrigin, UCSOrigin + UCSXDir, UCSOrigin + UCSYDir);
            }
          
       

            ClearTransparencyXpropertyFromLayers();
            FixVisualstyles();
            
            // PopMatchXproperties runs after the layer and visual-style fix-ups and before block
            // deletion.
            MainDoc.PopMatchXproperties();
            RemovePrimariesUsingDeletedBlocksFromDimensions();
            
            
            MainDoc.ClearEraseItems();
          
            MainDoc.EnsureDefaults();
            MainDoc.FreezeActionsStack.Pop();
           
            MainDoc.UndoHistory.PopEnable();
            MainDoc.MeterProgress.stop();
            MainDoc.DisableExternalReferencesLoad = isDisabled;


            // Emptying these lists lets the same instance load another file without old
            // dictionaries and XRECORDs being found.
            mDictionaries.RemoveAll();
            mXrecords.RemoveAll();

            return Res;

        }
        /// <summary>
        /// Marks as deleted every insert in the document's primaries whose block name exactly
        /// matches, including case, a name in DeletedBlocksFromDimension. Inserts without a block
        /// are left alone. In LoadDXF, this runs before ClearEraseItems.
        /// </summary>
        private void RemovePrimariesUsingDeletedBlocksFromDimensions()
        {
            var mPrimaries = MainDoc.GetPrimaries(true);
            if (mPrimaries!=null)
            {
                if (mPrimaries.Count>0)
                {
                    foreach (vdPrimary item in mPrimaries)
                    {
                      
                            if (item is vdInsert)
                            {
                                var mInsert = (item as vdInsert);
                                if (mInsert.Block != null)
                                {
                                    foreach (string mBlock in DeletedBlocksFromDimension)
                                    {
                                        if (mInsert.Block.Name.Equals(mBlock))
                                        {
                                            item.Deleted=true;
                                            break;
                                        }
                                    }
                                }
                            }
                        
                    }
                }
            }
        }
        /// <summary>
        /// Removes the vdLayerTransparency XProperty from every layer that has one, after loading
        /// has finished.
        /// </summary>
        private void ClearTransparencyXpropertyFromLayers()
        {

            foreach (vdLayer item in MainDoc.Layers)
            {
                vdXProperty xProp = item.XProperties.FindName("vdLayerTransparency");
                if (xProp != null)
                {
                    item.XProperties.RemoveItem(xProp);
                }
            }
                


        }
        /// <summary>
        /// Maps a visual-style handle to a render mode. Handles are trimmed and compared without
        /// regard to case. The first matching VisualStyle supplies its name. "Shades of Gray",
        /// names not listed here and handles with no match all return Wire2d.
        /// </summary>
        private vdRender.Mode GetRenderMode(String handle)
        {
            String mName = "";
            String mCheckHandle = handle.Trim();
            foreach (VisualStyle item in VisualStyles)
            {
                if (item.mHandle.Trim().Equals(mCheckHandle,StringComparison.OrdinalIgnoreCase))
                {
                    mName = item.mName;
                    break;
                }
            }
            if (mName != "")
            {
                switch (mName)
                {
                    case "Shades of Gray":
                        break;
                    case "2dWireframe":
                        return vdRender.Mode.Wire2d; 
                    case "Hidden":
                        return vdRender.Mode.Hide; 
                    case "Realistic":
                        return vdRender.Mode.Render; 
                    case "Shaded":
                        return vdRender.Mode.Shade; 
                    case "Shaded with edges":
                        return vdRender.Mode.ShadeOn; 
                    case "Wireframe":
                        return vdRender.Mode.Wire3d;
                    default:
                        break;
                } 
            }
            return vdRender.Mode.Wire2d; 
        }
        /// <summary>
        /// Applies the render mode of each recorded visual style. Entries whose m_Layout is a
        /// vdLayout set the layout's mode, and all other entries are treated as viewports. This
        /// runs after parsing, once every visual style has been collected.
        /// </summary>
        private void FixVisualstyles()
        {
            foreach (VisualStyleDict item in VisualStylelist)
            {
                if (item.m_Layout is vdLayout)
                {
                    (item.m_Layout as vdLayout).RenderMode = GetRenderMode(item.m_VisualStyleHandle);
                    
                }
                else
                {
                    (item.m_Layout as vdViewport).RenderMode = GetRenderMode(item.m_VisualStyleHandle);
                }
            }
        }



     
  
    }
}
