/*
 * Exposes a drawing document (a vdDocument held in the base field mObj) to COM clients through the
 * IxveVo.vdDocument interface. Most members read or write the wrapped document, its active layout
 * or its active render. On the way they convert between COM variants (through Variants) and
 * geometry types, and each read wraps a returned native object in a new cvd* adapter.
 * CreateInstance and CreateNewVdFigure build new objects bound to this document, and
 * GetWrapperObject turns native objects back into adapters. Open and SaveAs attach
 * Wrapper_GenericError only for the length of the call, so FileError holds the last message raised
 * there. ExplodeEx uses an ObjectWalker whose filter gets the explode mode through the walker's
 * mEventContextObject.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro;
using MiviTro.Geometry;
using MiviTro.Professional;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using static MiviTro.Professional.vdObjects.vdDocument;
using MiviTro.Serialize;
using System.Windows.Forms;
using System.Reflection;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Serialize;
using System.Globalization;
using OsnapModeEnum = MiviTro.Geometry.OsnapMode;
namespace IxreNia
{
    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated, so COM clients see only the
    /// members of the default interface IxveVo.vdDocument. The Guid is the class identifier that
    /// clients use to create or find this type.
    /// </summary>
    [ComVisible(true), Guid("F68F5A01-E4F2-4095-96BF-0685AAB2D0F3"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IxveVo.vdDocument))]
    public class cvdDocument : cvdObject, IxveVo.vdDocument
    {
        /// <summary>
        /// Static, so one value is shared by every cvdDocument instance. Setting IgnoreDeleted on
        /// any document changes it for all of them.
        /// </summary>
        internal static bool mIgnoreDeleted=false;
        /// <summary>
        /// Casts the base-class field mObj back to vdDocument on every access. The constructor is
        /// the only place in this class that assigns mObj.
        /// </summary>
        internal vdDocument Wrapper
        {
            get
            {
                return (vdDocument)mObj;
            }
        }
        /// <summary>
        /// Stores the given document as the object that every member forwards to. No null check is
        /// made here.
        /// </summary>
        public cvdDocument(vdDocument wrapObj)
        {
            mObj = wrapObj;
        }
        /// <summary>
        /// Maps a COM object-type constant to a new, empty object wrapped for COM. Most drawing and
        /// table types go through CreateNewVdFigure by name. Printer, line type and color are built
        /// directly and bound with SetUnRegisterDocument. Filter object, hatch pattern, XProperty,
        /// matrix, point and point list are built without being bound to this document.
        /// OBJ_VDRENDER and any value not listed return null.
        /// </summary>
        public object CreateInstance(IxveVo.VdConstObjectType ObjectType)
        {
            #region common objects
            switch (ObjectType)
            {

                // Binds the new print object to this document through SetUnRegisterDocument before
                // wrapping it. CreateNewVdFigure binds the figure types in the same way.
                case IxveVo.VdConstObjectType.OBJ_PRINTER:
                    {
                        vdPrint p = new vdPrint();
                        p.SetUnRegisterDocument(Wrapper);
                        return new cvdPrint(p);
                    }
                // Each string must be a name that cvdPrimary.Create, cvdFigure.Create or the
                // document's Activator can resolve. Otherwise CreateNewVdFigure returns null.
                case IxveVo.VdConstObjectType.OBJ_BLOCK:
                    {
                        return CreateNewVdFigure("vdBlock");
                    }
                case IxveVo.VdConstObjectType.OBJ_DIMSTYLE:
                    {
                        return CreateNewVdFigure("vdDimstyle");
                    }
                case IxveVo.VdConstObjectType.OBJ_TEXTSTYLE:
                    {
                        return CreateNewVdFigure("vdTextstyle");
                    }
                case IxveVo.VdConstObjectType.OBJ_LAYER:
                    {
                        return CreateNewVdFigure("vdLayer");
                    }
                case IxveVo.VdConstObjectType.OBJ_LAYOUT:
                    {
                        return CreateNewVdFigure("vdLayout");
                    }
                case IxveVo.VdConstObjectType.OBJ_LINE:
                    {
                        return CreateNewVdFigure("vdLine");
                    }
                case IxveVo.VdConstObjectType.OBJ_3DFACE:
                    {
                        return CreateNewVdFigure("vd3dFace");
                    }
                case IxveVo.VdConstObjectType.OBJ_ARC:
                    {
                        return CreateNewVdFigure("vdArc");
                    }
                case IxveVo.VdConstObjectType.OBJ_ATTRIB:
                    {
                        // OBJ_ATTRIB creates an attribute definition ("vdAttribDef"), not a plain
                        // attribute.
                        return CreateNewVdFigure("vdAttribDef");
                    }
                case IxveVo.VdConstObjectType.OBJ_CIRCLE:
                    {
                        return CreateNewVdFigure("vdCircle");
                    }
                case IxveVo.VdConstObjectType.OBJ_DIMENSION:
                    {
                        return CreateNewVdFigure("vdDimension");
                    }
                case IxveVo.VdConstObjectType.OBJ_ELLIPSE:
                    {
                        return CreateNewVdFigure("vdEllipse");
                    }
                case IxveVo.VdConstObjectType.OBJ_INSERT:
                    {
                        return CreateNewVdFigure("vdInsert");
                    }
                case IxveVo.VdConstObjectType.OBJ_POINT:
                    {
                        return CreateNewVdFigure("vdPoint");
                    }
                case IxveVo.VdConstObjectType.OBJ_POLYFACE:
                    {
                        return CreateNewVdFigure("vdPolyface");
                    }
                case IxveVo.VdConstObjectType.OBJ_POLYHATCH:
                    {
                        return CreateNewVdFigure("vdPolyhatch");
                    }
                case IxveVo.VdConstObjectType.OBJ_POLYLINE:
                    {
                        return CreateNewVdFigure("vdPolyline");
                    }
                case IxveVo.VdConstObjectType.OBJ_RECT:
                    {
                        return CreateNewVdFigure("vdRect");
                    }
                case IxveVo.VdConstObjectType.OBJ_TEXT:
                    {
                        return CreateNewVdFigure("vdText");
                    }
                case IxveVo.VdConstObjectType.OBJ_VIEWPORT:
                    {
                        return CreateNewVdFigure("vdViewport");
                    }
                case IxveVo.VdConstObjectType.OBJ_IMAGE:
                    {
                        return CreateNewVdFigure("vdImage");
                    }
                case IxveVo.VdConstObjectType.OBJ_LINETYPE:
                    {
                        // Line types are bound to the document but are not resolved through
                        // CreateNewVdFigure.
                        vdLineType lt = new vdLineType();
                        lt.SetUnRegisterDocument(Wrapper);
                        return new cvdLineType(lt);
                    }
                // Unlike the printer and line type cases, the filter object is not bound to this
                // document.
                case IxveVo.VdConstObjectType.OBJ_FILTEROBJECT:
                    {
                        vdFilterObject lt = new vdFilterObject();
                        return new cvdFilterObject(lt);
                    }
                case IxveVo.VdConstObjectType.OBJ_HATCHPATTERN:
                    {
                        vdHatchPattern lt = new vdHatchPattern();
                        return new cvdHatchPattern(lt);
                    }
                case IxveVo.VdConstObjectType.OBJ_MATRIX:
                    {
                        return new cvdmatrix(new Matrix());
                    }
                case IxveVo.VdConstObjectType.OBJ_VDCOLOR:
                    {
                        vdColor clr = new vdColor();
                        clr.SetUnRegisterDocument(Wrapper);
                        return new cvdColor(clr);
                    }
                case IxveVo.VdConstObjectType.OBJ_VDRENDER:
                    {
                        // Returns the same null as an unknown type, so callers cannot tell the two
                        // cases apart.
                        return null;
                    }
                case IxveVo.VdConstObjectType.OBJ_XPROPERTY:
                    {
                        vdXProperty lt = new vdXProperty();
                        return new cvdXproperty(lt);
                    }
                case IxveVo.VdConstObjectType.OBJ_XYZ:
                    {
                        // Wraps a new point object directly; no document binding applies to plain
                        // geometry.
                        return new cvdxyz(new MiviTro.Geometry.gPoint());
                    }
                case IxveVo.VdConstObjectType.OBJ_XYZLIST:
                    {
                        return new cvdxyzlist(new MiviTro.Geometry.gPoints());
                    }
            }
            #endregion
            // Reached for any enum value that has no case above.
            return null;
        }
        /// <summary>
        /// Resolves a figure or table object by name, trying in order. First cvdPrimary.Create,
        /// then cvdFigure.Create. Then a registered COM ProgID, and finally the document's
        /// Activator by type name. The last two paths accept only a vdFigure that implements
        /// IvdProxyFigure. Whatever is found is bound to this document, and if it is a vdPrimary it
        /// gets the document defaults. Returns null when no path yields an object.
        /// </summary>
        public object CreateNewVdFigure(string FigureName)
        {
            IxveVo.vdPrimary ent = cvdPrimary.Create(FigureName);
            if (ent == null)
                ent = cvdFigure.Create(FigureName);

            if (ent == null)
            {
                vdFigure obj = null;

                //try the proxyclasses
                Type type = Type.GetTypeFromProgID(FigureName);
                if (type != null)
                {
                    // The type is added to both the ProxyClasses list and the Activator before the
                    // instance is created from that same type.
                    Wrapper.ProxyClasses.Add(type);
                    Wrapper.Activator.AddType(type);
                    obj = Wrapper.Activator.CreateInstanceFromType(type) as vdFigure;
                }
                else
                {
                    // Custom names are split on '#' and must give exactly five parts. For example
                    // "VDRAWCUSTOM#A#B#C#D" registers a proxy class from parts A to D and then
                    // looks up "A". With any other part count the whole string is passed to the
                    // Activator unchanged. The prefix test ignores case.
                    if (FigureName.StartsWith("VDRAWCUSTOM", StringComparison.OrdinalIgnoreCase))
                    {
                        string[] custom = FigureName.Split('#');
                        if (custom.Length == 5)
                        {
                            Wrapper.ProxyClasses.Add(1, custom[1], custom[2], custom[3],
                                custom[4]);
                            FigureName = custom[1];
                        }
                    }
                    obj = Wrapper.Activator.CreateInstance(FigureName) as vdFigure;
                }

                // A null result or a figure that is not a proxy figure ends the search with null.
                // Built-in figure types must already have been found by the two Create calls
                // above.
                if (obj == null)
                    return null;
                if (!(obj is IvdProxyFigure))
                    return null;
                ent = cvdFigure.Create(obj) as IxveVo.vdPrimary;
            }
            // Binding is applied to the result of every path, including the ones found by
            // cvdPrimary.Create and cvdFigure.Create.
            if (ent != null && ent.WrapperObject is vdBaseObject)
            {
                (ent.WrapperObject as vdBaseObject).SetUnRegisterDocument(this.Wrapper);
            }

            // Runs after SetUnRegisterDocument, so the object already refers to this document when
            // its defaults are applied.
            if (ent != null && ent.WrapperObject is vdPrimary)
            {
                (ent.WrapperObject as vdPrimary).setDocumentDefaults();
            }

            return ent;
        }

        /// <summary>
        /// Reflection dispatch for COM scripts: methodtype 0 calls a method, 1 sets a property, 2
        /// gets a property. Every failure (type not found, member not found, overloads that make
        /// GetMethod or GetProperty throw AmbiguousMatchException, or an exception from the member)
        /// comes back as a boxed false. A member that itself returns false therefore looks like a
        /// failure.
        /// </summary>
        public object InvokeEx(object obj, string method, int methodtype, object parameters)
        {
            Type type = null;
            // With no target object the method string names a static member as
            // "assembly#Namespace.Type.Member". Trace for "MyLib#MyNs.Tools.Run": '#' is at 5, so
            // the assembly is "MyLib". The last '.' is at 16, so the type is the 10 characters
            // from 6, "MyNs.Tools", and the member is "Run". GetType is called without throwing
            // and ignores case.
            if (obj == null)
            {
                int index = method.LastIndexOfAny(new char[] { '#' });
                if (index > 0)
                {
                    string strassem = method.Substring(0, index);
                    Assembly assembly = null;
                    assembly = MiviTro.Serialize.Activator.LoadAssembly(strassem);
                    if (assembly != null)
                    {
                        index = method.LastIndexOfAny(new char[] { '.' });
                        if (index > 0)
                        {
                            string strType = method.Substring(strassem.Length + 1, index - strassem.Length - 1);
                            method = method.Substring(index + 1);
                            type = assembly.GetType(strType, false, true);
                        }
                    }
                }
                // If the static type cannot be resolved, the call stops here with false.
                if (type == null)
                    return false;
            }

            // COM adapters are unwrapped so that reflection runs against the native object, not
            // against the cvd* adapter.
            if (obj is IxveVo.vdObject)
                obj = (obj as IxveVo.vdObject).WrapperObject;

            // For a static call, obj stays null and type was set above. SetValue, GetValue and
            // Invoke with a null target then reach the static member.
            if (type == null && obj == null)
                return false;

            if (type == null)
                type = obj.GetType();
            if (type == null)
                return false;

            // Property set: parameters is assigned as the single new value, not as an argument
            // array. Returns true only when SetValue does not throw.
            if (methodtype == 1)//property let
            {
                try
                {
                    PropertyInfo info = type.GetProperty(method);
                    if (info == null)
                        return false;
                    info.SetValue(obj, parameters, null);
                }
                catch
                {
                    return false;
                }
                return true;
            }
            // Property get returns the value itself; a missing property gives false.
            if (methodtype == 2) //property get
            {
                try
                {
                    PropertyInfo info = type.GetProperty(method);
                    if (info == null)
                        return false;
                    else
                    {
                        return info.GetValue(obj, null);
                    }
                }
                catch
                {
                    return false;
                }
            }
            // Method call: parameters must be an object[] of arguments. Any other value makes the
            // cast throw, and the catch returns false. A void method gives null.
            if (methodtype == 0) //method
            {
                try
                {
                    MethodInfo info = type.GetMethod(method);
                    if (info == null)
                        return false;
                    else
                    {
                        return info.Invoke(obj, (object[])parameters);
                    }
                }
                catch
                {
                    return false;
                }
            }
            // Any methodtype other than 0, 1 or 2 does nothing.
            return false;
        }
        /// <summary>
        /// Turns a native object, or an array of them, into its COM adapter. An empty array gives
        /// null. A one-element array is unwrapped recursively, so the element may be any supported
        /// type. Two or more elements must all be vdFigure and are gathered into a temporary
        /// selection. Single objects are matched against the type checks in order. Because
        /// vdPrimary is tested first, any later type that derives from vdPrimary is wrapped by
        /// cvdPrimary.Create. An object that already implements IxveVo.vdObject is returned as is;
        /// anything else yields null.
        /// </summary>
        public IxveVo.vdObject GetWrapperObject(object vdfObj)
        {
            if (vdfObj is Array)
            {
                if ((vdfObj as Array).Length == 0)
                    return null;

                if ((vdfObj as Array).Length == 1)
                    return GetWrapperObject((vdfObj as Array).GetValue(0));

                // The temporary selection is bound to this document but is named from its own Id
                // ("TempSet_" plus the Id). It is not added to the Selections collection here.
                vdSelection sel = new vdSelection();
                sel.SetUnRegisterDocument(Wrapper);
                sel.Name = "TempSet_" + sel.Id.ToString();
                foreach (object item in (Array)vdfObj)
                {
                    // A single non-figure element makes the whole call return null. The partly
                    // filled selection is then dropped.
                    if (!(item is vdFigure))
                        return null;
                    sel.AddItem((vdFigure)item, false, vdSelection.AddItemCheck.Nochecking);
                }

                return new cvdSelection(sel);
            }
            if (vdfObj is vdPrimary)
                return cvdPrimary.Create((vdfObj as vdPrimary)) as IxveVo.vdObject;
            if (vdfObj is vdDocument)
                return new cvdDocument(vdfObj as vdDocument);
            if (vdfObj is vdImages)
                return new cvdImages(vdfObj as vdImages);
            if (vdfObj is vdHatchPatterns)
                return new cvdHatchPatterns(vdfObj as vdHatchPatterns);
            if (vdfObj is vdLineTypes)
                return new cvdLineTypes(vdfObj as vdLineTypes);
            if (vdfObj is vdLayers)
                return new cvdLayers(vdfObj as vdLayers);
            if (vdfObj is vdBlocks)
                return new cvdBlocks(vdfObj as vdBlocks);
            if (vdfObj is vdEntities)
                return new cvdEntities(vdfObj as vdEntities);
            if (vdfObj is vdSelection)
                return new cvdSelection(vdfObj as vdSelection);
            if (vdfObj is vdSelections)
                return new cvdSelections(vdfObj as vdSelections);
            if (vdfObj is vdImageDef)
                return new cvdImageDef(vdfObj as vdImageDef);
            if (vdfObj is vdLineType)
                return new cvdLineType(vdfObj as vdLineType);
            if (vdfObj is vdHatchPattern)
                return new cvdHatchPattern(vdfObj as vdHatchPattern);
            if (vdfObj is vdColor)
                return new cvdColor((vdfObj as vdColor));
            if (vdfObj is vdPalette)
                return new cvdPalette((vdfObj as vdPalette));
            if (vdfObj is vdFilterObject)
                return new cvdFilterObject((vdfObj as vdFilterObject));
            if (vdfObj is Matrix)
                return new cvdmatrix((vdfObj as Matrix));
            if (vdfObj is gPoint)
                return new cvdxyz(vdfObj as gPoint);
            if (vdfObj is gPoints)
                return new cvdxyzlist(vdfObj as gPoints);
            return (vdfObj as IxveVo.vdObject);
        }
        /// <summary>
        /// Each setter assigns a new ViewCenter point instead of changing a coordinate in place, so
        /// the layout's ViewCenter setter runs. The other coordinate is copied from the current
        /// center.
        /// </summary>
        public double OriginX
        {
            get
            {
                return Wrapper.ActiveLayOut.ViewCenter.x;
            }
            set
            {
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
                Wrapper.ActiveLayOut.ViewSize = value;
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
        /// <summary>
        /// Reports the document's PrimaryCount; it is read-only.
        /// </summary>
        public Int32 IDCount
        {
            get
            {
                return Wrapper.PrimaryCount;
            }
        }
        /// <summary>
        /// Each read wraps the document's ActivePenColor in a new cvdColor; there is no setter.
        /// </summary>
        public IxveVo.vdColor ActiveColor
        {
            get
            {
                return new cvdColor(Wrapper.ActivePenColor);
            }
        }
        /// <summary>
        /// Converts between a COM variant and a gPoint in both directions through Variants.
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
        /// Sets both grid spacings; no range check is made here.
        /// </summary>
        public void SetGridSpace(Double Xvalue, Double Yvalue)
        {
            Wrapper.GridSpaceX = Xvalue;
            Wrapper.GridSpaceY = Yvalue;
        }
        /// <summary>
        /// Returns both grid spacings through ref parameters because COM callers expect out values
        /// this way.
        /// </summary>
        public void GetGridSpace(ref double Xvalue, ref double Yvalue)
        {
            Xvalue = Wrapper.GridSpaceX;
            Yvalue = Wrapper.GridSpaceY;
        }
        /// <summary>
        /// Swaps the INTERS and APPARENTINT bits between the internal mode and the value COM
        /// clients see. If INTERS is set it is cleared and APPARENTINT is set; otherwise, if
        /// APPARENTINT is set, it is cleared and INTERS is set. When both bits are set, only
        /// APPARENTINT survives. All other osnap bits pass through unchanged.
        /// </summary>
        public Int32 OsnapMode
        {
            get
            {
                OsnapModeEnum v = Wrapper.osnapMode;
                if ((v & OsnapModeEnum.INTERS) == OsnapModeEnum.INTERS)
                {
                    v ^= OsnapModeEnum.INTERS;
                    if ((v & OsnapModeEnum.APPARENTINT) != OsnapModeEnum.APPARENTINT)
                        v |= OsnapModeEnum.APPARENTINT;
                }
                else if ((v & OsnapModeEnum.APPARENTINT) == OsnapModeEnum.APPARENTINT)
                {
                    v ^= OsnapModeEnum.APPARENTINT;
                    if ((v & OsnapModeEnum.INTERS) != OsnapModeEnum.INTERS)
                        v |= OsnapModeEnum.INTERS;
                }
                return (Int32)v;
            }
            set
            {
                // Applies the same bit swap in the other direction, so a value read from the
                // getter and written back keeps its meaning whenever only one of the two bits is
                // set.
                OsnapModeEnum val_int = (OsnapModeEnum)value;
                if ((val_int & OsnapModeEnum.INTERS) == OsnapModeEnum.INTERS)
                {
                    val_int ^= OsnapModeEnum.INTERS;
                    if ((val_int & OsnapModeEnum.APPARENTINT) != OsnapModeEnum.APPARENTINT)
                        val_int |= OsnapModeEnum.APPARENTINT;
                }
                else if ((val_int & OsnapModeEnum.APPARENTINT) == OsnapModeEnum.APPARENTINT)
                {
                    val_int ^= OsnapModeEnum.APPARENTINT;
                    if ((val_int & OsnapModeEnum.INTERS) != OsnapModeEnum.INTERS)
                        val_int |= OsnapModeEnum.INTERS;
                }
                Wrapper.osnapMode = val_int;
            }
        }
        /// <summary>
        /// The setter looks the name up with Layers.FindName. An unknown name leaves the active
        /// layer unchanged without an error.
        /// </summary>
        public string ActiveLayer
        {
            get
            {
                return Wrapper.ActiveLayer.Name;
            }
            set
            {
                vdLayer layer = Wrapper.Layers.FindName(value);
                if (layer == null)
                    return;
                Wrapper.ActiveLayer = layer;
            }
        }
        /// <summary>
        /// Like ActiveLayer: an unknown text style name is ignored.
        /// </summary>
        public string ActiveTextStyle
        {
            get
            {
                return Wrapper.ActiveTextStyle.Name;
            }
            set
            {
                vdTextstyle txt = Wrapper.TextStyles.FindName(value);
                if (txt == null)
                    return;
                Wrapper.ActiveTextStyle = txt;
            }
        }
        /// <summary>
        /// Each read returns a new cvdBlocks adapter over the same native collection.
        /// </summary>
        public IxveVo.vdBlocks Blocks
        {
            get
            {
                return new cvdBlocks(Wrapper.Blocks);
            }
        }
        /// <summary>
        /// Always the model layout's entities, whatever layout is active. ActiveLayOutEntities
        /// gives the active layout's entities.
        /// </summary>
        public IxveVo.vdEntities Entities
        {
            get
            {
                return new cvdEntities(Wrapper.Model.Entities);
            }
        }
        public IxveVo.vdLayers Layers
        {
            get
            {
                return new cvdLayers(Wrapper.Layers);
            }
        }
        /// <summary>
        /// The printer belongs to the active layout, so switching layouts changes which print
        /// object this returns.
        /// </summary>
        public IxveVo.vdPrint Printer
        {
            get
            {
                return new cvdPrint(Wrapper.ActiveLayOut.Printer);
            }
        }
        public IxveVo.vdSelections Selections
        {
            get
            {
                return new cvdSelections(Wrapper.Selections);
            }
        }
        public IxveVo.vdTextstyles TextStyles
        {
            get
            {
                return new cvdTextstyles(Wrapper.TextStyles);
            }
        }
        public Double ActivePenWidth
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
        /// Reads and writes the Height of the active text style object itself, not a separate
        /// document setting.
        /// </summary>
        public Double ActiveTextHeight
        {
            get
            {
                return Wrapper.ActiveTextStyle.Height;
            }
            set
            {
                Wrapper.ActiveTextStyle.Height = value;
            }
        }
        /// <summary>
        /// Converts between the COM enum and the library enum by numeric value, so both enums must
        /// keep the same numbering. The same holds for the other enum-cast properties.
        /// </summary>
        public IxveVo.VdConstFill ActiveFillMode
        {
            get
            {
                return (IxveVo.VdConstFill)Wrapper.ActiveHatchProperties.FillMode;
            }
            set
            {
                Wrapper.ActiveHatchProperties.FillMode = (VdConstFill)value;
            }
        }
        /// <summary>
        /// Each read wraps the active hatch fill color in a new cvdColor. The fill colors have no
        /// setters.
        /// </summary>
        public IxveVo.vdColor ActiveFillColor
        {
            get
            {
                return new cvdColor(Wrapper.ActiveHatchProperties.FillColor);
            }
        }
        public IxveVo.vdColor ActiveFillBkColor
        {
            get
            {
                return new cvdColor(Wrapper.ActiveHatchProperties.FillBkColor);
            }
        }
        public IxveVo.VdConstHorJust ActiveTextHorJustify
        {
            get
            {
                return (IxveVo.VdConstHorJust)Wrapper.ActiveTextHorJustify;
            }
            set
            {
                Wrapper.ActiveTextHorJustify = (VdConstHorJust)value;
            }
        }
        public IxveVo.VdConstVerJust ActiveTextVerJustify
        {
            get
            {
                return (IxveVo.VdConstVerJust)Wrapper.ActiveTextVerJustify;
            }
            set
            {
                Wrapper.ActiveTextVerJustify = (VdConstVerJust)value;
            }
        }
        public Double LineTypeScale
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
        /// Visible width in drawing units: pixel size times render width in pixels. For example 0.5
        /// units per pixel at 800 pixels gives 400.
        /// </summary>
        public Double ViewWidth
        {
            get
            {
                return Wrapper.ActiveActionRender.PixelSize * Wrapper.ActiveActionRender.Width;
            }
        }
        /// <summary>
        /// Goes through this class's ActiveLayOut adapter, not the native layout, and returns what
        /// that adapter's GetBoundingBox returns.
        /// </summary>
        public object GetBoundExtends()
        {
            return ActiveLayOut.GetBoundingBox();
        }
        /// <summary>
        /// Always reports true; the outcome of Wrapper.New is not checked.
        /// </summary>
        public bool New()
        {
            Wrapper.New();
            return true;
        }
        /// <summary>
        /// Maps a user-space point to world coordinates and then to pixels, truncating to whole
        /// pixels (10.7 becomes 10). It then picks on the action layout within the render's scaled
        /// pick size. The last argument false is passed unchanged to GetEntityFromPoint.
        /// </summary>
        public IxveVo.vdFigure GetEntityFromPOINT(object point)
        {
            gPoint p = Variants.Variant2GPoint(point);
            p = Wrapper.User2WorldMatrix.Transform(p);
            p = Wrapper.World2PixelMatrix.projectTransform(p);
            Point p1 = new Point((int)p.x, (int)p.y);
            return cvdFigure.Create(Wrapper.ActionLayout.GetEntityFromPoint(p1, Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled, false));
        }
        public bool IsModified()
        {
            return Wrapper.Document.IsModified;
        }
        /// <summary>
        /// Saves under the current FileName in the default version. An empty FileName makes SaveAs
        /// show the save dialog.
        /// </summary>
        public bool Save()
        {
            return SaveAs(this.FileName, IxveVo.VdConstFileVer.DefaultVersion);
        }
        /// <summary>
        /// The version string is the enum member's name. When no file name is given, the dialog
        /// supplies both the name and the version. The active control is updated before saving.
        /// mFileError is cleared and the error handler is attached only around the save. If the
        /// save fails, the previous version string is put back, so a failed save does not leave the
        /// document's Version changed.
        /// </summary>
        public bool SaveAs(string FileName, IxveVo.VdConstFileVer CadVer)
        {
            string sver = CadVer.ToString();
            if (FileName == null || FileName == "")
                FileName = Wrapper.GetSaveFileNameDlg(Wrapper.FileName, out sver);
            if (Wrapper.ActiveActionControl != null)
                Wrapper.ActiveActionControl.Update();
            string oldV = Wrapper.Version;
            Wrapper.Version = sver;
            this.mFileError = "";
            Wrapper.GenericError += Wrapper_GenericError;
            bool ret = Wrapper.SaveAs(FileName);
            Wrapper.GenericError -= Wrapper_GenericError;

            if (!ret)
                Wrapper.Version = oldV;
            return ret;
        }
        /// <summary>
        /// Keeps only the latest message raised while the handler is attached. Earlier messages
        /// from the same save or open are overwritten.
        /// </summary>
        private void Wrapper_GenericError(object sender, string Membername, string errormessage)
        {
            this.mFileError = errormessage;
        }
        /// <summary>
        /// With an empty file name, the open dialog chooses the file. Errors raised during the open
        /// reach FileError as in SaveAs. The document is redrawn whether or not the open succeeded.
        /// </summary>
        public bool Open(string FileName, Int32 WindowHandleToPlaceCaption, Int16 FileChecking)
        {
            if (FileName == null || FileName == "")
                FileName = Wrapper.GetOpenFileNameDlg(1, "", 0) as string;
            this.mFileError = "";
            Wrapper.GenericError += Wrapper_GenericError;
            bool opened = Wrapper.Open(FileName);
            Wrapper.GenericError -= Wrapper_GenericError;
            Wrapper.Redraw(false);

            return opened;
        }

        /// <summary>
        /// Treats ID as an IUnknown pointer value and asks the runtime for the managed object
        /// behind it. A failing lookup gives null. An object that is not a vdPrimary becomes null
        /// through the as-cast before cvdPrimary.Create.
        /// </summary>
        public IxveVo.vdPrimary GetFromID(int ID)
        {
            IntPtr ptr = new IntPtr(ID);
            object obj = null;
            try
            {
                obj = Marshal.GetObjectForIUnknown(ptr);
            }
            catch
            {
                return null;
            }
            return cvdPrimary.Create(obj as vdPrimary);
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
        /// <summary>
        /// Sets both snap spacings; GetSnapSpace reads them back through ref parameters.
        /// </summary>
        public void SetSnapSpace(Double Xvalue, Double Yvalue)
        {
            Wrapper.SnapSpaceX = Xvalue;
            Wrapper.SnapSpaceY = Yvalue;
        }
        public void GetSnapSpace(ref double Xvalue, ref double Yvalue)
        {
            Xvalue = Wrapper.SnapSpaceX;
            Yvalue = Wrapper.SnapSpaceY;
        }
        /// <summary>
        /// The getter returns {minX, minY, maxX, maxY} of the active layout's limits. The setter
        /// expects the same four numbers in the same order; for example {0, 0, 420, 297} gives the
        /// box from (0,0) to (420,297). Any other count throws.
        /// </summary>
        public object Limits
        {
            get
            {
                return new Double[] { Wrapper.ActiveLayOut.Limits.Min.x, Wrapper.ActiveLayOut.Limits.Min.y,
                Wrapper.ActiveLayOut.Limits.Max.x,Wrapper.ActiveLayOut.Limits.Max.y};
            }
            set
            {
                MiviTro.Geometry.DoubleArray array = Variants.Variant2Doubles(value);
                if (array.Count != 4)
                    throw new Exception("wrong property value type");
                Wrapper.ActiveLayOut.Limits = new MiviTro.Geometry.Box(
                    new MiviTro.Geometry.gPoint(array[0], array[1]), new MiviTro.Geometry.gPoint(array[2], array[3]));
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
        /// Unlike entity picking, the point goes from user to world and then to view coordinates,
        /// not to pixels. When no grip is hit, the method returns false with entity null and Index
        /// 0. Otherwise Index is the grip number cast to short.
        /// </summary>
        public bool GetGripFromPOINT(object point, out IxveVo.vdFigure entity, out short Index)
        {
            Index = 0;
            entity = null;
            gPoint pt = Variants.Variant2GPoint(point);
            pt = Wrapper.User2WorldMatrix.Transform(pt);
            pt = Wrapper.World2ViewMatrix.Transform(pt);
            int Index_ = -1;
            vdFigure fig = Wrapper.GetGripFromPoint(pt, ref Index_);
            if (fig == null)
                return false;
            entity = cvdFigure.Create(fig);
            Index = (short)Index_;
            return true;
        }
        /// <summary>
        /// As with ActiveLayer, an unknown dimension style name is ignored.
        /// </summary>
        public string ActiveDimStyle
        {
            get
            {
                return Wrapper.ActiveDimStyle.Name;
            }
            set
            {
                vdDimstyle style = Wrapper.DimStyles.FindName(value);
                if (style == null)
                    return;
                Wrapper.ActiveDimStyle = style;
            }
        }
        public IxveVo.vdDimstyles DimStyles
        {
            get
            {
                return new cvdDimstyles(Wrapper.DimStyles);
            }
        }
        /// <summary>
        /// The handle string is parsed by vdHandle, and the search is limited to objects of type
        /// vdPrimary.
        /// </summary>
        public IxveVo.vdPrimary GetFromHandle(string Handle)
        {
            return cvdPrimary.Create(Wrapper.FindFromHandle(new vdHandle(Handle), typeof(vdPrimary)) as vdPrimary);
        }
        public Double PtSize
        {
            get
            {
                return Wrapper.PointStyleSize;
            }
            set
            {
                Wrapper.PointStyleSize = value;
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
        /// The getter gets an index for the active line type from
        /// OpenVDF.StreamReader.ConvertToVDF. Negative results are shifted by 1000, so -1 becomes
        /// 999 and -2 becomes 998. The setter maps VdPenByLayer to -1 and VdPenByBlock to -2. Every
        /// other value is passed by its number to ConvertFromVDF.
        /// </summary>
        public IxveVo.VdConstPen ActivePenStyle
        {
            get
            {
                int i = OpenVDF.StreamReader.ConvertToVDF(Wrapper.ActiveLineType, Wrapper.Document.LineTypes);
                if (i < 0)
                {
                    i = 1000 + i;
                }
                return (IxveVo.VdConstPen)i;
            }
            set
            {
                int val = 0;
                if (value == IxveVo.VdConstPen.VdPenByLayer)
                {
                    val = -1;
                }
                else if (value == IxveVo.VdConstPen.VdPenByBlock)
                {
                    val = -2;
                }
                else
                    val = (int)value;
                Wrapper.ActiveLineType = OpenVDF.StreamReader.ConvertFromVDF(val, Wrapper.Document.LineTypes);
            }
        }
        /// <summary>
        /// Builds a box from the two corner points and collects the action layout's visible
        /// entities into a temporary selection. It renders them to a bitmap of the given size on
        /// the active render's background color, then empties the selection. The bitmap is returned
        /// as an IPictureDisp for COM, or null if rendering gave none.
        /// </summary>
        public object RenderToBitmap(Int32 ImageWidth, Int32 ImageHeight, object LowerLeftPoint, object UperRightPoint)
        {
            MiviTro.Geometry.Box box = new MiviTro.Geometry.Box();
            box.AddPoint(Variants.Variant2GPoint(LowerLeftPoint));
            box.AddPoint(Variants.Variant2GPoint(UperRightPoint));
            vdSelection ent = new vdSelection();
            ent.SetUnRegisterDocument(Wrapper);
            // Pushes EnableAll only around AddRange and pops it right after, so the document's
            // earlier layer lock behaviour holds again for everything that follows.
            Wrapper.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
            ent.AddRange(Wrapper.ActionLayout.Entities, vdSelection.AddItemCheck.RemoveInVisibleEntities);
            Wrapper.LockLayerMethodStack.Pop();
            Bitmap bmp = ent.ToImage(Wrapper.ActiveRender.BkColor, Wrapper.ActiveRender, new Size(ImageWidth,
                ImageHeight), box);
            ent.RemoveAll();
            if (bmp == null)
                return null;
            return IxreNia.STDOLE.Utilities.BitmapToIPictureDisp(bmp);
        }
        /// <summary>
        /// These 3D view properties go through this class's ActiveLayOut adapter, so each access
        /// creates a new cvdLayout.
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
        public IxveVo.VdConstDrawMode View3DMode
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
        public IxveVo.VdConstShowEdge showEdge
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
        /// Converts the point to a GDI pixel point and asks for 3D selection within the pick size.
        /// Only the first entity of the returned list is reported.
        /// </summary>
        public IxveVo.vdFigure Get3dEntityFromPOINT(object point)
        {
            gPoint p = Variants.Variant2GPoint(point);
            p = Wrapper.User2WorldMatrix.Transform(p);
            Point p1 = Wrapper.World2PixelMatrix.Transform2GDIPoint(p);
            vdEntities entities = Wrapper.Select3d(p1, Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled);
            if (entities != null && entities.Count > 0)
                return cvdFigure.Create(entities[0]);
            return null;
        }
        /// <summary>
        /// Lens angle, focal length and perspective mode act on ActionLayout, not on ActiveLayOut.
        /// </summary>
        public Double LensAngle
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
        public Double FocalLength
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
        public IxveVo.VdConstPerspectiveMod PerspectiveMod
        {
            get
            {
                return (IxveVo.VdConstPerspectiveMod)Wrapper.ActionLayout.PerspectiveMod;
            }
            set
            {
                Wrapper.ActionLayout.PerspectiveMod = (vdRender.VdConstPerspectiveMod)value;
            }
        }
        /// <summary>
        /// destDC is a device context handle passed as an integer. If no Graphics object can be
        /// made from it, the method returns silently. Otherwise the given world box is rendered
        /// into the pixel rectangle at XOrigin, YOrigin, and the Graphics is disposed.
        /// </summary>
        public void RenderToDCEx(Int32 destDC, object LowerLeftPoint, object UperRirghtPoint, Int32 XOrigin,
            Int32 YOrigin, Int32 destWidthPix, Int32 destHeightPix, Int32 SplitSize)
        {
            Graphics g = null;
            try
            {
                g = Graphics.FromHdcInternal(new IntPtr(destDC));
                if (g == null)
                    return;
            }
            catch
            {
                return;
            }

            Wrapper.ActiveLayOut.RenderToGraphics(g, new MiviTro.Geometry.Box(
                Variants.Variant2GPoint(LowerLeftPoint), Variants.Variant2GPoint(UperRirghtPoint)), XOrigin, YOrigin, destWidthPix, destHeightPix, SplitSize);
            g.Dispose();
        }
        /// <summary>
        /// Shorthand for RenderToDCEx with origin (0,0) and SplitSize 0.
        /// </summary>
        public void RenderToDC(Int32 destDC, object LowerLeftPoint, object UperRirghtPoint,
            Int16 destWidthPix, Int16 destHeightPix)
        {
            RenderToDCEx(destDC, LowerLeftPoint, UperRirghtPoint, 0, 0, destWidthPix, destHeightPix, 0);
        }
        /// <summary>
        /// The flag is matched after invariant upper-casing, so "layers" and "LAYERS" act the same.
        /// Each "...EX" flag does the same as its plain form. The GET... flags only report unused
        /// layers, text styles, dimension styles or blocks, as arrays of adapters, and remove
        /// nothing. Any other string returns null.
        /// </summary>
        public object Purge(string PurgeFlag)
        {
            object result = null;
            string purgeOption = PurgeFlag.ToUpper(CultureInfo.InvariantCulture);
            switch (purgeOption)
            {
                case "ALLEX":
                    result = Wrapper.Purge();
                    break;
                case "LAYERSEX":
                    result = Wrapper.Layers.Purge();
                    break;
                case "TEXTSTYLESEX":
                    result = Wrapper.TextStyles.Purge();
                    break;
                case "DIMSTYLESEX":
                    result = Wrapper.DimStyles.Purge();
                    break;
                case "BLOCKSEX":
                    result = Wrapper.Blocks.Purge();
                    break;
                case "IMAGESEX":
                    result = Wrapper.Images.Purge();
                    break;
                case "ALL":
                    result = Wrapper.Purge();
                    break;
                case "LAYERS":
                    result = Wrapper.Layers.Purge();
                    break;
                case "TEXTSTYLES":
                    result = Wrapper.TextStyles.Purge();
                    break;
                case "DIMSTYLES":
                    result = Wrapper.DimStyles.Purge();
                    break;
                case "BLOCKS":
                    result = Wrapper.Blocks.Purge();
                    break;
                case "IMAGES":
                    result = Wrapper.Images.Purge();
                    break;
                case "GETLAYERS":
                    {
                        // GetUnUsedTables fills the list on the args object that matches the
                        // requested table type. Only that list is read here.
                        vdTableDependeciesArgs arg = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.Layers);
                        Wrapper.GetUnUsedTables(arg);

                        int i = 0;
                        // The element type is object so that the array reaches COM as a variant
                        // array.
                        Array array = Array.CreateInstance(typeof(object), arg.Layers.Count);
                        foreach (vdLayer item in arg.Layers)
                        {
                            object o = new cvdLayer(item);
                            array.SetValue(o, i);
                            i++;
                        }

                        result = array;
                        break;
                    }
                case "GETTEXTSTYLES":
                    {
                        vdTableDependeciesArgs arg = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.TextStyles);

                        Wrapper.GetUnUsedTables(arg);

                        int i = 0;
                        Array array = Array.CreateInstance(typeof(object), arg.TextStyles.Count);
                        foreach (vdTextstyle item in arg.TextStyles)
                        {
                            object o = new cvdTextstyle(item);
                            array.SetValue(o, i);
                            i++;
                        }

                        result = array;
                        break;
                    }
                case "GETDIMSTYLES":
                    {
                        vdTableDependeciesArgs arg = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.DimStyles);
                        Wrapper.GetUnUsedTables(arg);

                        int i = 0;
                        Array array = Array.CreateInstance(typeof(object), arg.DimStyles.Count);
                        foreach (vdDimstyle item in arg.DimStyles)
                        {
                            object o = new cvdDimstyle(item);
                            array.SetValue(o, i);
                            i++;
                        }

                        result = array;
                        break;
                    }
                case "GETBLOCKS":
                    {
                        vdTableDependeciesArgs arg = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.Blocks);
                        Wrapper.GetUnUsedTables(arg);

                        int i = 0;
                        Array array = Array.CreateInstance(typeof(object), arg.Blocks.Count);
                        foreach (vdBlock item in arg.Blocks)
                        {
                            object o = new cvdBlock(item);
                            array.SetValue(o, i);
                            i++;
                        }

                        result = array;
                        break;
                    }
                default:
                    result = null;
                    break;
            }
            return result;
        }
        /// <summary>
        /// Sets the document's modified flag directly, for example to mark it clean after saving
        /// elsewhere.
        /// </summary>
        public void SetModifiedFlag(bool Value)
        {
            Wrapper.Document.IsModified = Value;
        }
        public IxveVo.vdLights Lights
        {
            get
            {
                return new cvdLights(Wrapper.Lights);
            }
        }
        /// <summary>
        /// Serializes the document with ToStream(true) and returns the bytes as Base64 text.
        /// Returns null when no stream is produced.
        /// </summary>
        public string SaveToMemoryString(Int32 flag)
        {
            System.IO.MemoryStream mstream = Wrapper.ToStream(true);
            if (mstream == null)
                return null;
            string res = Convert.ToBase64String(mstream.ToArray());
            mstream.Close();
            return res;
        }
        /// <summary>
        /// Reverse of SaveToMemoryString: decodes the Base64 text and loads it with
        /// LoadFromMemory(…, true). Returns false for null input; invalid Base64 makes
        /// Convert.FromBase64String throw.
        /// </summary>
        public bool CreateFromMemoryString(string MemoryString, Int32 flag)
        {
            if (MemoryString == null)
                return false;
            System.IO.MemoryStream mstream = new System.IO.MemoryStream(Convert.FromBase64String(MemoryString));
            mstream.Position = 0;
            bool ret = Wrapper.LoadFromMemory(mstream, true);
            mstream.Close();
            return ret;
        }
        /// <summary>
        /// Uses the same ToStream(true) as SaveToMemoryString but returns the raw bytes and their
        /// length. On failure the length is 0 and ByteArray stays null.
        /// </summary>
        public Int32 SaveToCompressMemory(out object ByteArray)
        {
            ByteArray = null;
            System.IO.MemoryStream mstream = Wrapper.ToStream(true);
            if (mstream == null)
                return 0;
            ByteArray = mstream.ToArray();
            int leng = (int)mstream.Length;
            mstream.Close();
            return leng;
        }
        /// <summary>
        /// The object must be a byte[]; the cast throws otherwise. The bytes are loaded with
        /// LoadFromMemory(…, true).
        /// </summary>
        public void CreateFromCompressMemory(object ByteArray, Int32 size)
        {
            System.IO.MemoryStream mstream = new System.IO.MemoryStream((byte[])ByteArray);
            mstream.Position = 0;
            Wrapper.LoadFromMemory(mstream, true);
            mstream.Close();
        }
        /// <summary>
        /// Writes the document through OpenVDF.StreamWriter into a new memory stream. Returns 0 if
        /// the writer reports failure, otherwise the bytes and their length.
        /// </summary>
        public Int32 SaveToVDFMemory(out object ByteArray)
        {
            ByteArray = null;
            System.IO.MemoryStream mstream = new System.IO.MemoryStream();

            vdfWriter w = new vdfWriter(mstream);

            if (!OpenVDF.StreamWriter.Write(w, Wrapper, true))
            {
                w.Close();
                return 0;
            }

            ByteArray = mstream.ToArray();
            int leng = (int)mstream.Length;
            mstream.Close();
            return leng;
        }
        /// <summary>
        /// Same shape as SaveToCompressMemory but calls ToStream() without the true argument.
        /// </summary>
        public Int32 SaveToMemory(out object ByteArray)
        {
            ByteArray = null;
            System.IO.MemoryStream mstream = Wrapper.ToStream();
            if (mstream == null)
                return 0;
            ByteArray = mstream.ToArray();
            int leng = (int)mstream.Length;            
            mstream.Close();
            return leng;
        }
        /// <summary>
        /// Reads two 32-bit integers as a header. The pair 5 then 1 selects the OpenVDF reader, and
        /// any exception from it is raised as a GenericError on the document instead of being
        /// thrown. Any other header selects the native loader.
        /// </summary>
        public void CreateFromMemory(object ByteArray, Int32 size)
        {
            System.IO.MemoryStream mstream = new System.IO.MemoryStream((byte[])ByteArray);
            vdfReader w = new vdfReader(mstream);
            int i4 = w.ReadInt32();
            int i0 = w.ReadInt32();

            if (i4 == 5 && i0 == 1)
            {
                try
                {
                    OpenVDF.StreamReader.ReadDocument(w, this.Wrapper,true);
                }
                catch(Exception g)
                {
                    this.Wrapper.RaiseGenericError("CreateFromMemory", g.Message);
                }
            }
            else
            {
                // Rewinds past the eight header bytes just read so that LoadFromMemory sees the
                // whole buffer.
                mstream.Position = 0;
                Wrapper.LoadFromMemory(mstream);
            }
            mstream.Close();
            w.Close();
        }
        /// <summary>
        /// Drawing units per pixel of the active action render; ViewWidth multiplies this by the
        /// render width.
        /// </summary>
        public Double PixelSize
        {
            get
            {
                return this.Wrapper.ActiveActionRender.PixelSize;
            }
        }
        public IxveVo.vdLayouts LayOuts
        {
            get
            {
                return new cvdLayouts(this.Wrapper.LayOuts);
            }
        }
        /// <summary>
        /// Setting null clears the active layout. Any other value must be a cvdLayout, because the
        /// cast to reach its native layout throws for other implementations.
        /// </summary>
        public IxveVo.vdLayout ActiveLayOut
        {
            get
            {
                return new cvdLayout(this.Wrapper.ActiveLayOut);
            }
            set
            {
                if (value == null)
                    this.Wrapper.ActiveLayOut = null;
                else
                    this.Wrapper.ActiveLayOut = ((cvdLayout)value).Wrapper;
            }
        }
        /// <summary>
        /// Unlike Entities, these are the entities of the layout currently used for actions.
        /// </summary>
        public IxveVo.vdEntities ActiveLayOutEntities
        {
            get
            {
                return new cvdEntities(this.Wrapper.ActionLayout.Entities);
            }
        }
        /// <summary>
        /// Adds an image definition under the given name and fills it with the bytes from the COM
        /// variant.
        /// </summary>
        public void AddPictureToList(string Name, object ByteArray)
        {
            this.Wrapper.Images.Add(Name).InternalSetBytes(
                Variants.Variant2Bytes(ByteArray));
        }
        /// <summary>
        /// Same as AddPictureToList but takes Base64 text; null text adds nothing.
        /// </summary>
        public void AddPictureToListString(string Name, string MemoryString, Int32 flag)
        {
            if (MemoryString == null)
                return;
            vdImageDef img = this.Wrapper.Images.Add(Name);
            ByteArray arr = new ByteArray(Convert.FromBase64String(MemoryString));
            img.InternalSetBytes(arr);
        }
        public string FileVersion
        {
            get
            {
                return this.Wrapper.Version;
            }
            set
            {
                // Lower-cased before matching, and only strings starting with "dwg" or "dxf" are
                // recognised; both give "DXF..." names. The endings are tested in order, and
                // "2005" maps to DXF2004. For example "DWG2018" becomes "DXF2018", while "dxf12"
                // or "pdf" becomes "DefaultVersion".
                string val = value.ToLower(CultureInfo.InvariantCulture);
                if (val.StartsWith("dwg") || val.StartsWith("dxf"))
                {
                    // The short "10" and "13" endings exclude "2010" and "2013", so "dxf2010"
                    // resolves to DXF2010.
                    if (val.EndsWith("10") && !val.EndsWith("2010"))
                        this.Wrapper.Version = "DXF10";
                    else if (val.EndsWith("11"))
                        this.Wrapper.Version = "DXF11";
                    else if (val.EndsWith("13") && !val.EndsWith("2013"))
                        this.Wrapper.Version = "DXF13";
                    else if (val.EndsWith("14"))
                        this.Wrapper.Version = "DXF14";
                    else if (val.EndsWith("2000"))
                        this.Wrapper.Version = "DXF2000";
                    else if (val.EndsWith("2004"))
                        this.Wrapper.Version = "DXF2004";
                    else if (val.EndsWith("2005"))
                        this.Wrapper.Version = "DXF2004";
                    else if (val.EndsWith("2007"))
                        this.Wrapper.Version = "DXF2007";
                    else if (val.EndsWith("2010"))
                        this.Wrapper.Version = "DXF2010";
                    else if (val.EndsWith("2013"))
                        this.Wrapper.Version = "DXF2013";
                    else if (val.EndsWith("2018"))
                        this.Wrapper.Version = "DXF2018";
                    else
                        this.Wrapper.Version = "DefaultVersion";
                }
                else
                    this.Wrapper.Version = "DefaultVersion";
            }
        }
        public IxveVo.VdConstLineWeight DefaultLineWeight
        {
            get
            {
                return (IxveVo.VdConstLineWeight)this.Wrapper.ActiveLineWeight;
            }
            set
            {
                this.Wrapper.ActiveLineWeight = (VdConstLineWeight)value;
            }
        }
        /// <summary>
        /// Any value other than LWDispON turns line weight display off.
        /// </summary>
        public IxveVo.VdConstLWDisplay LineWeightDisplay
        {
            get
            {
                if (!this.Wrapper.LineWeightDisplay)
                    return IxveVo.VdConstLWDisplay.LWDispOFF;
                return IxveVo.VdConstLWDisplay.LWDispON;
            }
            set
            {
                this.Wrapper.LineWeightDisplay =
                    ((value == IxveVo.VdConstLWDisplay.LWDispON) ? true : false);
            }
        }
        public object LastPoint
        {
            get
            {
                return Variants.GPoint2Variant(this.Wrapper.LastPoint);
            }
        }
        /// <summary>
        /// The setter passes the angle through Globals.FixAngle first, so the getter returns the
        /// adjusted value rather than the raw input.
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
        public IxveVo.VdConstAngDir Angdir
        {
            get
            {
                return (IxveVo.VdConstAngDir)Wrapper.Angdir;
            }
            set
            {
                Wrapper.Angdir = (VdConstAngDir)value;
            }
        }
        public IxveVo.VdConstAunits Aunits
        {
            get
            {
                return (IxveVo.VdConstAunits)Wrapper.aunits.UType;
            }
            set
            {
                // Casts the COM enum to the AUnits unit type by numeric value; precision is stored
                // separately in Auprec.
                Wrapper.aunits.UType = (MiviTro.Geometry.AUnits.AUnitType)value;
            }
        }
        public Int16 Auprec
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
        public IxveVo.VdConstLunits Lunits
        {
            get
            {
                return (IxveVo.VdConstLunits)Wrapper.lunits.UType;
            }
            set
            {
                Wrapper.lunits.UType = (MiviTro.Geometry.LUnits.LUnitType)value;
            }
        }
        public Int16 Luprec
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
        /// <summary>
        /// Empties the document's undo history; earlier steps can no longer be undone.
        /// </summary>
        public void ClearUndoMem()
        {
            this.Wrapper.UndoHistory.Clear();
        }
        public void GarbageCollector()
        {
            this.Wrapper.GarbageCollector();
        }
        public IxveVo.vdLayout Model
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
        public IxveVo.VdConstSnapStyle SnapStyle
        {
            get
            {
                return (IxveVo.VdConstSnapStyle)Wrapper.SnapStyle;
            }
            set
            {
                Wrapper.SnapStyle = (vdRender.VdConstSnapStyle)value;
            }
        }
        public IxveVo.VdConstSnapIso SnapIso
        {
            get
            {
                return (IxveVo.VdConstSnapIso)Wrapper.SnapIso;
            }
            set
            {
                Wrapper.SnapIso = (vdRender.VdConstSnapIso)value;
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
        /// Uses the same pixel conversion as GetEntityFromPOINT, then calls GetInnerEntityFromPoint
        /// with false as the last argument. The returned figure is reported and the inner figure is
        /// dropped. mat receives the transform only on a hit; on a miss it is left unchanged and
        /// null is returned.
        /// </summary>
        public IxveVo.vdFigure GetEntityFromPointEx(object point, ref IxveVo.vdmatrix mat)
        {
            gPoint p = Variants.Variant2GPoint(point);
            p = Wrapper.User2WorldMatrix.Transform(p);
            p = Wrapper.World2PixelMatrix.projectTransform(p);
            Point p1 = new Point((int)p.x, (int)p.y);
            Matrix m;
            vdFigure innerfigure;
            vdFigure outerfigure = null;
            outerfigure = Wrapper.ActiveLayOut.GetInnerEntityFromPoint(out m, out innerfigure, p1,
                Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled, false);
            if (outerfigure == null)
                return null;
            mat = new cvdmatrix(m);
            return cvdFigure.Create(outerfigure);
        }
        /// <summary>
        /// Calls the same layout method with true as the last argument. Unlike
        /// GetEntityFromPointEx, it treats the return value as the inner figure and the out value
        /// as the outer one. On a miss it returns false and leaves all three ref arguments
        /// unchanged.
        /// </summary>
        public bool GetMouseOverEntity(object point, ref IxveVo.vdFigure Outer, ref IxveVo.vdFigure Inner, ref IxveVo.vdmatrix mat2world)
        {
            gPoint p = Variants.Variant2GPoint(point);
            p = Wrapper.User2WorldMatrix.Transform(p);
            p = Wrapper.World2PixelMatrix.projectTransform(p);
            Point p1 = new Point((int)p.x, (int)p.y);
            Matrix m;
            vdFigure outerfigure;
            vdFigure innerfigure = null;
            innerfigure = Wrapper.ActiveLayOut.GetInnerEntityFromPoint(out m, out outerfigure, p1,
                Wrapper.ActiveActionRender.GlobalProperties.PickSizeScaled, true);
            if (innerfigure == null)
                return false;
            mat2world = new cvdmatrix(m);
            Inner = cvdFigure.Create(innerfigure);
            Outer = cvdFigure.Create(outerfigure);
            return true;
        }
        public IxveVo.VdConstGripBlock GripBlock
        {
            get
            {
                return (IxveVo.VdConstGripBlock)Wrapper.GripBlock;
            }
            set
            {
                Wrapper.GripBlock = (VdConstGripBlock)value;
            }
        }
        public IxveVo.VdConstGripSnap GripSnap
        {
            get
            {
                // Maps the boolean GripSnap to the two COM constants; the setter treats any value
                // other than GripSnapON as off.
                if (!Wrapper.GripSnap)
                    return IxveVo.VdConstGripSnap.GripSnapOFF;
                return IxveVo.VdConstGripSnap.GripSnapON;
            }
            set
            {
                Wrapper.GripSnap = (value == IxveVo.VdConstGripSnap.GripSnapON);
            }
        }
        public Boolean KeepAttributeHeight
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
        /// <summary>
        /// The getter splits each custom property at '=' and keeps only entries with exactly one
        /// '='. They are flattened into {key1, value1, key2, value2, …}, so "a=b=c" is left out.
        /// The setter first removes all custom properties and then joins the input in pairs. For
        /// example {"Author", "X", "Title"} stores only "Author=X", because an unpaired last
        /// element is dropped.
        /// </summary>
        public object FileProperties
        {
            get
            {
                StringArray strList = new StringArray();
                foreach (string item in Wrapper.FileProperties.CustomProperties)
                {
                    string[] parts = item.Split('=');
                    if (parts != null && parts.Length == 2)
                    {
                        strList.AddItem(parts[0]);
                        strList.AddItem(parts[1]);
                    }
                }
                return Variants.StringsArray2Variant(strList);
            }
            set
            {
                Wrapper.FileProperties.CustomProperties.RemoveAll();
                StringArray strList = Variants.Variant2StringsArray(value);
                for (int i = 0; i < strList.Count; i = i + 2)
                {
                    if (i < strList.Count - 1)
                        Wrapper.FileProperties.CustomProperties.AddItem(strList[i] + "=" + strList[i + 1]);
                }
            }
        }
        /// <summary>
        /// Passes the version as the enum member's name and returns the exported file names as a
        /// variant string array.
        /// </summary>
        public object ExportDistributionFiles(string FolderName, string FileExtension, IxveVo.VdConstFileVer CadVer, Int32 Flag)
        {
            StringArray strList = new StringArray();
            Wrapper.ExportDistributionFiles(ref strList, FolderName, FileExtension, CadVer.ToString(), true);
            return Variants.StringsArray2Variant(strList);
        }
        /// <summary>
        /// Saves the external file version and image save size, adjusts them for DWF or SVG
        /// targets, exports, and then restores both. Other extensions export with the current
        /// settings. The size comes from a default or from FileProperties as {x0, y0, x1, y1}. For
        /// example {0, 0, 800, 600} gives 800 by 600. It is then mapped against the render's clip
        /// bounds, and only its height is stored as ImageSaveSize.
        /// </summary>
        public bool ExportToFile(string FileName, Int32 FileVersion, object FileProperties)
        {
            string lastver = Wrapper.FileProperties.ExternalFileVersion;
            int orgsize = Wrapper.ImageSaveSize;
            if (MiviTro.Serialize.Activator.IsExtensionOf(FileName, ".dwf"))
            {
                string pFExternVer = "c5.5";
                // FileVersion 1 to 8 selects a DWF format string; any other value keeps "c5.5".
                switch (FileVersion)
                {
                    case 1:
                        pFExternVer = "b6";
                        break;
                    case 2:
                        pFExternVer = "a6";
                        break;
                    case 3:
                        pFExternVer = "c55";
                        break;
                    case 4:
                        pFExternVer = "b55";
                        break;
                    case 5:
                        pFExternVer = "a55";
                        break;
                    case 6:
                        pFExternVer = "c4";
                        break;
                    case 7:
                        pFExternVer = "b4";
                        break;
                    case 8:
                        pFExternVer = "a4";
                        break;
                }
                Size s = new Size(36000, 24000);
                Int32Array arr = Variants.Variant2Int32Array(FileProperties);
                if (arr.Count >= 4)
                {
                    s.Width = arr[2] - arr[0];
                    s.Height = arr[3] - arr[1];
                }
                s = vdRender.MapExtendsToRect(Wrapper.ActiveRender.ClipBounds.ToBox(), s);
                Wrapper.FileProperties.ExternalFileVersion = pFExternVer;
                Wrapper.ImageSaveSize = s.Height;
            }
            else if (MiviTro.Serialize.Activator.IsExtensionOf(FileName, ".svg"))
            {
                Size s = new Size(1024, 768);
                Int32Array arr = Variants.Variant2Int32Array(FileProperties);
                if (arr.Count >= 4)
                {
                    s.Width = arr[2] - arr[0];
                    s.Height = arr[3] - arr[1];
                }
                s = vdRender.MapExtendsToRect(Wrapper.ActiveRender.ClipBounds.ToBox(), s);
                // For SVG the numeric FileVersion itself becomes the external version string.
                Wrapper.FileProperties.ExternalFileVersion = FileVersion.ToString();
                Wrapper.ImageSaveSize = s.Height;
            }
            // The saved settings are put back whatever the export returned.
            bool ret = Wrapper.ExportToFile(FileName);
            Wrapper.FileProperties.ExternalFileVersion = lastver;
            Wrapper.ImageSaveSize = orgsize;
            return ret;
        }
        public IxveVo.vdImages Images
        {
            get
            {
                return new cvdImages(Wrapper.Images);
            }
        }
        public IxveVo.vdLineTypes LineTypes
        {
            get
            {
                return new cvdLineTypes(Wrapper.LineTypes);
            }
        }
        public IxveVo.vdHatchPatterns HatchPatterns
        {
            get
            {
                return new cvdHatchPatterns(Wrapper.HatchPatterns);
            }
        }
        /// <summary>
        /// Returns the exploded parts of one figure as an array of adapters without adding them to
        /// any collection or changing the source. A null entity, a non-figure, or an empty explode
        /// result gives null.
        /// </summary>
        public object GetExplodedEntities(IxveVo.vdFigure entity)
        {
            if (entity == null)
                return null;
            vdFigure fig = entity.WrapperObject as vdFigure;
            if (fig == null)
                return null;

            vdEntities ents = fig.Explode();
            if (ents == null || ents.Count == 0)
                return null;

            Array arr = Array.CreateInstance(typeof(IxveVo.vdFigure), ents.Count);
            int ind = 0;
            foreach (vdFigure item in ents)
            {
                arr.SetValue(cvdFigure.Create(item), ind);
                ind++;
            }
            return arr;
        }
        /// <summary>
        /// Collects matching objects with an ObjectWalker whose filter reads the mode from
        /// mEventContextObject. Each match is replaced by its pieces: the original is marked
        /// Deleted and the pieces are appended to the same owner collection. Figures whose owner is
        /// not a vdEntities are left alone. Returns true only if at least one piece was added.
        /// Flags that the filter does not handle match nothing and return false.
        /// </summary>
        public bool ExplodeEx(IxveVo.VdConstExplodeEx Flag)
        {
            ObjectWalker ow = new ObjectWalker(Wrapper);
            ow.mEventContextObject = Flag;
            // The handler is attached only around FilterObjects and detached right after, so later
            // walks on the document are not affected.
            ow.FilterObject += objectwalker_FilterObject;
            MiviTro.Generics.vdArray<vdBaseObject> objs = ow.FilterObjects();
            ow.FilterObject -= objectwalker_FilterObject;
            int ci = 0;
            foreach (vdBaseObject obj in objs)
            {
                vdFigure fig = obj as vdFigure;
                if (fig != null)
                {
                    vdEntities exfig = null;
                    if (Flag == IxveVo.VdConstExplodeEx.EXPLODEEX_SOLIDPLINES)
                    {
                        vdPolyline fig2 = fig as vdPolyline;
                        if (fig2 != null)
                        {
                            exfig = new vdEntities();
                            // The polyline is turned into a mesh whose FaceList holds five entries
                            // per face. The first four are 1-based vertex indices, possibly
                            // negative, and their absolute values are used. For example the face
                            // entries {1, 2, -3, 4, …} take vertices 1, 2, 3 and 4. A face whose
                            // first index is 0, or with any index past the vertex count, is
                            // skipped.
                            vdPolyface pface = fig2.ToMesh(0);
                            if (pface != null)
                            {
                                int i = 0;
                                for (i = 0; i < pface.FaceList.Count; i = i + 5)
                                {
                                    int o = pface.FaceList[i];
                                    short f = 0;
                                    if (o != 0)
                                    {
                                        if (o < 0)
                                            f++;
                                        o = Math.Abs(o);
                                        if (o <= pface.VertexList.Count)
                                        {
                                            gPoint p1 = pface.VertexList[o - 1];
                                            o = pface.FaceList[i + 1];
                                            if (o < 0)
                                                f += 2;
                                            o = Math.Abs(o);
                                            if (o <= pface.VertexList.Count)
                                            {
                                                gPoint p2 = pface.VertexList[o - 1];
                                                o = pface.FaceList[i + 2];
                                                if (o < 0)
                                                    f += 4;
                                                o = Math.Abs(o);
                                                if (o <= pface.VertexList.Count)
                                                {
                                                    gPoint p3 = pface.VertexList[o - 1];
                                                    o = pface.FaceList[i + 3];
                                                    if (o < 0)
                                                        f += 8;
                                                    o = Math.Abs(o);
                                                    if (o <= pface.VertexList.Count)
                                                    {
                                                        gPoint p4 = pface.VertexList[o - 1];

                                                        // Each face becomes a four-vertex polyline that
                                                        // copies the source's properties, with a standard
                                                        // spline flag, zero thickness and a solid fill
                                                        // without boundary. Such a polyline fails the
                                                        // SOLIDPLINES filter, so a second call does not
                                                        // explode these pieces again.
                                                        vdPolyline np = new vdPolyline();
                                                        np.MatchProperties(fig2, null);
                                                        gPoints ppoints = new gPoints();
                                                        ppoints.Add(new gPoint(p1));
                                                        ppoints.Add(new gPoint(p2));
                                                        ppoints.Add(new gPoint(p3));
                                                        ppoints.Add(new gPoint(p4));
                                                        np.VertexList = new Vertexes(ppoints);
                                                        np.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD;
                                                        np.Thickness = 0.0;
                                                        np.HatchProperties = new vdHatchProperties();
                                                        np.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
                                                        np.HatchProperties.DrawBoundary = false;
                                                        exfig.AddItem(np);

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
                        exfig = fig.Explode();

                    // Figures that give no pieces stay as they are and are not marked deleted.
                    if (exfig != null && exfig.Count != 0)
                    {
                        vdEntities ownerEnts = fig.Owner as vdEntities;
                        if (ownerEnts != null)
                        {
                            fig.Deleted = true;
                            foreach (vdFigure item in exfig)
                            {
                                ownerEnts.AddItem(item);
                                ci++;
                            }
                        }
                    }
                }
            }
            return (ci > 0);
        }
     
        /// <summary>
        /// Decides which objects ExplodeEx processes; AddTo starts false and is set only on a
        /// match. HATCHES takes non-deleted figures with hatch properties whose fill is not None.
        /// MTEXTS takes non-deleted multiline texts. SOLIDPLINES takes non-deleted solid-filled
        /// polylines, except those with 3 or 4 vertices that already have a standard spline flag
        /// and zero thickness. A missing or non-enum context object matches nothing.
        /// </summary>
        private void objectwalker_FilterObject(object sender, object obj, ref bool AddTo)
        {
            AddTo = false;
            ObjectWalker objectwalker = sender as ObjectWalker;
            if (objectwalker == null)
                return;
            if (objectwalker.mEventContextObject == null)
                return;
            IxveVo.VdConstExplodeEx explodeMode = IxveVo.VdConstExplodeEx.EXPLODEEX_NONE;
            if (objectwalker.mEventContextObject is IxveVo.VdConstExplodeEx)
                explodeMode = (IxveVo.VdConstExplodeEx)objectwalker.mEventContextObject;

            if (explodeMode == IxveVo.VdConstExplodeEx.EXPLODEEX_HATCHES)
            {
                vdFigure _fig = obj as vdFigure;
                if (_fig == null || _fig.Deleted)
                    return;
                IvdHatchFigure hfig = obj as IvdHatchFigure;
                if (hfig == null || hfig.HatchProperties == null ||
                    hfig.HatchProperties.FillMode == VdConstFill.VdFillModeNone)
                    return;
                AddTo = true;
            }
            else if (explodeMode == IxveVo.VdConstExplodeEx.EXPLODEEX_MTEXTS)
            {
                vdMText mtext = obj as vdMText;
                if (mtext == null || mtext.Deleted)
                    return;
                AddTo = true;
            }
            else if (explodeMode == IxveVo.VdConstExplodeEx.EXPLODEEX_SOLIDPLINES)
            {
                vdPolyline plin = obj as vdPolyline;
                if (plin == null || plin.Deleted)
                    return;
                if (plin.HatchProperties == null || plin.HatchProperties.FillMode != VdConstFill.VdFillModeSolid)
                    return;
                if (plin.VertexList.Count == 4 || plin.VertexList.Count == 3)
                {
                    if (plin.SPlineFlag == VdConstSplineFlag.SFlagSTANDARD && plin.Thickness == 0.0)
                        return;
                }
                AddTo = true;
            }
        }
        public Boolean PolarTrack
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
                Wrapper.PolarTrackAngle = value;
            }
        }
        public Boolean MirrorText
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
        /// Returns the resolved path, or null when Wrapper.FindFile reports the file was not found.
        /// </summary>
        public string FindFile(string FileName)
        {
            string OutFileName = FileName;
            if (!Wrapper.FindFile(FileName, out OutFileName))
                return null;
            return OutFileName;
        }
        public IxveVo.vdPalette Palette
        {
            get
            {
                return new cvdPalette(Wrapper.Palette);
            }
        }
        public string GetEnvironmentVariable(string variable)
        {
            return Wrapper.GetEnvironmentVariable(variable);
        }
        /// <summary>
        /// Cleared at the start of SaveAs and Open and filled by Wrapper_GenericError while those
        /// calls run.
        /// </summary>
        private string mFileError = "";
        public string FileError
        {
            get
            {
                return mFileError;
            }
        }
        /// <summary>
        /// Reads and writes the static field, so the setting applies to every cvdDocument at once.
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
        /// The getter uses the enum's GetHashCode, which for an int-backed enum equals its numeric
        /// value. The setter accepts only the BlockLayer and BlockColor values; any other number
        /// leaves the setting unchanged.
        /// </summary>
        public Int16 BlockColorOper
        {
            get
            {
                return (Int16)Wrapper.BlockColorOper.GetHashCode();
            }
            set
            {
                switch (value)
                {
                    case (Int16)((int)BlockColorOperEnum.BlockLayer):
                        Wrapper.BlockColorOper = BlockColorOperEnum.BlockLayer;
                        break;
                    case (Int16)((int)BlockColorOperEnum.BlockColor):
                        Wrapper.BlockColorOper = BlockColorOperEnum.BlockColor;
                        break;
                }
            }
        }

    }
}
