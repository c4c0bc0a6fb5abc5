/*
 * Adapts a library drawing document to a COM-facing document interface, forwarding almost every
 * property and method to the wrapped library object. Library objects are handed back wrapped in
 * matching adapter classes, usually a new one on each read. Objects built from the outside arrive
 * unwrapped or are resolved by name, ProgID or reflection. Open and SaveAs listen to the
 * document's GenericError event only while they run, so FileError holds the message from the most
 * recent call. ExplodeEx uses an ObjectWalker whose filter callback reads the explode mode from
 * the walker's context object, so the context has to be set before FilterObjects runs.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Serialize.Data;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.Data;
using MiviTro.Professional.ActionUtilities;
using IxreNia.STDOLE;



namespace IxreNia
{
    using IxveVo;

	/// <summary>
	/// The class is exposed to COM with no generated class interface, so COM clients reach it only
	/// through its default vdDocument interface.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[ComVisible(true)]
	[Guid("F68F5A01-E4F2-4095-96BF-0685AAB2D0F3")]
	[ComDefaultInterface(typeof(vdDocument))]
    public class cvdDocument : cvdObject,vdDocument 
    {
        /// <summary>
        /// The wrapped library document, taken from mObj with an as-cast. It is null if mObj holds
        /// some other type, and then every member that dereferences it throws.
        /// </summary>
        internal MiviTro.Professional.vdObjects.vdDocument Wrapper
        {
            get { return mObj as MiviTro.Professional.vdObjects.vdDocument; }
        }

        /// <summary>
        /// Static, so one value is shared by every cvdDocument in the process, and setting
        /// IgnoreDeleted on any instance changes it for all of them. It is internal so other
        /// classes in the assembly can read it.
        /// </summary>
        internal static bool mIgnoreDeleted = false;

        /// <summary>
        /// The last error message raised through GenericError during Open or SaveAs. Both methods
        /// reset it to an empty string first, so a successful call leaves it empty unless the
        /// library still reported an error.
        /// </summary>
        private string mFileError = "";

        /// <summary>
        /// The two osnap bits that OsnapMode swaps in both directions between the interface value
        /// and the library value.
        /// </summary>
        private const int OsnapSwapFlagLow = 64;
        private const int OsnapSwapFlagHigh = 1024;
        /// <summary>
        /// Flag value pushed onto the document's lock-layer method stack while RenderToBitmap
        /// collects entities.
        /// </summary>
        private const int LockLayerAllMethods = 127;
        /// <summary>
        /// Used by the mesh branch of ExplodeEx when building pieces and by its filter when
        /// matching them. Pieces built with this fill mode and with NoSplineFlagValue are the same
        /// shape the filter skips.
        /// </summary>
        private const int SolidFillModeValue = 1;
        private const int NoSplineFlagValue = 0;

        public cvdDocument(MiviTro.Professional.vdObjects.vdDocument wrapObj)
        {
            mObj = wrapObj;
        }
        #region vdDocument Members

        /// <summary>
        /// Maps an object-type constant to a new adapter. Entity and table types go through
        /// CreateNewVdFigure by name. Print, line type and color objects are built here and bound
        /// to this document. vdApp and any unlisted constant give null.
        /// </summary>
        public object CreateInstance(VdConstObjectType ObjectType)
        {
            switch (ObjectType)
            {
                // The print object is bound to this document through SetUnRegisterDocument before
                // it is wrapped, so it can use the document's settings without being added to one
                // of its collections.
                case VdConstObjectType.vdPrint:
                    {
                        MiviTro.Professional.vdObjects.vdPrint pr = new MiviTro.Professional.vdObjects.vdPrint();
                        pr.SetUnRegisterDocument(this.Wrapper);
                        return new IxreNia.cvdPrint(pr);
                    }
                    
                // Each of these passes the type name as a plain string. CreateNewVdFigure resolves
                // it first by the primary factory, then by the figure factory.
                case VdConstObjectType.vdBlock:
                    return CreateNewVdFigure("vdBlock");
                case VdConstObjectType.vdDimstyle:
                    return CreateNewVdFigure("vdDimstyle");
                case VdConstObjectType.vdTextstyle:
                    return CreateNewVdFigure("vdTextstyle");
                case VdConstObjectType.vdLayer:
                    return CreateNewVdFigure("vdLayer");
                case VdConstObjectType.vdLayout:
                    return CreateNewVdFigure("vdLayout");
                case VdConstObjectType.vdLine:
                    return CreateNewVdFigure("vdLine");
                case VdConstObjectType.vd3dFace:
                    return CreateNewVdFigure("vd3dFace");
                case VdConstObjectType.vdArc:
                    return CreateNewVdFigure("vdArc");
                case VdConstObjectType.vdAttribDef:
                    return CreateNewVdFigure("vdAttribDef");
                case VdConstObjectType.vdCircle:
                    return CreateNewVdFigure("vdCircle");
                case VdConstObjectType.vdDimension:
                    return CreateNewVdFigure("vdDimension");
                case VdConstObjectType.vdEllipse:
                    return CreateNewVdFigure("vdEllipse");
                case VdConstObjectType.vdInsert:
                    return CreateNewVdFigure("vdInsert");
                case VdConstObjectType.vdPoint:
                    return CreateNewVdFigure("vdPoint");
                case VdConstObjectType.vdPolyface:
                    return CreateNewVdFigure("vdPolyface");
                case VdConstObjectType.vdPolyhatch:
                    return CreateNewVdFigure("vdPolyhatch");
                case VdConstObjectType.vdPolyline:
                    return CreateNewVdFigure("vdPolyline");
                case VdConstObjectType.vdRect:
                    return CreateNewVdFigure("vdRect");
                case VdConstObjectType.vdText:
                    return CreateNewVdFigure("vdText");
                case VdConstObjectType.vdViewport:
                    return CreateNewVdFigure("vdViewport");
                case VdConstObjectType.vdImage:
                    return CreateNewVdFigure("vdImage");
                // Built directly and not through CreateNewVdFigure. The line type gets the same
                // document binding as the print object.
                case VdConstObjectType.vdLineType:
                    {
                        cvdLineType lt = new cvdLineType(new MiviTro.Professional.vdPrimaries.vdLineType());
                        lt.Wrapper.SetUnRegisterDocument(this.Wrapper);
                       return lt; 
                    }
                    
                // The filter, pattern, matrix, extended property and point types below are wrapped
                // fresh with no document binding.
                case VdConstObjectType.vdFilterObject:
                    return new cvdFilterObject(new MiviTro.Professional.vdObjects.vdFilterObject());     
                case VdConstObjectType.vdPattern:
                    return new cvdHatchPattern(new MiviTro.Professional.vdPrimaries.vdHatchPattern());
                case VdConstObjectType.vdMatrix:
                    return new cvdmatrix(new MiviTro.Geometry.Matrix());
                case VdConstObjectType.vdColor:
                    {
                        cvdColor cl = new cvdColor(new MiviTro.Professional.vdObjects.vdColor());
                        cl.Wrapper.SetUnRegisterDocument(this.Wrapper);
                        return cl;
                    }
                case VdConstObjectType.vdApp:
                    return null;
                case VdConstObjectType.vdXprop:
                    return new cvdXproperty(new MiviTro.Professional.vdObjects.vdXProperty());
                case VdConstObjectType.vdxyz :
                    return new cvdxyz(new gPoint());
                    
                case VdConstObjectType.vdxyzList :
                    return new cvdxyzlist(new gPoints());
                default:
                    return null;

            }
        }

        /// <summary>
        /// Resolves a figure or primary by name. It tries cvdPrimary.Create, then cvdFigure.Create,
        /// then a proxy figure looked up as a COM ProgID or built from a VDRAWCUSTOM descriptor. It
        /// returns null when nothing matches, or when the custom object is not an IvdProxyFigure.
        /// Any result is bound to this document and, for primaries, given the document defaults.
        /// </summary>
        public object CreateNewVdFigure(string FigureName)
        {
            vdPrimary copy = IxreNia.cvdPrimary.Create(FigureName);
            if (copy == null)
                copy = IxreNia.cvdFigure.Create(FigureName);

            // Proxy path. Only reached when neither built-in factory knows the name.
            if (copy == null)
            {
                MiviTro.Professional.vdPrimaries.vdFigure pfig = null;
                    // Type.GetTypeFromProgID returns null for a ProgID that is not registered,
                    // which sends control to the name-based branch below.
                    Type ty = Type.GetTypeFromProgID(FigureName);
                if (ty != null)
                {
                    // The type is registered with both the proxy class list and the activator
                    // before CreateInstanceFromType, so the document can recreate it later.
                    Wrapper.ProxyClasses.Add(ty);
                    Wrapper.Activator.AddType(ty);
                    pfig = Wrapper.Activator.CreateInstanceFromType(ty) as MiviTro.Professional.vdPrimaries.vdFigure;
                }
                else
                {
                    //VDRAWCUSTOM#ProxyFigureName#2D3FA9C3-057C-4eab-A6FA-1777DA5C906B#MiviTroProDataInterface5.vdProxyFigure#MiviTroProDataInterface5
                    if (FigureName.StartsWith("VDRAWCUSTOM", StringComparison.InvariantCultureIgnoreCase))
                    {
                        // The descriptor must split on '#' into exactly five parts. For
                        // "VDRAWCUSTOM#A#B#C#D", vals[1] is "A", the parts A to D are registered
                        // as a proxy class and "A" becomes the name passed to the activator. Any
                        // other part count leaves FigureName unchanged.
                        string[] vals = FigureName.Split(new char[] { '#' }); ;
                        if (vals.Length == 5)
                        {
                            Wrapper.ProxyClasses.Add((byte)1, vals[1], vals[2], vals[3], vals[4]);
                            FigureName = vals[1];
                        }
                    }
                    pfig = Wrapper.Activator.CreateInstance(FigureName) as MiviTro.Professional.vdPrimaries.vdFigure;
                }
               
                if (pfig == null)
                    return null;

                // A created object that is not an IvdProxyFigure is dropped and null is returned.
                if (!(pfig is MiviTro.Serialize.IvdProxyFigure))
                    return null;

                copy = IxreNia.cvdFigure.Create(pfig) as IxveVo.vdPrimary;
            }

            // Binds the new object to this document without registering it. A client must still
            // add it to a collection for it to become part of the drawing.
            if (copy != null && copy.WrapperObject is MiviTro.Professional.vdObjects.vdBaseObject)
                (copy.WrapperObject as MiviTro.Professional.vdObjects.vdBaseObject).SetUnRegisterDocument(Wrapper);

            // Gives the new primary the document's current defaults, such as active layer or
            // color, as the library defines them.
            if (copy != null && copy.WrapperObject is MiviTro.Professional.vdObjects.vdPrimary)
                (copy.WrapperObject as MiviTro.Professional.vdObjects.vdPrimary).setDocumentDefaults();
            return copy;
            
        }

        /// <summary>
        /// Reflection bridge for COM clients. methodtype 1 sets a property and returns true, 2
        /// returns a property value, and 0 invokes a method with parameters as an object array.
        /// When obj is null, method names a static member in a dynamically loaded assembly. Every
        /// failure, including any exception, returns a boxed false.
        /// </summary>
        public object InvokeEx(object obj, string method, int methodtype, object parameters)
        {
            Type ty = null;
            if (obj == null)
            {
                //find dynamic type
                int pos = method.LastIndexOfAny(new char[] { '#' });
                // For method "Asm#Ns.Cls.Do", pos is 3 and the last '.' is at 10, so the assembly
                // is "Asm", the class is "Ns.Cls" and the member is "Do". Without a '#' after
                // position 0 no type is found and false is returned.
                if (pos > 0)
                {
                    string assemblyname = method.Substring(0, pos);
                    System.Reflection.Assembly dynAssembly = null;
                    dynAssembly = MiviTro.Serialize.Activator.LoadAssembly(assemblyname);
                    if (dynAssembly != null)
                    {
                        int pos2 = method.LastIndexOfAny(new char[] { '.' });
                        if (pos2 > 0)
                        {
                            string classname = method.Substring(pos + 1, pos2 - pos - 1);
                            method = method.Substring(pos2 + 1);
                            // The lookup ignores case and returns null instead of throwing when
                            // the class is missing.
                            ty = dynAssembly.GetType(classname, false, true);
                        }
                    }
                }
                if (ty == null)
                {
                    return false;
                }

            }
            // Adapters are unwrapped, so reflection runs against the library object rather than
            // the COM adapter.
            if (obj is vdObject)
            {
                obj = (obj as vdObject).WrapperObject;
            }

            if (ty == null && obj == null)
                return false;
            if (ty == null)
                ty = obj.GetType();

            if (ty == null)
                return false;
            // Property set. The value is passed as-is, so its runtime type must already suit the
            // property. A type mismatch throws and is caught as false.
            if (methodtype == 1)
            {
                //setProperty
                try
                {
                    System.Reflection.PropertyInfo pinfo = ty.GetProperty(method);
                    if (pinfo == null)
                        return false;
                    pinfo.SetValue(obj, parameters, null);
                }
                catch
                {
                    return false;
                }
                return true;
            }
            // Property get. The value is returned as-is, so a property that really holds false
            // cannot be told apart from a failure.
            if (methodtype == 2)
            {
                try
                {
                    System.Reflection.PropertyInfo pinfo = ty.GetProperty(method);
                    if (pinfo == null)
                        return false;
                    return pinfo.GetValue(obj, null);
                }
                catch
                {
                    return false;
                }
            }
            // Method call. parameters is cast to object[] inside the try, so any other type ends
            // in the catch and returns false. With obj null the method is invoked as a static.
            if (methodtype == 0)
            {
                //invoke method
                try
                {
                    System.Reflection.MethodInfo pinfo = ty.GetMethod(method);
                    if (pinfo == null)
                        return false;
                    return pinfo.Invoke(obj, (object[])parameters);
                }
                catch
                {
                    return false;
                }
            }
            // Any methodtype other than 0, 1 or 2.
            return false;
        }

        /// <summary>
        /// Wraps a library object, or an array of them, in the matching adapter. The type tests run
        /// in order and the first match wins, so a new check must go above any broader base type it
        /// derives from. Objects that match no test are returned only if they already implement
        /// vdObject, otherwise null.
        /// </summary>
        public vdObject GetWrapperObject(object vdfObj)
        {

            // Arrays: an empty array gives null and a single item is unwrapped recursively. Larger
            // arrays become a temporary selection bound to this document.
            if (vdfObj is System.Array)
            {
                if ((vdfObj as System.Array).Length == 0)
                    return null;
                if ((vdfObj as System.Array).Length == 1)
                    return GetWrapperObject((vdfObj as System.Array).GetValue(0));
                else
                {
                    MiviTro.Professional.vdCollections.vdSelection tempSel = new MiviTro.Professional.vdCollections.vdSelection();
                    tempSel.SetUnRegisterDocument(Wrapper);
                    // The selection's own Id makes its name unique, for example "TempSet_42".
                    tempSel.Name = "TempSet_" + tempSel.Id.ToString();
                    foreach (object obje in vdfObj as System.Array)
                    {
                        // One element that is not a figure aborts the whole conversion with null,
                        // discarding the partly filled selection.
                        if(!(obje is MiviTro.Professional.vdPrimaries.vdFigure))
                            return null;
                        tempSel.AddItem(obje as MiviTro.Professional.vdPrimaries.vdFigure);
                    }
                    return new IxreNia.cvdSelection(tempSel);
                }
            }

            // vdPrimary is tested before the collection and table types, so any of those that
            // derive from it are wrapped by cvdPrimary.Create.
            if (vdfObj is MiviTro.Professional.vdObjects.vdPrimary)
            {
                return IxreNia.cvdPrimary.Create(vdfObj as MiviTro.Professional.vdObjects.vdPrimary) as vdObject;
            }

            if (vdfObj is MiviTro.Professional.vdObjects.vdDocument)
                return new IxreNia.cvdDocument(vdfObj as MiviTro.Professional.vdObjects.vdDocument);

            if (vdfObj is MiviTro.Professional.vdCollections.vdImages)
                return new IxreNia.cvdImages(vdfObj as MiviTro.Professional.vdCollections.vdImages);

            if (vdfObj is MiviTro.Professional.vdCollections.vdHatchPatterns)
                return new IxreNia.cvdHatchPatterns(vdfObj as MiviTro.Professional.vdCollections.vdHatchPatterns);

            if (vdfObj is MiviTro.Professional.vdCollections.vdLineTypes)
                return new IxreNia.cvdLineTypes(vdfObj as MiviTro.Professional.vdCollections.vdLineTypes);

            if (vdfObj is MiviTro.Professional.vdCollections.vdLayers)
                return new IxreNia.cvdLayers(vdfObj as MiviTro.Professional.vdCollections.vdLayers);

            if (vdfObj is MiviTro.Professional.vdCollections.vdBlocks)
                return new IxreNia.cvdBlocks(vdfObj as MiviTro.Professional.vdCollections.vdBlocks);


            if (vdfObj is MiviTro.Professional.vdCollections.vdEntities)
                return new IxreNia.cvdEntities(vdfObj as MiviTro.Professional.vdCollections.vdEntities);

            if (vdfObj is MiviTro.Professional.vdCollections.vdSelection)
                return new IxreNia.cvdSelection(vdfObj as MiviTro.Professional.vdCollections.vdSelection);

            if (vdfObj is MiviTro.Professional.vdCollections.vdSelections)
                return new IxreNia.cvdSelections(vdfObj as MiviTro.Professional.vdCollections.vdSelections);

            if (vdfObj is MiviTro.Professional.vdPrimaries.vdImageDef)
                return new IxreNia.cvdImageDef(vdfObj as MiviTro.Professional.vdPrimaries.vdImageDef);

            if (vdfObj is MiviTro.Professional.vdPrimaries.vdLineType)
                return new IxreNia.cvdLineType(vdfObj as MiviTro.Professional.vdPrimaries.vdLineType);
            

            if (vdfObj is MiviTro.Professional.vdPrimaries.vdHatchPattern)
                return new IxreNia.cvdHatchPattern(vdfObj as MiviTro.Professional.vdPrimaries.vdHatchPattern);


            if (vdfObj is MiviTro.Professional.vdObjects.vdColor)
                return new IxreNia.cvdColor(vdfObj as MiviTro.Professional.vdObjects.vdColor);


            if (vdfObj is MiviTro.Professional.vdObjects.vdPalette)
                return new IxreNia.cvdPalette(vdfObj as MiviTro.Professional.vdObjects.vdPalette);

            if (vdfObj is MiviTro.Professional.vdObjects.vdFilterObject)
                return new IxreNia.cvdFilterObject(vdfObj as MiviTro.Professional.vdObjects.vdFilterObject);

            if (vdfObj is MiviTro.Geometry.Matrix)
                return new cvdmatrix(vdfObj as MiviTro.Geometry.Matrix);

            if (vdfObj is MiviTro.Geometry.gPoint)
                return new cvdxyz(vdfObj as MiviTro.Geometry.gPoint);

            if (vdfObj is MiviTro.Geometry.gPoints)
                return new cvdxyzlist(vdfObj as MiviTro.Geometry.gPoints);
            return vdfObj as vdObject;
        }
        #endregion

        #region vdDocument Members

        /// <summary>
        /// OriginX and OriginY read and write the view center of the active layout.
        /// </summary>
        public double OriginX
        {
            get
            {
                return Wrapper.ActiveLayOut.ViewCenter.x;
            }
            set
            {
                // A new point is assigned instead of editing x in place. The view center is
                // replaced as a whole, and the y coordinate is kept.
                Wrapper.ActiveLayOut.ViewCenter = new gPoint(value, Wrapper.ActiveLayOut.ViewCenter.y);
            }
        }

        public double OriginY
        {
            get
            {
                return Wrapper.ActiveLayOut.ViewCenter.y;
            }
            set
            {
                Wrapper.ActiveLayOut.ViewCenter = new gPoint(Wrapper.ActiveLayOut.ViewCenter.x, value);
            }
        }

        public double ViewSize
        {
            get
            {
                return Wrapper.ActiveLayOut.ViewSize;
            }
            set
            {
                Wrapper.ActiveLayOut.ViewSize =  value;
            }
        }

        public string FileName
        {
            get
            {
                return Wrapper.FileName;
            }
            set
            {
                Wrapper.FileName = value;
            }
        }

        public bool OrthoMode
        {
            get
            {
                return Wrapper.OrthoMode;
            }
            set
            {
                Wrapper.OrthoMode = value;
            }
        }

        public int IDCount
        {
            get { return Wrapper.PrimaryCount; }
        }


        /// <summary>
        /// Each read returns a new wrapper around the document's active pen color. Changes made
        /// through it go to the library color object.
        /// </summary>
        public vdColor ActiveColor
        {
            get 
            {
                return new IxreNia.cvdColor(Wrapper.ActivePenColor);
            }
        }

        /// <summary>
        /// Converts between the COM variant form and the library point on every access.
        /// </summary>
        public object BasePoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.BasePoint);
            }
            set
            {
                Wrapper.BasePoint = Variants.Variant2GPoint(value);
            }
        }
       
        public bool GridMode
        {
            get
            {
                return Wrapper.GridMode;
            }
            set
            {
                Wrapper.GridMode = value;
            }
        }

        /// <summary>
        /// Sets the X and Y grid spacing together. GetGridSpace returns the same pair through ref
        /// parameters.
        /// </summary>
        public void SetGridSpace(double xvalue, double yvalue)
        {
            Wrapper.GridSpaceX = xvalue;
            Wrapper.GridSpaceY = yvalue;
        }

        public void GetGridSpace(ref double xvalue, ref double yvalue)
        {
            xvalue = Wrapper.GridSpaceX;
            yvalue = Wrapper.GridSpaceY;
        }

        /// <summary>
        /// The interface and the library swap two osnap bits. If the low bit is set it is cleared
        /// and the high bit is set. Otherwise, if the high bit is set it is cleared and the low bit
        /// is set.
        /// </summary>
        public int OsnapMode
        {
            get
            {
                // Trace: library 64 gives 1024 and 1024 gives 64. 1088, with both bits set, gives
                // 1024, because the high bit is already on after the low one is cleared. All other
                // bits pass through unchanged.
                int mode = (int)Wrapper.osnapMode;
                // map the two flags that differ between the interface and the library
                if ((mode & OsnapSwapFlagLow) == OsnapSwapFlagLow)
                {
                    mode &= ~OsnapSwapFlagLow;
                    if ((mode & OsnapSwapFlagHigh) != OsnapSwapFlagHigh)
                        mode |= OsnapSwapFlagHigh;
                }
                else
                {
                    if ((mode & OsnapSwapFlagHigh) == OsnapSwapFlagHigh)
                    {
                        mode &= ~OsnapSwapFlagHigh;
                        if ((mode & OsnapSwapFlagLow) != OsnapSwapFlagLow)
                            mode |= OsnapSwapFlagLow;
                    }
                }
                return mode;
            }
            // Same mapping as the getter, applied to the incoming value before it is stored in the
            // library.
            set
            {
                int mode = value;
                // map the two flags that differ between the interface and the library
                if ((mode & OsnapSwapFlagLow) == OsnapSwapFlagLow)
                {
                    mode &= ~OsnapSwapFlagLow;
                    if ((mode & OsnapSwapFlagHigh) != OsnapSwapFlagHigh)
                        mode |= OsnapSwapFlagHigh;
                    
                }
                else
                {
                    if ((mode & OsnapSwapFlagHigh) == OsnapSwapFlagHigh)
                    {
                        mode &= ~OsnapSwapFlagHigh;
                        if ((mode & OsnapSwapFlagLow) != OsnapSwapFlagLow)
                            mode |= OsnapSwapFlagLow;
                    }
                }

                // The int is cast straight to the library enum, so bits it does not define are
                // stored unchecked.
                Wrapper.osnapMode = (MiviTro.Geometry.OsnapMode)mode;
                
            }
        }

        /// <summary>
        /// ActiveLayer, ActiveTextStyle and ActiveDimStyle work by name. A setter with an unknown
        /// name returns silently and leaves the current entry active.
        /// </summary>
        public string ActiveLayer
        {
            get
            {
                return Wrapper.ActiveLayer.Name;
            }
            set
            {
                MiviTro.Professional.vdPrimaries.vdLayer pr = Wrapper.Layers.FindName(value);
                if(pr == null)
                    return;
                Wrapper.ActiveLayer = pr;
            }
        }

        public string ActiveTextStyle
        {
            get
            {
                return Wrapper.ActiveTextStyle.Name;
            }
            set
            {
                MiviTro.Professional.vdPrimaries.vdTextstyle pr = Wrapper.TextStyles.FindName(value);
                if (pr == null)
                    return;
                Wrapper.ActiveTextStyle = pr;
            }
        }

        /// <summary>
        /// The collection properties below return a new wrapper on each read, so two reads are
        /// different COM objects over the same library collection.
        /// </summary>
        public vdBlocks Blocks
        {
            get
            {
                return new IxreNia.cvdBlocks(this.Wrapper.Blocks);
            }
        }

        /// <summary>
        /// Always the model layout's entities, whichever layout is active; ActiveLayOutEntities
        /// gives the action layout's entities.
        /// </summary>
        public vdEntities Entities
        {
            get
            {
                return new IxreNia.cvdEntities(this.Wrapper.Model.Entities);
            }
        }

        public vdLayers Layers
        {
            get
            {
                return new IxreNia.cvdLayers(this.Wrapper.Layers);
            }
        }

        /// <summary>
        /// The printer belongs to the active layout, so switching layouts changes which printer
        /// this returns.
        /// </summary>
        public vdPrint Printer
        {
            get
            {
                return new IxreNia.cvdPrint(Wrapper.ActiveLayOut.Printer);
            }
        }

        public vdSelections Selections
        {
            get
            {
                return new IxreNia.cvdSelections(Wrapper.Selections);
            }
        }

        public vdTextstyles TextStyles
        {
            get
            {
                return new IxreNia.cvdTextstyles(Wrapper.TextStyles);
            }
        }

        public double ActivePenWidth
        {
            get
            {
                return Wrapper.ActivePenWidth;
            }
            set
            {
                Wrapper.ActivePenWidth = value;
            }
        }

        /// <summary>
        /// Reads and writes the height stored on the active text style object itself, not a
        /// separate document-wide value.
        /// </summary>
        public double ActiveTextHeight
        {
            get
            {
                return Wrapper.ActiveTextStyle.Height;
            }
            set
            {
                Wrapper.ActiveTextStyle.Height = (value);
            }
        }
        
        /// <summary>
        /// The two fill enums live in different namespaces and are converted through int, so the
        /// mapping depends on their numeric values matching.
        /// </summary>
        public VdConstFill ActiveFillMode
        {
            get
            {
                return (VdConstFill)(int)Wrapper.ActiveHatchProperties.FillMode;
            }
            set
            {
                Wrapper.ActiveHatchProperties.FillMode = (MiviTro.Professional.Constants.VdConstFill)(int)value;
            }
        }
        
        public vdColor ActiveFillColor
        {
            get
            {
                return new IxreNia.cvdColor(Wrapper.ActiveHatchProperties.FillColor);
            }
        }
        
        public vdColor ActiveFillBkColor
        {
            get
            {
                return new IxreNia.cvdColor(Wrapper.ActiveHatchProperties.FillBkColor);
            }
        }

        /// <summary>
        /// Horizontal and vertical justification convert through int between the interface and
        /// library enums in the same way.
        /// </summary>
        public VdConstHorJust ActiveTextHorJustify
        {
            get
            {
                return (VdConstHorJust)Wrapper.ActiveTextHorJustify;
            }
            set
            {
                Wrapper.ActiveTextHorJustify = (MiviTro.Professional.Constants.VdConstHorJust)(int)value;
            }
        }

        public VdConstVerJust ActiveTextVerJustify
        {
            get
            {
                return (VdConstVerJust)Wrapper.ActiveTextVerJustify ;
            }
            set
            {
                Wrapper.ActiveTextVerJustify  = (MiviTro.Professional.Constants.VdConstVerJust)(int)value;
            }
        }

        public double LineTypeScale
        {
            get
            {
                return Wrapper.LineTypeScale;
            }
            set
            {
                Wrapper.LineTypeScale = value;
            }
        }

        /// <summary>
        /// View width in drawing units: drawing units per pixel times the render width in pixels.
        /// For example 0.5 × 800 = 400.
        /// </summary>
        public double ViewWidth
        {
            get { return Wrapper.ActiveActionRender.PixelSize * Wrapper.ActiveActionRender.Width; }
        }

        /// <summary>
        /// Reads through the ActiveLayOut adapter property, which wraps the active layout on each
        /// call.
        /// </summary>
        public object GetBoundExtends()
        {
            return ActiveLayOut.GetBoundingBox();
        }
        #endregion

        #region vdDocument Members


        /// <summary>
        /// Always reports true; the result of Wrapper.New is not checked.
        /// </summary>
        public bool New()
        {
            Wrapper.New();
            return true;
        }

        /// <summary>
        /// Converts a user-space point to world, then to pixel coordinates, and picks the entity at
        /// that pixel in the action layout with the render's scaled pick size. The result is
        /// wrapped by cvdFigure.Create.
        /// </summary>
        public vdFigure GetEntityFromPOINT(object point)
        {
            gPoint vpoint = Variants.Variant2GPoint(point);
            vpoint = Wrapper.User2WorldMatrix.Transform(vpoint);
            vpoint = Wrapper.World2PixelMatrix.projectTransform(vpoint);
            // The pixel coordinates are truncated toward zero, so 10.9 becomes 10.
            System.Drawing.Point pix = new System.Drawing.Point((int)vpoint.x, (int)vpoint.y);
            return IxreNia.cvdFigure.Create(Wrapper.ActionLayout.GetEntityFromPoint(pix, Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled,false));
        }
        
        public bool IsModified()
        {
            return this.Wrapper.Document.IsModified;
        }

        /// <summary>
        /// Saves under the current file name in the vdDWG2018 format. An empty file name makes
        /// SaveAs open a save dialog.
        /// </summary>
        public bool Save()
        {
            return SaveAs(FileName, VdConstFileVer.vdDWG2018);
        }

        /// <summary>
        /// Saves to FileName with the version string taken from the CadVer name. If FileName is
        /// null or empty, the save dialog supplies both the name and the version. The document's
        /// previous version is restored only when the save fails, so a successful save keeps the
        /// new one.
        /// </summary>
        public bool SaveAs(string FileName, VdConstFileVer CadVer)
        {

            string ver = CadVer.ToString();
            if (FileName == null || FileName == "")
            {
                FileName = Wrapper.GetSaveFileNameDlg(Wrapper.FileName, out ver);
            }
            // The active action control, when there is one, is updated before the document is
            // written.
            if (Wrapper.ActiveActionControl != null)
                Wrapper.ActiveActionControl.Update();
            string firstversion = Wrapper.Version;
            Wrapper.Version = ver;
            mFileError = "";
            // The handler is attached only for the duration of the save. Removing it with a new
            // delegate works because delegates compare equal by target and method.
            Wrapper.GenericError += new MiviTro.Professional.vdObjects.vdDocument.GenericErrorEventHandler(Wrapper_GenericError);
            bool result = Wrapper.SaveAs(FileName);
            Wrapper.GenericError -= new MiviTro.Professional.vdObjects.vdDocument.GenericErrorEventHandler(Wrapper_GenericError);
            if (!result)
                Wrapper.Version = firstversion;
            return result;
        }

        /// <summary>
        /// Keeps only the latest message, so when several errors are raised during one call
        /// FileError shows the last.
        /// </summary>
        void Wrapper_GenericError(object sender, string Membername, string errormessage)
        {
            mFileError = errormessage;
        }

        /// <summary>
        /// Opens FileName, or the file picked in an open dialog when it is null or empty.
        /// GenericError messages are captured into FileError as in SaveAs, and the document is
        /// redrawn whether or not the open succeeded.
        /// </summary>
        public bool Open(string FileName, int WindowHandleToPlaceCaption, short FileChecking)
        {
            if (FileName == null || FileName == "")
            {
                FileName = Wrapper.GetOpenFileNameDlg((short)1, "",0) as string;
            }
            mFileError = "";
            Wrapper.GenericError += new MiviTro.Professional.vdObjects.vdDocument.GenericErrorEventHandler(Wrapper_GenericError);
            bool result = Wrapper.Open(FileName);
            Wrapper.GenericError -= new MiviTro.Professional.vdObjects.vdDocument.GenericErrorEventHandler(Wrapper_GenericError);
            Wrapper.Redraw(false);
            return result;
        }

        /// <summary>
        /// Treats the integer ID as a COM IUnknown pointer and gets the managed object behind it.
        /// An exception from the marshaller returns null. An object that is not a library primary
        /// reaches cvdPrimary.Create as null.
        /// </summary>
        public vdPrimary GetFromID(int ID)
        {
            IntPtr ptr = new IntPtr(ID);
            object obj = null;
            try
            {
                obj = System.Runtime.InteropServices.Marshal.GetObjectForIUnknown(ptr);
            }
            catch
            {
                return null;
            }
            return IxreNia.cvdPrimary.Create(obj as MiviTro.Professional.vdObjects.vdPrimary);
        }

        public bool SnapMode
        {
            get
            {
                return Wrapper.SnapMode;
            }
            set
            {
                Wrapper.SnapMode = value;
            }
        }

        public void SetSnapSpace(double xvalue, double yvalue)
        {
            Wrapper.SnapSpaceX = xvalue;
            Wrapper.SnapSpaceY = yvalue;
        }

        public void GetSnapSpace(ref double xvalue, ref double yvalue)
        {
            xvalue = Wrapper.SnapSpaceX;
            yvalue = Wrapper.SnapSpaceY;
        }

        /// <summary>
        /// Limits of the active layout as four doubles in the order min x, min y, max x, max y.
        /// </summary>
        public object Limits
        {
            get
            {
                return new double[] { Wrapper.ActiveLayOut.Limits.Min.x, Wrapper.ActiveLayOut.Limits.Min.y, Wrapper.ActiveLayOut.Limits.Max.x, Wrapper.ActiveLayOut.Limits.Max.y };
            }
            set
            {
                DoubleArray vec = Variants.Variant2Doubles(value);
                // The setter accepts only exactly four numbers and throws for any other count, for
                // example three values.
                if (vec.Count != 4)
                    throw new Exception("wrong property value type");

                Wrapper.ActiveLayOut.Limits = new MiviTro.Geometry.Box(new gPoint(vec[0], vec[1]), new gPoint(vec[2], vec[3]));
            }
        }

        public string SupportPath
        {
            get
            {
                return Wrapper.SupportPath;
            }
            set
            {
                Wrapper.SupportPath = value;
            }
        }

        /// <summary>
        /// Like GetEntityFromPOINT, but it converts the point into view coordinates rather than
        /// pixels and asks the document for a grip. On a miss it returns false with entity null and
        /// Index 0. On a hit Index is the library grip index cast to short.
        /// </summary>
        public bool GetGripFromPOINT(object point, out vdFigure entity, out short Index)
        {
            Index = 0;
            entity = null;
            gPoint vpoint = Variants.Variant2GPoint(point);
            vpoint = Wrapper.User2WorldMatrix.Transform(vpoint);
            vpoint = Wrapper.World2ViewMatrix.Transform(vpoint);
            int index = -1;
            MiviTro.Professional.vdPrimaries.vdFigure fig = Wrapper.GetGripFromPoint(vpoint, ref index);
            if (fig == null)
                return false;
            entity = cvdFigure.Create(fig);
            Index = (short)index;
            return true;
        }

        public string ActiveDimStyle
        {
            get
            {
                return Wrapper.ActiveDimStyle.Name;
            }
            set
            {
                MiviTro.Professional.vdPrimaries.vdDimstyle pr = Wrapper.DimStyles.FindName(value);
                if(pr == null)
                    return;
                Wrapper.ActiveDimStyle = pr;
            }
        }
        public vdDimstyles DimStyles
        {
            get
            {
                return new IxreNia.cvdDimstyles(this.Wrapper.DimStyles);
            }
        }

        /// <summary>
        /// The handle string is parsed into a library handle and looked up among primaries. A
        /// missing or non-primary result reaches cvdPrimary.Create as null.
        /// </summary>
        public vdPrimary GetFromHandle(string Handle)
        {
            return cvdPrimary.Create(Wrapper.FindFromHandle(new MiviTro.Professional.vdObjects.vdHandle(Handle), typeof(MiviTro.Professional.vdObjects.vdPrimary)) as MiviTro.Professional.vdObjects.vdPrimary);
        }

        public double PtSize
        {
            get
            {
                return Wrapper.PointStyleSize;
            }
            set
            {
                Wrapper.PointStyleSize = (value);
            }
        }

        public int PtMode
        {
            get
            {
                return Wrapper.PointStyleMode;
            }
            set
            {
                Wrapper.PointStyleMode = value;
            }
        }

        /// <summary>
        /// The active line type as a pen number. Built-in types keep their converted value, and
        /// negative results are shifted by 1000, so -1 reads as 999 and -2 as 998.
        /// </summary>
        public VdConstPen ActivePenStyle
        {
            get
            {
                //also OpenVDF converts any custom (not build in linetype) to units equal or greater that 1000
                int value = OpenVDF.StreamReader.ConvertToVDF(Wrapper.ActiveLineType, Wrapper.Document.LineTypes);
                if (value < 0)
                    value = 1000 + value;
                return (VdConstPen)value;
            }
            // Undoes the getter's shift for the two special values, 999 back to -1 and 998 back to
            // -2. All other numbers go to ConvertFromVDF as given.
            set
            {
                int realvalue = 0;
                if ((int)value == 999)
                    realvalue = -1;//by layer not converted from vdf
                else if ((int)value == 998)
                    realvalue = -2;//by block not converted from vdf
                else
                    realvalue = (int)value;
                Wrapper.ActiveLineType = OpenVDF.StreamReader.ConvertFromVDF(realvalue, Wrapper.Document.LineTypes);
            }
        }

        /// <summary>
        /// Renders the model-space entities of the action layout into a bitmap of the requested
        /// size, framed by the two corner points. The bitmap is returned as an OLE picture, or null
        /// when no image is produced.
        /// </summary>
        public object RenderToBitmap(int ImageWidth, int ImageHeight, object LowerLeftPoint, object UperRightPoint)
        {
             // The box is grown to hold both points, so the corners may be given in either order.
             Box ext = new Box();
            ext.AddPoint(Variants.Variant2GPoint(LowerLeftPoint));
            ext.AddPoint(Variants.Variant2GPoint(UperRightPoint));
            MiviTro.Professional.vdCollections.vdSelection sel = new MiviTro.Professional.vdCollections.vdSelection();
            sel.SetUnRegisterDocument(Wrapper);
            // The lock-layer flags are pushed only around AddRange and popped right after, so the
            // push and pop must stay paired.
            Wrapper.LockLayerMethodStack.Push((MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum)LockLayerAllMethods);
            sel.AddRange(Wrapper.ActionLayout.Entities, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck.CheckModelSpace);
            Wrapper.LockLayerMethodStack.Pop();
            System.Drawing.Bitmap pict = sel.ToImage(Wrapper.ActiveRender.BkColor, Wrapper.ActiveRender, new System.Drawing.Size(ImageWidth, ImageHeight), ext);
            // The temporary selection is emptied once the image exists, so the rendered entities
            // stay only in their own collections.
            sel.RemoveAll();
            if (pict == null)
                return null;
            return IxreNia.STDOLE.Utilities.BitmapToIPictureDisp(pict);
        }

        /// <summary>
        /// These 3D view properties go through the ActiveLayOut adapter, so they always act on
        /// whichever layout is active at the time of the call.
        /// </summary>
        public object Axis3DRotations
        {
            get
            {
                return ActiveLayOut.Axis3DRotations;
            }
            set
            {
                ActiveLayOut.Axis3DRotations = value;
            }
        }

        public object TargetPoint
        {
            get
            {
                return ActiveLayOut.TargetPoint;
            }
            set
            {
                ActiveLayOut.TargetPoint = value;
            }
        }

        public VdConstDrawMode View3DMode
        {
            get
            {
                return ActiveLayOut.View3DMode;
            }
            set
            {
                ActiveLayOut.View3DMode = value;
            }
        }
        
        public VdConstShowEdge showEdge
        {
            get
            {
                return ActiveLayOut.showEdge;
            }
            set
            {
                ActiveLayOut.showEdge = value;
            }
        }

        /// <summary>
        /// Converts the point from user to world space, then projects it straight to a GDI pixel.
        /// The first entity that Select3d returns at that pixel is wrapped; null when nothing is
        /// hit.
        /// </summary>
        public vdFigure Get3dEntityFromPOINT(object point)
        {
            gPoint vpoint = Variants.Variant2GPoint(point);
            vpoint = Wrapper.User2WorldMatrix.Transform(vpoint);
            System.Drawing.Point pick = Wrapper.World2PixelMatrix.Transform2GDIPoint(vpoint);
            MiviTro.Professional.vdCollections.vdEntities ents = Wrapper.Select3d(pick, Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled);

            if (ents != null && ents.Count > 0)
                return cvdFigure.Create(ents[0]);
            return null;
        }
        #endregion

        #region vdDocument Members


        /// <summary>
        /// Lens angle, focal length and perspective mode belong to the action layout, not the
        /// active layout.
        /// </summary>
        public double LensAngle
        {
            get
            {
               return Wrapper.ActionLayout.LensAngle;
            }
            set
            {
                Wrapper.ActionLayout.LensAngle = value;
            }
        }

        public double FocalLength
        {
            get
            {
                return Wrapper.ActionLayout.FocalLength;
            }
            set
            {
                Wrapper.ActionLayout.FocalLength = value;
            }
        }

        public VdConstPerspectiveMod PerspectiveMod
        {
            get
            {
                return Wrapper.ActionLayout.PerspectiveMod;
            }
            set
            {
                Wrapper.ActionLayout.PerspectiveMod = value;
            }
        }

        /// <summary>
        /// Renders the region between the two corner points into a native device context given as
        /// an integer handle. If no Graphics can be made from the handle, the method returns
        /// without drawing. The Graphics is disposed after rendering.
        /// </summary>
        public void RenderToDCEx(int destDC, object LowerLeftPoint, object UperRirghtPoint, int XOrigin, int YOrigin, int destWidthPix, int destHeightPix, int SplitSize)
        {
            System.Drawing.Graphics grForDC = null;
	        try
            {
                grForDC = System.Drawing.Graphics.FromHdcInternal(new IntPtr(destDC));
                if(grForDC == null)
                   return;
            }
            catch
            {
                return;
            }

            Wrapper.ActiveLayOut.RenderToGraphics(grForDC, new Box(Variants.Variant2GPoint(LowerLeftPoint), Variants.Variant2GPoint(UperRirghtPoint)), XOrigin,YOrigin, destWidthPix, destHeightPix, SplitSize);
            grForDC.Dispose  ();
        }

        /// <summary>
        /// Shorthand for RenderToDCEx with origin (0, 0) and SplitSize 0.
        /// </summary>
        public void RenderToDC(int destDC, object LowerLeftPoint, object UperRirghtPoint, short destWidthPix, short destHeightPix)
        {
            RenderToDCEx(destDC, LowerLeftPoint, UperRirghtPoint, 0, 0, destWidthPix, destHeightPix,0);
        }

        /// <summary>
        /// Runs a purge selected by a case-insensitive flag. Plain and "EX" flags call the same
        /// purge, and their result is returned as-is. "GET" flags only list unused layers, text
        /// styles, dimension styles or blocks as an array of adapters, and an unknown flag gives
        /// null.
        /// </summary>
        public object Purge(string PurgeFlag)
        {
            object results = null;
            // Invariant upper-casing makes "layers" and "Layers" both match "LAYERS", independent
            // of the current culture.
            string purgeFlag = PurgeFlag.ToUpper(System.Globalization.CultureInfo.InvariantCulture);

            switch (purgeFlag)
            {
                case "ALLEX":
                    results = Wrapper.Purge();
                    break;
                case "LAYERSEX":
                    results = Wrapper.Layers.Purge();
                    break;
                case "TEXTSTYLESEX":
                    results = Wrapper.TextStyles.Purge();
                    break;
                case "DIMSTYLESEX":
                    results = Wrapper.DimStyles.Purge();
                    break;
                case "BLOCKSEX":
                    results = Wrapper.Blocks.Purge();
                    break;
                case "IMAGESEX":
                    results = Wrapper.Images.Purge();
                    break;
                case "ALL":
                    results = Wrapper.Purge();
                    break;
                case "LAYERS":
                    results = Wrapper.Layers.Purge();
                    break;
                case "TEXTSTYLES":
                    results = Wrapper.TextStyles.Purge();
                    break;
                case "DIMSTYLES":
                    results = Wrapper.DimStyles.Purge();
                    break;
                case "BLOCKS":
                    results = Wrapper.Blocks.Purge();
                    break;
                case "IMAGES":
                    results = Wrapper.Images.Purge();
                    break;
                // Asks the document to fill the dependency args with unused entries of one table
                // type. The array is sized to that count and filled in enumeration order.
                case "GETLAYERS":
                    {
                        vdTableDependeciesArgs e = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.Layers);
                        Wrapper.GetUnUsedTables(e);
                        int cnt = 0;
                        Array out_array = Array.CreateInstance(typeof(object), e.Layers.Count);
                        foreach (object var in e.Layers)
                        {
                            object value = new cvdLayer((MiviTro.Professional.vdPrimaries.vdLayer)var);
                            out_array.SetValue(value, cnt);
                            cnt++;
                        }
                        results = out_array;
                    }
                    break;
                case "GETTEXTSTYLES":
                    {
                        vdTableDependeciesArgs e = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.TextStyles);
                        Wrapper.GetUnUsedTables(e);
                        int cnt = 0;
                        Array out_array = Array.CreateInstance(typeof(object), e.TextStyles.Count);
                        foreach (object var in e.TextStyles)
                        {
                            object value = new cvdTextstyle((MiviTro.Professional.vdPrimaries.vdTextstyle)var);
                            out_array.SetValue(value, cnt);
                            cnt++;
                        }
                        results = out_array;
                    }
                    break;
                case "GETDIMSTYLES":
                    {
                        vdTableDependeciesArgs e = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.DimStyles);
                        Wrapper.GetUnUsedTables(e);
                        int cnt = 0;
                        Array out_array = Array.CreateInstance(typeof(object), e.DimStyles.Count);
                        foreach (object var in e.DimStyles)
                        {
                            object value = new cvdDimstyle((MiviTro.Professional.vdPrimaries.vdDimstyle)var);
                            out_array.SetValue(value, cnt);
                            cnt++;
                        }
                        results = out_array;
                    }
                    break;
                case "GETBLOCKS":
                    {
                        vdTableDependeciesArgs e = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.Blocks);
                        Wrapper.GetUnUsedTables(e);
                        int cnt = 0;
                        Array out_array = Array.CreateInstance(typeof(object), e.Blocks.Count);
                        foreach (object var in e.Blocks)
                        {
                            object value = new cvdBlock((MiviTro.Professional.vdPrimaries.vdBlock)var);
                            out_array.SetValue(value, cnt);
                            cnt++;
                        }
                        results = out_array;
                    }
                    break;
                default:
                    results = null;
                    break;
            }
            return results;
        }

        /// <summary>
        /// Sets the modified flag directly; IsModified reads the same flag.
        /// </summary>
        public void SetModifiedFlag(bool Value)
        {
            Wrapper.Document.IsModified = Value;
        }

        public vdLights Lights
        {
            get
            {
                return new IxreNia.cvdLights(Wrapper.Lights);
            }
        }

        /// <summary>
        /// Serializes the document with ToStream(true) and returns the bytes as Base64, or null
        /// when no stream is produced. CreateFromMemoryString reverses this.
        /// </summary>
        public string SaveToMemoryString(int flag)
        {
            System.IO.MemoryStream bytearray = Wrapper.ToStream(true);
            if (bytearray == null)
                return null;
            
            string s = Convert.ToBase64String(bytearray.ToArray());
            bytearray.Close();

            return s;
        }

        /// <summary>
        /// Returns false for null. A string that is not valid Base64 makes Convert.FromBase64String
        /// throw before any loading starts.
        /// </summary>
        public bool CreateFromMemoryString(string MemoryString, int flag)
        {
            if (MemoryString == null)
                return false;

            System.IO.MemoryStream bytearray = new System.IO.MemoryStream(Convert.FromBase64String(MemoryString));
            bytearray.Position = 0;
            bool res = Wrapper.LoadFromMemory(bytearray,true );
            bytearray.Close();
            return res;
        }

        /// <summary>
        /// Same stream as SaveToMemoryString but returned as raw bytes. The return value is the
        /// byte count, for example 2048 for a 2048-byte stream, and 0 with ByteArray null when no
        /// stream is produced.
        /// </summary>
        public int SaveToCompressMemory(out Object ByteArray)
        {
            ByteArray = null;
            System.IO.MemoryStream bytearray = Wrapper.ToStream(true);
            if (bytearray == null)
                return 0;
            ByteArray = bytearray.ToArray();
            int ret = (int)bytearray.Length;
            bytearray.Close();
            
            return ret;
        }

        /// <summary>
        /// Loads bytes produced by SaveToCompressMemory. ByteArray must really be a byte array or
        /// the cast throws.
        /// </summary>
        public void CreateFromCompressMemory(Object ByteArray, int size)
        {

            System.IO.MemoryStream bytearray = new System.IO.MemoryStream((byte[])ByteArray);
            bytearray.Position = 0;
            Wrapper.LoadFromMemory(bytearray, true );
            bytearray.Close();
            return;
        }

        /// <summary>
        /// Writes the document in VDF form through a vdfWriter into memory. Returns the byte count,
        /// or 0 with ByteArray null when the writer reports failure.
        /// </summary>
        public int SaveToVDFMemory(out Object ByteArray)
        {
            ByteArray = null;
            System.IO.MemoryStream bytearray = new System.IO.MemoryStream();
           MiviTro.Professional.Serialize.vdfWriter writer = new MiviTro.Professional.Serialize.vdfWriter(bytearray);
           if (!OpenVDF.StreamWriter.Write(writer, Wrapper, true))
           {
               writer.Close();
               return 0;
           }
            ByteArray = bytearray.ToArray();
            int ret = (int)bytearray.Length;
            bytearray.Close();
            return ret;
        }

        /// <summary>
        /// Like SaveToCompressMemory but uses ToStream with no argument.
        /// </summary>
        public int SaveToMemory(out Object ByteArray)
        {
            ByteArray = null;
            System.IO.MemoryStream bytearray = Wrapper.ToStream();
            if(bytearray == null)
                return 0;
            ByteArray = bytearray.ToArray();
            int ret = (int)bytearray.Length;
            bytearray.Close(); 
            return ret;

        }

        /// <summary>
        /// Reads two Int32 values as a header and chooses a loader. The pair (5, 1) sends the rest
        /// of the stream to the VDF reader. Anything else is loaded from the start with
        /// LoadFromMemory.
        /// </summary>
        public void CreateFromMemory(Object ByteArray, int size)
        {
            System.IO.MemoryStream bytearray = new System.IO.MemoryStream((byte[])ByteArray);
            MiviTro.Professional.Serialize.vdfReader reader = new MiviTro.Professional.Serialize.vdfReader(bytearray);
            int totalsize = reader.ReadInt32();//total size
            int type = reader.ReadInt32();
            if (totalsize == 5 && type == 1)
            {
                try
                {
                    OpenVDF.StreamReader.ReadDocument(reader, Wrapper, true);
                }
                catch (System.Exception ex)
                {
                    // A VDF read error is shown in a message box and not thrown, so the caller
                    // cannot tell success from failure.
                    System.Windows.Forms.MessageBox.Show(ex.Message);
                }
            }
            else
            {
                // The header reads moved the stream 8 bytes forward, so it is rewound for the
                // full-stream loader.
                bytearray.Position = 0;
                Wrapper.LoadFromMemory(bytearray);
            }
            bytearray.Close();
            reader.Close();
        }

        public double PixelSize
        {
            get
            {
                return Wrapper.ActiveActionRender.PixelSize;
            }
        }

        public vdLayouts LayOuts
        {
            get
            {
                return new IxreNia.cvdLayouts(Wrapper.LayOuts);
            }
        }

        /// <summary>
        /// The getter wraps the active layout anew on each read. The setter accepts null to clear
        /// it, and otherwise requires a cvdLayout instance, since any other implementation fails
        /// the cast.
        /// </summary>
        public vdLayout ActiveLayOut
        {
            get
            {
                return new cvdLayout(this.Wrapper.ActiveLayOut);
            }
            set
            {
                if (value == null)
                {
                    Wrapper.ActiveLayOut = null;
                    return;
                }
                Wrapper.ActiveLayOut = ((cvdLayout)value).Wrapper;
            }
        }

        public vdEntities ActiveLayOutEntities
        {
            get
            {
                return new cvdEntities(Wrapper.ActionLayout.Entities);
            }
        }

        /// <summary>
        /// Adds an image definition under Name and sets its bytes from the variant byte array.
        /// </summary>
        public void AddPictureToList(string Name, object ByteArray)
        {
            Wrapper.Images.Add(Name).InternalSetBytes(Variants.Variant2Bytes(ByteArray));
        }

        /// <summary>
        /// Same as AddPictureToList with Base64 text; a null string adds nothing.
        /// </summary>
        public void AddPictureToListString(string Name, string MemoryString, int flag)
        {
            if (MemoryString == null)
                return ;
            MiviTro.Professional.vdPrimaries.vdImageDef idef = Wrapper.Images.Add(Name);
            ByteArray arr = new ByteArray(Convert.FromBase64String(MemoryString));
            idef.InternalSetBytes(arr);
        }

        /// <summary>
        /// The getter returns the raw version string, which after SaveAs may be the name of a
        /// VdConstFileVer value.
        /// </summary>
        public string FileVersion
        {
            get
            {
                return Wrapper.Version;
            }
            set
            {
                // Any "dwg..." or "dxf..." value is stored as the matching DXF version string. A
                // year suffix of 2005 maps to DXF2004. Any other value becomes DefaultVersion.
                // Note that values ending in "2010" or "2013" are excluded from the shorter "10"
                // and "13" checks.
                string lower = value.ToLower(System.Globalization.CultureInfo.InvariantCulture);
                if (lower.StartsWith("dwg")|| lower.StartsWith("dxf"))
                {
                    if (lower.EndsWith("10") && !lower.EndsWith("2010"))
                    {
                        Wrapper.Version = "DXF10";
                    }
                    else if (lower.EndsWith("11"))
                    {
                        Wrapper.Version = "DXF11";
                    }
                    else if (lower.EndsWith("13") && !lower.EndsWith("2013"))
                    {
                        Wrapper.Version = "DXF13";
                    }
                    else if (lower.EndsWith("14"))
                    {
                        Wrapper.Version = "DXF14";
                    }
                    else if (lower.EndsWith("2000"))
                    {
                        Wrapper.Version = "DXF2000";
                    }
                    else if (lower.EndsWith("2004"))
                    {
                        Wrapper.Version = "DXF2004";
                    }
                    else if (lower.EndsWith("2005"))
                    {
                        Wrapper.Version = "DXF2004";
                    }
                    else if (lower.EndsWith("2007"))
                    {
                        Wrapper.Version = "DXF2007";
                    }
                    else if (lower.EndsWith("2010"))
                    {
                        Wrapper.Version = "DXF2010";
                    }
                    else if (lower.EndsWith("2013"))
                    {
                        Wrapper.Version = "DXF2013";
                    }
                    else if (lower.EndsWith("2018"))
                    {
                        Wrapper.Version = "DXF2018";
                    }
                    else
                        Wrapper.Version = "DefaultVersion";
                }
                else
                {
                    Wrapper.Version = "DefaultVersion";
                }
            }
        }

        #endregion

        #region vdDocument Members

        public VdConstLineWeight DefaultLineWeight
        {
            get
            {
                return Wrapper.ActiveLineWeight;
            }
            set
            {
                Wrapper.ActiveLineWeight = value;
            }
        }

        /// <summary>
        /// Maps the library's boolean to the On/Off enum; any value other than vdLWDisplayOn turns
        /// display off.
        /// </summary>
        public VdConstLWDisplay LineWeightDisplay
        {
            get
            {
                if (Wrapper.LineWeightDisplay)
                    return VdConstLWDisplay.vdLWDisplayOn;
                return VdConstLWDisplay.vdLWDisplayOff;
            }
            set
            {
                Wrapper.LineWeightDisplay = (value == VdConstLWDisplay.vdLWDisplayOn ? true : false);
            }
        }

        public Object LastPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.LastPoint);
            }
        }

        /// <summary>
        /// Values pass through Globals.FixAngle before they are stored, so reading back may return
        /// a different number than was set.
        /// </summary>
        public double Angbase 
        {
            get
            {
                return Wrapper.AngBase;
            }
            set
            {
                Wrapper.AngBase = Globals.FixAngle(value);
            }
        }

        public VdConstAngDir Angdir
        {
            get
            {
                return Wrapper.Angdir;
            }
            set
            {
                Wrapper.Angdir = value;
            }
        }

        /// <summary>
        /// Aunits and Auprec share the angular unit object, and Lunits and Luprec the linear one.
        /// </summary>
        public VdConstAunits Aunits
        {
            get
            {
                return Wrapper.aunits.UType;
            }
            set
            {
                Wrapper.aunits.UType = value;
            }
        }

        public short Auprec 
        {
            get
            {
                return Wrapper.aunits.Precision;
            }
            set
            {
                Wrapper.aunits.Precision = value;
            }
        }

        public VdConstLunits Lunits 
        {
            get
            {
                return Wrapper.lunits.UType;
            }
            set
            {
                Wrapper.lunits.UType = value;
            }
        }

        public short Luprec 
        {
            get
            {
                return Wrapper.lunits.Precision;
            }
            set
            {
                Wrapper.lunits.Precision = value;
            }
        }
        #endregion

        #region vdDocument Members


        /// <summary>
        /// Clears the document's undo history.
        /// </summary>
        public void ClearUndoMem()
        {
            Wrapper.UndoHistory.Clear();
        }

        public void GarbageCollector()
        {
            Wrapper.GarbageCollector();
        }

        public vdLayout Model
        {
            get
            {
                return new cvdLayout(Wrapper.Model);
            }
        }

        public double SnapAngle
        {
            get
            {
                return Wrapper.SnapAngle;
            }
            set
            {
                Wrapper.SnapAngle = value;
            }
        }

        public VdConstSnapStyle SnapStyle
        {
            get
            {
                return Wrapper.SnapStyle;
            }
            set
            {
                Wrapper.SnapStyle = value;
            }
        }

        public VdConstSnapIso SnapIso
        {
            get
            {
                return Wrapper.SnapIso;
            }
            set
            {
                Wrapper.SnapIso = value;
            }
        }

        public object SnapBase
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.SnapBase);
            }
            set
            {
                Wrapper.SnapBase = Variants.Variant2GPoint(value);
            }
        }

        /// <summary>
        /// Like GetEntityFromPOINT but searches inside nested entities of the active layout. mat
        /// receives the transform of the found entity and is set only on a hit, so on a miss the
        /// caller's matrix is unchanged.
        /// </summary>
        public vdFigure GetEntityFromPointEx(object point, ref vdmatrix mat)
        {
            gPoint vpoint = Wrapper.User2WorldMatrix.Transform(Variants.Variant2GPoint(point));
            vpoint = Wrapper.World2PixelMatrix.projectTransform(vpoint);
            System.Drawing.Point pix = new System.Drawing.Point((int)vpoint.x, (int)vpoint.y);
            MiviTro.Professional.vdPrimaries.vdFigure ent = null;
            MiviTro.Professional.vdPrimaries.vdFigure entModel = null;
            MiviTro.Geometry.Matrix tr = null;
            ent = Wrapper.ActiveLayOut.GetInnerEntityFromPoint(out tr, out entModel, pix, Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled, false);
            if (ent == null)
                return null;
            mat = new cvdmatrix(tr);
            return cvdFigure.Create(ent);
        }

        /// <summary>
        /// Same pick as GetEntityFromPointEx but with the final flag true. Inner is the entity that
        /// was hit and Outer is the containing model entity. On a miss it returns false and leaves
        /// all ref arguments unchanged.
        /// </summary>
        public bool GetMouseOverEntity(object point, ref vdFigure Outer, ref vdFigure Inner, ref vdmatrix mat2world)
        {
            gPoint vpoint = Wrapper.User2WorldMatrix.Transform(Variants.Variant2GPoint(point));
            vpoint = Wrapper.World2PixelMatrix.projectTransform(vpoint);
            System.Drawing.Point pix = new System.Drawing.Point((int)vpoint.x, (int)vpoint.y);
            MiviTro.Professional.vdPrimaries.vdFigure ent = null;
            MiviTro.Professional.vdPrimaries.vdFigure entModel = null;
            MiviTro.Geometry.Matrix tr = null;
            ent = Wrapper.ActiveLayOut.GetInnerEntityFromPoint(out tr, out entModel, pix, Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled, true);
            if (ent == null)
                return false;
            mat2world = new cvdmatrix(tr);
            Inner = IxreNia.cvdFigure.Create(ent);
            Outer = IxreNia.cvdFigure.Create(entModel);
            return true;
        }
        public VdConstGripBlock GripBlock
        {
            get
            {
                return Wrapper.GripBlock;
            }
            set
            {
                Wrapper.GripBlock = value;
            }
        }
        /// <summary>
        /// The library stores a boolean; any value other than vdGripSnapOn turns grip snapping off.
        /// </summary>
        public VdConstGripSnap GripSnap
        {
            get
            {
                if (!Wrapper.GripSnap)
                    return VdConstGripSnap.vdGripSnapOff;
                return VdConstGripSnap.vdGripSnapOn;
            }
            set
            {
                Wrapper.GripSnap = (value == VdConstGripSnap.vdGripSnapOn ? true : false);
            }
        }

        public bool KeepAttributeHeight
        {
            get
            {
                return Wrapper.KeepAttributeHeight;
            }
            set
            {
                Wrapper.KeepAttributeHeight = value;
            }
        }
        #endregion

        #region vdDocument Members


        /// <summary>
        /// Custom file properties as a flat string array of name, value, name, value, and so on.
        /// </summary>
        public object FileProperties
        {
            get
            {
                StringArray cs = new StringArray();
                foreach (string val in Wrapper.FileProperties.CustomProperties)
                {
                    // Each entry is split on '='. "Author=X" adds "Author" and "X", while "a=b=c"
                    // or an entry with no '=' is skipped.
                    string[] items = val.Split(new char[] { '=' });
                    if (items != null && items.Length == 2)
                    {
                        cs.AddItem(items[0]);
                        cs.AddItem(items[1]);
                    }
                }
                return Variants.StringsArray2Variant(cs);
            }
            // Replaces all custom properties. The items are read in pairs and joined as
            // "name=value".
            set
            {
                Wrapper.FileProperties.CustomProperties.RemoveAll();
                StringArray arr = Variants.Variant2StringsArray(value);
                for (int i = 0; i < arr.Count; i += 2)
                {
                    // An odd trailing item has no partner and is dropped, so ["A","1","B"] stores
                    // only "A=1".
                    if (i < arr.Count - 1)
                        Wrapper.FileProperties.CustomProperties.AddItem(arr[i] + "=" + arr[i + 1]);
                }
            }
        }

        /// <summary>
        /// Exports distribution files into FolderName and returns the list of written paths as a
        /// string variant.
        /// </summary>
        public object ExportDistributionFiles(string FolderName, string FileExtension, VdConstFileVer CadVer, int Flag)
        {
            StringArray array = new StringArray();
            Wrapper.ExportDistributionFiles(ref array,FolderName, FileExtension, CadVer.ToString(), true);
            return Variants.StringsArray2Variant(array);
        }

        /// <summary>
        /// Exports to FileName. For .dwf and .svg it first sets the external file version and the
        /// image save size, then restores both after the export. The size comes from FileProperties
        /// or a default, fitted to the render's clip bounds, and only its height is stored.
        /// </summary>
        public bool ExportToFile(string FileName, int FileVersion, object FileProperties)
        {
            string ver = Wrapper.FileProperties.ExternalFileVersion;
            int size = Wrapper.ImageSaveSize;
            if (MiviTro.Serialize.Activator.IsExtensionOf(FileName, ".dwf"))
            {
                string newver = "c5.5";
                // FileVersion values 1 to 8 choose a DWF version string, and any other value keeps
                // "c5.5".
                switch (FileVersion)
                {
                    case 1:
                        newver = "b6";
                        break;
                    case 2:
                        newver = "a6";
                        break;
                    case 3:
                        newver = "c55";
                        break;
                    case 4:
                        newver = "b55";
                        break;
                    case 5:
                        newver = "a55";
                        break;
                    case 6:
                        newver = "c4";
                        break;
                    case 7:
                        newver = "b4";
                        break;
                    case 8:
                        newver = "a4";
                        break;
                }
                System.Drawing.Size pixelSize = new System.Drawing.Size(36000, 24000);//c size
                // With four or more integers read as x0, y0, x1, y1, the size is (x1 - x0) by (y1
                // - y0). For example [0, 0, 800, 600] gives 800 by 600. Fewer than four keeps the
                // default.
                MiviTro.Geometry.Int32Array vec = Variants.Variant2Int32Array(FileProperties);
                if (vec.Count >= 4)
                {
                    pixelSize.Width = vec[2] - vec[0];
                    pixelSize.Height = vec[3] - vec[1];
                }
                pixelSize = vdRender.MapExtendsToRect(this.Wrapper.ActiveRender.ClipBounds.ToBox(), pixelSize);
                Wrapper.FileProperties.ExternalFileVersion = newver;
                Wrapper.ImageSaveSize = pixelSize.Height;
            }
            else if (MiviTro.Serialize.Activator.IsExtensionOf(FileName, ".svg"))
            {
                System.Drawing.Size pixelSize = new System.Drawing.Size(1024, 768);
                MiviTro.Geometry.Int32Array vec = Variants.Variant2Int32Array(FileProperties);
                if (vec.Count >= 4)
                {
                    pixelSize.Width = vec[2] - vec[0];
                    pixelSize.Height = vec[3] - vec[1];
                }
                pixelSize = vdRender.MapExtendsToRect(this.Wrapper.ActiveRender.ClipBounds.ToBox(), pixelSize);
                // For SVG the version is stored as FileVersion's decimal text, for example "2".
                Wrapper.FileProperties.ExternalFileVersion = FileVersion.ToString();
                Wrapper.ImageSaveSize = pixelSize.Height;
            }
            bool res = Wrapper.ExportToFile(FileName);
            // The saved version and size are restored whatever the export returned.
            Wrapper.FileProperties.ExternalFileVersion = ver;
            Wrapper.ImageSaveSize = size;
            return res;
        }

        public vdImages Images
        {
            get
            {
                return new IxreNia.cvdImages(Wrapper.Images);
            }
        }
        public vdLineTypes LineTypes
        {
            get
            {
                return new IxreNia.cvdLineTypes(Wrapper.LineTypes);
            }
        }
        public vdHatchPatterns HatchPatterns
        {
            get
            {
                return new IxreNia.cvdHatchPatterns(Wrapper.HatchPatterns);
            }
        }

        /// <summary>
        /// Returns the pieces of an exploded entity as an array of figure adapters. The result is
        /// null for a null entity, a non-figure wrapper, or an explode that yields nothing. The
        /// pieces are not added to any collection here.
        /// </summary>
        public object GetExplodedEntities(vdFigure entity)
        {
            if (entity == null)
                return null;

            MiviTro.Professional.vdPrimaries.vdFigure fig = entity.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure;
            if (fig == null)
                return null;
            
            MiviTro.Professional.vdCollections.vdEntities ents = fig.Explode();
            if (ents == null || ents.Count ==0)
                return null;
           
            Array out_array = Array.CreateInstance(typeof(vdFigure), ents.Count);

            int cnt = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdFigure var in ents)
            {
               out_array.SetValue(  IxreNia.cvdFigure.Create(var), cnt);
               cnt++;
            }
            return out_array;
        }

        /// <summary>
        /// Explodes every entity the filter accepts for the given mode and adds the pieces to the
        /// owning collection. Each original that gets pieces is marked deleted. Returns true when
        /// at least one piece was added, so vdExplodeDefault, which selects nothing, gives false.
        /// </summary>
        public bool ExplodeEx(VdConstExplodeEx Flag)
        {
            MiviTro.Professional.vdObjects.ObjectWalker obj = new MiviTro.Professional.vdObjects.ObjectWalker(Wrapper);
            // The filter reads the mode from this context object, so it must be set before
            // FilterObjects runs.
            obj.mEventContextObject = Flag;
            obj.FilterObject += new MiviTro.Professional.vdObjects.FilterObjectEventHandler(objectwalker_FilterObject);
            vdArray<vdBaseObject> list = obj.FilterObjects();
            obj.FilterObject -= new MiviTro.Professional.vdObjects.FilterObjectEventHandler(objectwalker_FilterObject);
            int cnt = 0;

            foreach (var varobj in list)
            {
                MiviTro.Professional.vdPrimaries.vdFigure fig = varobj as MiviTro.Professional.vdPrimaries.vdFigure;
                if (fig != null)
                {
                    MiviTro.Professional.vdCollections.vdEntities ents = null;
                    // Mesh mode turns each selected polyline into a mesh and rebuilds every face
                    // as its own filled four-point polyline. A figure that is not a polyline
                    // yields no pieces in this mode.
                    if (Flag == VdConstExplodeEx.vdExplodeWithMesh)
                    {
                        //check hatch with mesh
                        var plin = fig as MiviTro.Professional.vdFigures.vdPolyline;
                        if (plin != null)
                        {
                            ents = new MiviTro.Professional.vdCollections.vdEntities();
                            MiviTro.Professional.vdFigures.vdPolyface mesh = plin.ToMesh(0);
                            if (mesh != null)
                            {
                                // The face list is read in groups of five, and the first four
                                // entries of each group are 1-based vertex indices. A negative
                                // sign is stripped with Math.Abs, so a group starting 1, -2, 3, 4
                                // uses vertices 0, 1, 2 and 3.
                                for (int i = 0; i < mesh.FaceList.Count; i += 5)
                                {
                                    int index;
                                    short flag;
                                    gPoint pt1;
                                    gPoint pt2;
                                    gPoint pt3;
                                    gPoint pt4;

                                    flag = 0;
                                    index = mesh.FaceList[i];
                                    // A face whose first index is 0 is skipped.
                                    if (index != 0)
                                    {
                                        if (index < 0)
                                            flag = (short)(flag | 1);
                                        index = Math.Abs(index);
                                        // Each index must be at most the vertex count, otherwise
                                        // the face is skipped and nothing is added for it.
                                        if (index <= mesh.VertexList.Count)
                                        {
                                            pt1 = mesh.VertexList[index - 1];

                                            index = mesh.FaceList[i + 1];
                                            if (index < 0)
                                                flag = (short)(flag | 2);
                                            index = Math.Abs(index);
                                            if (index <= mesh.VertexList.Count)
                                            {
                                                pt2 = mesh.VertexList[index - 1];

                                                index = mesh.FaceList[i + 2];
                                                if (index < 0)
                                                    flag = (short)(flag | 4);
                                                index = Math.Abs(index);
                                                if (index <= mesh.VertexList.Count)
                                                {
                                                    pt3 = mesh.VertexList[index - 1];

                                                    index = mesh.FaceList[i + 3];
                                                    if (index < 0)
                                                        flag = (short)(flag | 8);
                                                    index = Math.Abs(index);
                                                    if (index <= mesh.VertexList.Count)
                                                    {
                                                        pt4 = mesh.VertexList[index - 1];

                                                        // Each face polyline copies the source polyline's
                                                        // properties, then gets no spline, zero thickness
                                                        // and a solid fill with no boundary. That is the
                                                        // shape the mesh filter excludes, so exploding again
                                                        // does not pick these pieces up.
                                                        MiviTro.Professional.vdFigures.vdPolyline line = new MiviTro.Professional.vdFigures.vdPolyline();
                                                        line.MatchProperties(plin, null);
                                                        gPoints points = new gPoints();
                                                        points.Add(new gPoint(pt1));
                                                        points.Add(new gPoint(pt2));
                                                        points.Add(new gPoint(pt3));
                                                        points.Add(new gPoint(pt4));
                                                        line.VertexList = new Vertexes(points);
                                                        line.SPlineFlag = (MiviTro.Professional.Constants.VdConstSplineFlag)NoSplineFlagValue;
                                                        line.Thickness = 0;
                                                        line.HatchProperties = new MiviTro.Professional.vdObjects.vdHatchProperties();
                                                        line.HatchProperties.FillMode = (MiviTro.Professional.Constants.VdConstFill)SolidFillModeValue;
                                                        line.HatchProperties.DrawBoundary = false;

                                                        ents.AddItem(line);
                                                    }

                                                }

                                            }
                                        }
                                    }

                                }

                            }
                        }
                    }
                    else
                        ents = fig.Explode();
                    // Pieces replace the original only when its owner is an entity collection.
                    // Otherwise nothing is added and the original stays.
                    if (ents != null && ents.Count != 0)
                    {
                        MiviTro.Professional.vdCollections.vdEntities pEnts = (fig.Owner as MiviTro.Professional.vdCollections.vdEntities);
                        if(pEnts != null)
                        {
                            // The original is flagged as deleted, not removed, and the pieces are
                            // appended to the same owner.
                            fig.Deleted = true;
                            foreach (MiviTro.Professional.vdPrimaries.vdFigure entItem in ents)
                            {
                                pEnts.AddItem(entItem);
                                cnt++;
                            }
                        }
                    }
                } 
            }
            
            return cnt > 0;
        }

        /// <summary>
        /// Walker callback that sets AddTo for each object. It starts false and stays false when
        /// the sender is not a walker, when the context is missing, or for any mode without a
        /// branch below.
        /// </summary>
        void objectwalker_FilterObject(object sender, object obj, ref bool AddTo)
        {
            AddTo = false;
            MiviTro.Professional.vdObjects.ObjectWalker vo = sender as MiviTro.Professional.vdObjects.ObjectWalker;
            if (vo == null)
                return; 
            if (vo.mEventContextObject == null)
                return ;
            VdConstExplodeEx flags = VdConstExplodeEx.vdExplodeDefault;
            if (vo.mEventContextObject is VdConstExplodeEx)
                flags = (VdConstExplodeEx)vo.mEventContextObject;
            // Without-hatch mode accepts any live figure that has hatch properties with a fill
            // mode other than none.
            if (flags == VdConstExplodeEx.vdExplodeWithoutHatch)
            {
                MiviTro.Professional.vdPrimaries.vdFigure ent = obj as MiviTro.Professional.vdPrimaries.vdFigure;
                if (ent == null || ent.Deleted)
                    return;
                IvdHatchFigure hatch = obj as IvdHatchFigure;
                if (hatch == null || hatch.HatchProperties == null || hatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.vdFillModeNone)
                    return;
                AddTo = true;
            }
            else if (flags == VdConstExplodeEx.vdExplodeWithWipeout)
            {
                // Wipeout mode accepts any live vdMText.
                MiviTro.Professional.vdFigures.vdMText wip = obj as MiviTro.Professional.vdFigures.vdMText;
                if (wip == null || wip.Deleted )
                    return;
                AddTo = true;
            }
            else if (flags == VdConstExplodeEx.vdExplodeWithMesh)
            {
                // Mesh mode accepts live polylines whose fill mode matches SolidFillModeValue.
                MiviTro.Professional.vdFigures.vdPolyline pline = obj as MiviTro.Professional.vdFigures.vdPolyline;
                if (pline == null || pline.Deleted || pline.HatchProperties == null || pline.HatchProperties.FillMode != (MiviTro.Professional.Constants.VdConstFill)SolidFillModeValue)
                    return;
                // Polylines with three or four vertices, no spline flag and zero thickness are
                // rejected. Others, such as a five-vertex filled polyline, are accepted.
                if (pline.VertexList.Count == 4 || pline.VertexList.Count == 3)
                {
                    if (pline.SPlineFlag == (MiviTro.Professional.Constants.VdConstSplineFlag)NoSplineFlagValue && pline.Thickness == 0)
                        return;
                }
                AddTo = true;
            }
        }

        public bool PolarTrack
        {
            get
            {
                return Wrapper.PolarTrack;
            }
            set
            {
                Wrapper.PolarTrack = value;
            }
        }

        public double PolarTrackAngle
        {
            get
            {
                return Wrapper.PolarTrackAngle;
            }
            set
            {
                Wrapper.PolarTrackAngle = (value);
            }
        }

        public bool MirrorText
        {
            get
            {
                return Wrapper.MirrorText;
            }
            set
            {
                Wrapper.MirrorText = value;
            }
        }

        /// <summary>
        /// Returns the resolved path when the document finds the file, otherwise null.
        /// </summary>
        public string FindFile(string FileName)
        {
            string fl = FileName;
            if (!Wrapper.FindFile(FileName, out fl))
                return null;
            return fl;
        }

        public vdPalette Palette
        {
            get
            {
                return new IxreNia.cvdPalette(Wrapper.Palette);
            }
        }

        public string GetEnvironmentVariable(string variable)
        {
            return Wrapper.GetEnvironmentVariable(variable);
        }

        /// <summary>
        /// The error text captured during the most recent Open or SaveAs; empty when none was
        /// raised.
        /// </summary>
        public string FileError
        {
            get
            {
                return mFileError;
            }
        }

        /// <summary>
        /// Reads and writes the static flag, so the value applies to all documents at once.
        /// </summary>
        public bool IgnoreDeleted
        {
            get
            {
                return mIgnoreDeleted;
            }
            set
            {
                mIgnoreDeleted = value;
            }
        }

        /// <summary>
        /// Returns the enum's underlying integer, since an enum's GetHashCode returns that value.
        /// The setter accepts only 0 and 1 and ignores any other number.
        /// </summary>
        public short BlockColorOper
        {
            get
            {
                return (short)(Wrapper.BlockColorOper.GetHashCode());
            }
            set
            {
                switch (value)
                {
                    case 0:
                        Wrapper.BlockColorOper = MiviTro.Professional.vdObjects.vdDocument.BlockColorOperEnum.BlockColorOperNone;
                        break;
                    case 1:
                        Wrapper.BlockColorOper = MiviTro.Professional.vdObjects.vdDocument.BlockColorOperEnum.BlockColorOperComplement;
                        break;
                }
            }
        }
        #endregion
    }
}
