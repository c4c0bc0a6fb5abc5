/*
 * Exposes a drawing-command interface to COM clients by forwarding each call to a wrapped
 * vdCommandAction. Most members pass their loosely typed COM arguments through ConvertParameter,
 * which turns them into the types the action expects. Null, the string "user" and other strings
 * pass through unchanged. Wrapped vdObject instances are replaced by their WrapperObject, arrays
 * become points, point lists or typed arrays, and scalars are parsed as double, int or bool
 * according to a ParameterType hint. The single field is set once in the constructor, and this
 * class imposes no call order of its own.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Render;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;
namespace IxreNia
{
    /// <summary>
    /// The fixed Guid gives the class a stable COM identity. ClassInterfaceType.None stops an
    /// automatic class interface from being generated, so COM clients reach the members only
    /// through the vdCommand interface named in ComDefaultInterface.
    /// </summary>
    [ComVisible(true), Guid("2E554AFB-DAD1-4a40-826D-5BB86F6944AF")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdCommand))]

    public class cvdCommand : IxveVo.vdCommand
    {
        /// <summary>
        /// Receives every forwarded call. objectptr is the only member that checks it for null.
        /// </summary>
        private vdCommandAction mCommandAction;
        public cvdCommand(vdCommandAction CommandAction)
        {
            // The action is stored as given and shared with the caller that supplied it.
            mCommandAction = CommandAction;
        }
        #region Helpers
        /// <summary>
        /// Treats null, or any string equal to "user" ignoring case, as a marker that
        /// ConvertParameter hands on untouched. For example "USER" matches, but " user" with a
        /// leading space does not.
        /// </summary>
        private bool IsObjectUser(Object obj)
        {
            return obj == null || (obj is string && string.Compare((string)obj, "user", true) == 0);
        }
        /// <summary>
        /// Tells ConvertParameter how to interpret an argument. The Array hints only change how
        /// arrays are converted. DoubleValue, IntegerValue and BooleanValue only change how
        /// non-array scalars are parsed. For arrays, DoubleValue behaves like ArrayDefault.
        /// </summary>
        private enum ParameterType
        {
            ArrayDefault,
            ArrayDoubles,
            ArrayIntergers,
            ArrayStrings,
            DoubleValue,
            IntegerValue,
            BooleanValue
        };
        /// <summary>
        /// With the default hint, a scalar falls to the default switch case and is returned
        /// unchanged, while an array becomes a gPoint or a list of points.
        /// </summary>
        private object ConvertParameter(object parameter)
        {
            return ConvertParameter(parameter, ParameterType.ArrayDefault);
        }
        
        /// <summary>
        /// Recognises an entity-plus-coordinate pair: a two-element array whose first item is a
        /// vdObject and whose second is a one-dimensional array of two or three values. For
        /// example, {entity, {1.0, 2.0}} matches, but {entity, {1, 2, 3, 4}} does not.
        /// </summary>
        private bool isFigPointArray(object parameter)
        {
            if (parameter is Array)
            {
                Array arr = (Array)parameter;
                if (arr.Length != 2)
                    return false;
                if (arr.GetValue(0) is IxveVo.vdObject && arr.GetValue(1) is Array)
                {
                    Array arrI = (Array)arr.GetValue(1);
                    if (arrI.Rank == 1)
                        if (arrI.Length == 2 || arrI.Length == 3)
                            return true;

                }
            }
            return false;
        }
        
        /// <summary>
        /// The order of checks matters. The null or "user" test runs first, so null never reaches
        /// GetType below. Strings are returned before any parsing, so a string such as "3.5" passed
        /// with DoubleValue reaches the action still as a string.
        /// </summary>
        private object ConvertParameter(object parameter, ParameterType ptype)
        {
            if (IsObjectUser(parameter))
                return parameter;
            if (parameter is String)//no change
                return parameter;
            // A COM-side object is swapped for the object it wraps, so the action receives its own
            // native type.
            if (parameter is IxveVo.vdObject)
                return ((IxveVo.vdObject)parameter).WrapperObject;
            //is it array ?
            if (parameter.GetType().IsArray)
            {
                if (isFigPointArray(parameter))
                {
                    // The pair comes back as a new two-element array holding the unwrapped entity
                    // and its coordinate converted by Variant2GPoint.
                    object[] fp = (object[])parameter;
                    return new object[2] { ((IxveVo.vdObject)fp[0]).WrapperObject, Variants.Variant2GPoint(fp[1]) };
                }

                Array arr = (Array)parameter;
                // Because DoubleValue is grouped with ArrayDefault here, an argument like a Zoom
                // corner becomes a point when given as an array but a double when given as a
                // scalar.
                if (ptype == ParameterType.ArrayDefault || ptype == ParameterType.DoubleValue)
                {
                    // An empty array yields null regardless of its rank.
                    if (arr.Length == 0)
                        return null;
                    // For rank 1, a jagged array is a list of points and a flat one is a single
                    // point. For example, {1.0, 2.0, 3.0} gives one gPoint, while
                    // {{0,0,0},{1,1,0}} gives two.
                    if (arr.Rank == 1)
                    {
                        if (arr.GetValue(0) is Array)
                            return Variants.Variant2GPoints(parameter);
                        else
                            return Variants.Variant2GPoint(parameter);
                    }
                    // A two-dimensional array is also read as a point list. Ranks above two fall
                    // through and are returned unchanged at the end.
                    if (arr.Rank == 2)
                    {
                        return Variants.Variant2GPoints(parameter);
                    }

                }
                else if (ptype == ParameterType.ArrayDoubles && arr.Rank == 1)
                    return Variants.Variant2Doubles(parameter);
                else if (ptype == ParameterType.ArrayIntergers && arr.Rank == 1)
                    return Variants.Variant2Int32Array(parameter);
                else if (ptype == ParameterType.ArrayStrings && arr.Rank == 1)
                    return Variants.Variant2StringsArray(parameter);

            }
            else
            {
                // Any failure while parsing or casting is replaced by one generic exception, so
                // callers see "Wrong input value." rather than the original exception type.
                try
                {
                    switch (ptype)
                    {
                        case ParameterType.DoubleValue:
                            // A double is formatted and re-parsed with the same number format, so
                            // the provider used for writing and reading always agrees.
                            if (parameter is double)
                            {
                                Double d = (Double)parameter;
                                return double.Parse(d.ToString(MiviTro.Serialize.Activator.GetNumberFormat()), MiviTro.Serialize.Activator.GetNumberFormat());
                            }
                            else if (parameter is float)
                            {
                                return double.Parse(((Single)parameter).ToString(MiviTro.Serialize.Activator.GetNumberFormat()), MiviTro.Serialize.Activator.GetNumberFormat());
                            }
                            // This line is reached by other non-string scalars such as int, short
                            // or decimal. For example, an int 5 becomes the text "5" and then the
                            // double 5.0.
                            return double.Parse(parameter.ToString(), MiviTro.Serialize.Activator.GetNumberFormat());

                        case ParameterType.IntegerValue:
                            // Thousands separators are allowed, but a fractional part is not. A
                            // double 4.0 formats as "4" and parses, while 4.5 formats as "4.5",
                            // fails, and raises "Wrong input value.".
                            return Int32.Parse(parameter.ToString(),
                                System.Globalization.NumberStyles.Integer | System.Globalization.NumberStyles.AllowThousands, MiviTro.Serialize.Activator.GetNumberFormat());
                        case ParameterType.BooleanValue:
                            // Only non-string scalars get here, so a bool works because it formats
                            // as "True" or "False". An int 1 formats as "1", fails to parse, and
                            // raises "Wrong input value.".
                            return Boolean.Parse(parameter.ToString());
                        // ArrayDefault and the array-only hints leave scalars untouched.
                        default:
                            return parameter;
                    }
                }
                catch
                {
                    throw new Exception("Wrong input value.");
                }
            }
            // This line returns, unchanged, arrays that no branch converted. These include rank
            // three or higher under the default hint, multi-dimensional arrays with a typed array
            // hint, and any array with IntegerValue or BooleanValue.
            return parameter;
        }
        #endregion
        #region vdCommand member


        public void Cancel()
        {
            mCommandAction.Cancel();
        }
        public void Cancel1()
        {
            mCommandAction.Cancel1();
        }
        public bool Cmd3DMesh(object Msize, object Nsize, object VertexList)
        {
            // The mesh dimensions are parsed as integers, while the vertex list goes through the
            // default hint and becomes a point list.
            return mCommandAction.Cmd3DMesh(ConvertParameter(Msize, ParameterType.IntegerValue), ConvertParameter(Nsize, ParameterType.IntegerValue), ConvertParameter(VertexList));
        }
        public bool Cmd3dFace(object VeretxArray)
        {
            return mCommandAction.Cmd3dFace(ConvertParameter(VeretxArray));
        }
        public bool CmdArc(object CenterPoint, object Radius, object StartAngle, object EndAngle)
        {
            // The centre is converted as a point, while the radius and both angles become doubles.
            return mCommandAction.CmdArc(ConvertParameter(CenterPoint), ConvertParameter(Radius, ParameterType.DoubleValue), ConvertParameter(StartAngle, ParameterType.DoubleValue), ConvertParameter(EndAngle, ParameterType.DoubleValue));
        }
        public bool CmdArrayPolar(object SelSet, object CenterPoint, object NumOfItems, object FillAngle, object RotateObjects)
        {
            // RotateObjects uses the default hint, so a bool arrives unchanged, not parsed.
            return mCommandAction.CmdArrayPolar(ConvertParameter(SelSet), ConvertParameter(CenterPoint), ConvertParameter(NumOfItems, ParameterType.IntegerValue), ConvertParameter(FillAngle, ParameterType.DoubleValue), ConvertParameter(RotateObjects));
        }
        public bool CmdArrayRectangular(object SelSet, object NumberofRows, object NumberofColumns, object RowsDist, object ColumnsDist)
        {
            return mCommandAction.CmdArrayRectangular(ConvertParameter(SelSet), ConvertParameter(NumberofRows, ParameterType.IntegerValue), ConvertParameter(NumberofColumns, ParameterType.IntegerValue), ConvertParameter(RowsDist, ParameterType.DoubleValue), ConvertParameter(ColumnsDist, ParameterType.DoubleValue));
        }
        public bool CmdBox3d(object InsertionPoint, object Length, object Width, object Height, object RotationAngle)
        {
            return mCommandAction.CmdBox3d(ConvertParameter(InsertionPoint), ConvertParameter(Length, ParameterType.DoubleValue), ConvertParameter(Width, ParameterType.DoubleValue), ConvertParameter(Height, ParameterType.DoubleValue), ConvertParameter(RotationAngle, ParameterType.DoubleValue));
        }
        public bool CmdBreak(object entity, object FirstPoint, object SecondPoint)
        {
            return mCommandAction.CmdBreak(ConvertParameter(entity), ConvertParameter(FirstPoint), ConvertParameter(SecondPoint));
        }
        public bool CmdCircle(object CenterPoint, object Radius)
        {
            return mCommandAction.CmdCircle(ConvertParameter(CenterPoint), ConvertParameter(Radius, ParameterType.DoubleValue));
        }
        public bool CmdClipCopy(object SelectionSet)
        {
            return mCommandAction.CmdClipCopy(ConvertParameter(SelectionSet));
        }
        public bool CmdClipCut(object SelectionSet)
        {
            return mCommandAction.CmdClipCut(ConvertParameter(SelectionSet));
        }
        public bool CmdClipPaste(object InsertionPoint)
        {
            return mCommandAction.CmdClipPaste(ConvertParameter(InsertionPoint));
        }
        public bool CmdCone(object CenterPoint, object BaseRadius, object TopRadius, object Height, object NumSegments)
        {
            return mCommandAction.CmdCone(ConvertParameter(CenterPoint), ConvertParameter(BaseRadius, ParameterType.DoubleValue), ConvertParameter(TopRadius, ParameterType.DoubleValue), ConvertParameter(Height, ParameterType.DoubleValue), ConvertParameter(NumSegments, ParameterType.IntegerValue));
        }
        public bool CmdCopy(object SelSet, object FromPoint, object ToPoint)
        {
            return mCommandAction.CmdCopy(ConvertParameter(SelSet), ConvertParameter(FromPoint), ConvertParameter(ToPoint));
        }
        /// <summary>
        /// The COM enum is cast to the native enum by its numeric value, so both enums must keep
        /// matching member values. Rotation is already a double and is not converted.
        /// </summary>
        public bool CmdDim(IxveVo.VdConstDimType Type, object DefPoints, object Position, double Rotation)
        {

            return mCommandAction.CmdDim((VdConstDimType)Type, ConvertParameter(DefPoints), ConvertParameter(Position), Rotation);
        }
        public bool CmdDimStyleDialog()
        {
            return mCommandAction.CmdDimStyleDialog();
        }
        public bool CmdEllipse(object CenterPoint, object Axis1Pos, object Axis2Len)
        {
            return mCommandAction.CmdEllipse(ConvertParameter(CenterPoint), ConvertParameter(Axis1Pos), ConvertParameter(Axis2Len, ParameterType.DoubleValue));
        }
        public bool CmdErase(object SelSet)
        {
            return mCommandAction.CmdErase(ConvertParameter(SelSet));
        }
        public bool CmdExplode(object SelSet)
        {
            return mCommandAction.CmdExplode(ConvertParameter(SelSet));
        }
        public bool CmdExtend(object BoundEntities, object ObjectToExtend)
        {
            return mCommandAction.CmdExtend(ConvertParameter(BoundEntities), ConvertParameter(ObjectToExtend));
        }
        public bool CmdFillet(object EntityObject1, object EntityObject2)
        {
            return mCommandAction.CmdFillet(ConvertParameter(EntityObject1), ConvertParameter(EntityObject2));
        }
        /// <summary>
        /// The file name is typed as a string and goes through without conversion.
        /// </summary>
        public bool CmdImage(string FileName, object InsertionPoint)
        {
            return mCommandAction.CmdImage(FileName, ConvertParameter(InsertionPoint));
        }
        public bool CmdInsert(object BlockName, object InsertionPoint, object ScaleX, object ScaleY, object angle)
        {
            // BlockName goes through ConvertParameter, so a string name stays a string and a
            // wrapped object is unwrapped.
            return mCommandAction.CmdInsert(ConvertParameter(BlockName), ConvertParameter(InsertionPoint), ConvertParameter(ScaleX, ParameterType.DoubleValue), ConvertParameter(ScaleY, ParameterType.DoubleValue), ConvertParameter(angle, ParameterType.DoubleValue));
        }
        public bool CmdInsertBlockDialog()
        {
            return mCommandAction.CmdInsertBlockDialog();
        }
        public bool CmdLine(object ParamList)
        {
            return mCommandAction.CmdLine(ConvertParameter(ParamList));
        }
        public bool CmdMakeBlock(object BlockName, object InsertionPoint, object SelectionSet)
        {
            return mCommandAction.CmdMakeBlock(ConvertParameter(BlockName), ConvertParameter(InsertionPoint), ConvertParameter(SelectionSet));
        }
        public bool CmdMirror(object SelSet, object MirrorLinePoint1, object MirrorLinePoint2, object keepSourceObjects)
        {
            // keepSourceObjects uses the default hint and keeps its original scalar type.
            return mCommandAction.CmdMirror(ConvertParameter(SelSet), ConvertParameter(MirrorLinePoint1), ConvertParameter(MirrorLinePoint2), ConvertParameter(keepSourceObjects));
        }
        public bool CmdMove(object SelSet, object FromPoint, object ToPoint)
        {
            return mCommandAction.CmdMove(ConvertParameter(SelSet), ConvertParameter(FromPoint), ConvertParameter(ToPoint));
        }
        public bool CmdOffset(object entity, object dist, object side)
        {
            return mCommandAction.CmdOffset(ConvertParameter(entity), ConvertParameter(dist, ParameterType.DoubleValue), ConvertParameter(side));
        }
        public bool CmdPlineToMesh(object PlineEntity, object Thickness, object EdgeVisibility)
        {
            // EdgeVisibility bypasses ConvertParameter, so a wrapped COM object in that argument
            // is not unwrapped.
            return mCommandAction.CmdPlineToMesh(ConvertParameter(PlineEntity), ConvertParameter(Thickness, ParameterType.DoubleValue), (EdgeVisibility));
        }
        public bool CmdPoint(object point)
        {
            return mCommandAction.CmdPoint(ConvertParameter(point));
        }
        public bool CmdPointStyleDlg()
        {
            return mCommandAction.CmdPointStyleDlg();
        }
        public bool CmdPolyLine(object ParamList)
        {
            return mCommandAction.CmdPolyLine(ConvertParameter(ParamList));
        }
        public bool CmdPrintDialog(object WindowPoints, object Scale)
        {
            // The window points become a flat double array rather than gPoints, because of the
            // ArrayDoubles hint.
            return mCommandAction.CmdPrintDialog(ConvertParameter(WindowPoints, ParameterType.ArrayDoubles), ConvertParameter(Scale, ParameterType.DoubleValue));
        }
        public bool CmdRect(object Point1, object Point2)
        {
            return mCommandAction.CmdRect(ConvertParameter(Point1), ConvertParameter(Point2));
        }
        public bool CmdRotate(object SelSet, object BasePoint, object Rotation)
        {
            return mCommandAction.CmdRotate(ConvertParameter(SelSet), ConvertParameter(BasePoint), ConvertParameter(Rotation, ParameterType.DoubleValue));
        }
        public bool CmdRotate3d(object RotAxis, object SelSet, object AxisPoints, object RotationAngle)
        {
            return mCommandAction.CmdRotate3d(ConvertParameter(RotAxis), ConvertParameter(SelSet), ConvertParameter(AxisPoints), ConvertParameter(RotationAngle, ParameterType.DoubleValue));
        }
        public bool CmdScale(object SelSet, object BasePoint, object ScaleFactor)
        {
            // The fourth argument is fixed to true, so COM callers cannot choose it.
            return mCommandAction.CmdScale(ConvertParameter(SelSet), ConvertParameter(BasePoint), ConvertParameter(ScaleFactor, ParameterType.DoubleValue), true);
        }
        public bool CmdSelect(object SelectMode)
        {
            return mCommandAction.CmdSelect(ConvertParameter(SelectMode));
        }
        public bool CmdSphere(object Center, object Radius, object longitudinalsegs, object latitudinalsegs)
        {
            return mCommandAction.CmdSphere(ConvertParameter(Center), ConvertParameter(Radius, ParameterType.DoubleValue), ConvertParameter(longitudinalsegs, ParameterType.IntegerValue), ConvertParameter(latitudinalsegs, ParameterType.IntegerValue));
        }
        public bool CmdStretch(object SelSet, object WindowPoint1, object WindowPoint2, object FromPoint, object ToPoint)
        {
            return mCommandAction.CmdStretch(ConvertParameter(SelSet), ConvertParameter(WindowPoint1), ConvertParameter(WindowPoint2), ConvertParameter(FromPoint), ConvertParameter(ToPoint));
        }
        public bool CmdText(object TextString, object InsertionPoint, object RotationAngle)
        {
            // TextString is passed raw, including a COM-side wrapped object if one is supplied.
            return mCommandAction.CmdText(TextString, ConvertParameter(InsertionPoint), ConvertParameter(RotationAngle, ParameterType.DoubleValue));
        }
        public bool CmdTextStyle(object StyleName, object FontFileName, object Height, object Width)
        {
            // The style and font names are passed raw. Only the height and width are parsed as
            // doubles.
            return mCommandAction.CmdTextStyle(StyleName, FontFileName, ConvertParameter(Height, ParameterType.DoubleValue), ConvertParameter(Width, ParameterType.DoubleValue));
        }
        public bool CmdTrim(object BoundEntities, object ObjectToTrim)
        {
            return mCommandAction.CmdTrim(ConvertParameter(BoundEntities), ConvertParameter(ObjectToTrim));
        }
        public bool CmdWriteBlock(object SelSetOrBlockName, object OriginPoint, object FileName)
        {
            // FileName goes through unconverted. The selection set or block name is unwrapped or
            // passed through as a string.
            return mCommandAction.CmdWriteBlock(ConvertParameter(SelSetOrBlockName), ConvertParameter(OriginPoint), FileName);
        }
        public bool CmdXref(string CommandOption, string XrefName, double InsertionX, double InsertionY, double InsertionZ, double Xscale, double Yscale, double Zscale, double RotationAngle, short ToBack)
        {
            // This method takes plain doubles rather than variants. It builds the insertion point
            // from X, Y, Z and packs the three scale factors into an array in X, Y, Z order.
            return mCommandAction.CmdXref(CommandOption, XrefName, new gPoint(InsertionX, InsertionY, InsertionZ), new double[] { Xscale, Yscale, Zscale }, RotationAngle, ToBack);
        }
        public int DoDragDrop(object SelSet, IxveVo.VdDropEffect DropEffect, object BasePoint, int ImageWidth, int ImageHeight, int Flag)
        {
            // The drop effect is cast by numeric value to the native DragDropEffects enum. The
            // image size and flag pass straight through.
            return mCommandAction.DoDragDrop(ConvertParameter(SelSet), (vdSelection.DragDropEffects)DropEffect, ConvertParameter(BasePoint), ImageWidth, ImageHeight, Flag);
        }
        public void EditAttrib(object EntityObject)
        {
            mCommandAction.EditAttrib(ConvertParameter(EntityObject));
        }
        public void InitUserGetString(IxveVo.VdConstCodePage codepage, string localeString, string acceptedString)
        {
            // The code page enum is cast by numeric value. The two strings are passed as given.
            mCommandAction.InitUserGetString((grTextStyle.VdConstCodePage)codepage, localeString, acceptedString);
        }
        public void LayerControl()
        {
            mCommandAction.LayerControl();
        }
        public bool LookAt(object cameraPosition, object targetPosition)
        {
            return mCommandAction.LookAt(ConvertParameter(cameraPosition), ConvertParameter(targetPosition));
        }
        public int OpenLoops
        {
            // This property is read-only and simply reports the action's current value.
            get { return mCommandAction.OpenLoops; }
        }
        public void Pan()
        {
            mCommandAction.Pan();
        }
        public void Redo()
        {
            mCommandAction.Redo();
        }
        public void RegenAll()
        {
            mCommandAction.RegenAll();
        }
        public bool UCS(object org, object px, object py)
        {
            return mCommandAction.UCS(ConvertParameter(org), ConvertParameter(px), ConvertParameter(py));
        }
        public bool UCSWorld()
        {
            return mCommandAction.UCSWorld();
        }
        public bool Undo(string Option)
        {
            return mCommandAction.Undo(Option);
        }
        public bool View3D(object Arguments)
        {
            // Arguments bypasses ConvertParameter and reaches the action exactly as the COM client
            // sent it.
            return mCommandAction.View3D(Arguments);
        }
        public void Zoom(object Type, object FirstCorner, object OtherCorner)
        {
            // Type is passed raw. Each corner becomes a point if given as an array, or a double if
            // given as a scalar.
            mCommandAction.Zoom(Type, ConvertParameter(FirstCorner, ParameterType.DoubleValue), ConvertParameter(OtherCorner, ParameterType.DoubleValue));
        }
        public object WrapperObject
        {
            // This property exposes the wrapped action itself, the same kind of value
            // ConvertParameter reads from wrapped objects.
            get { return mCommandAction; }
        }
        public int objectptr
        {
            get
            {
                // This property returns the action's IUnknown pointer when an action is present.
                // Otherwise it returns this wrapper's own vdCommand interface pointer.
                IntPtr l = IntPtr.Zero;
                if (mCommandAction != null)
                    l = System.Runtime.InteropServices.Marshal.GetIUnknownForObject(mCommandAction);
                else
                    l = System.Runtime.InteropServices.Marshal.GetComInterfaceForObject(this, typeof(IxveVo.vdCommand));
                // The unchecked cast keeps the conversion from throwing when the address exceeds
                // the int range. Only the low 32 bits of the pointer are returned.
                return unchecked((int)l.ToInt64());
            }
        }

        public void AddAttribute()
        {
            // This method takes no arguments and forwards the call directly, with no conversion
            // step.
            mCommandAction.AddAttribute();
        }

        public void bHatch()
        {
            // This method also forwards directly, with nothing to convert.
            mCommandAction.bHatch();
        }

        public bool CmdJoin(object SelSet)
        {
            // The selection set is unwrapped or converted like any other default-hint argument
            // before the join is forwarded.
            return mCommandAction.CmdJoin(ConvertParameter(SelSet));
        }
        #endregion
    }
}
