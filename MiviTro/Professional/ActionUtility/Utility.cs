/*
 * Wraps interactive user-input prompts for one layout: each prompt method builds an action object,
 * queues it on the layout with ActionAdd, blocks in Document.ActionWaitToFinish until the user
 * finishes or cancels, and then reads action.Value. Accepted keyword strings and a default value
 * are kept in mUserStrings and mDefaultValue; a caller sets them with SetAcceptedStringValues or
 * AddAcceptedStringValues before a prompt, and most prompts pass them to their action and then
 * clear them, so each keyword set applies to one prompt only. Points move between user, world and
 * view coordinates through the document's User2World, View2World and World2View matrices and the
 * active render's matrices. The selection prompts turn off undo recording and selection preview
 * while the user drags and restore both afterwards. The static DrawFigure renders a figure into a
 * render, opening and closing a draw session only when the render is not already drawing.
 */
namespace MiviTro.Professional.ActionUtility
{
    using MiviTro;
    using MiviTro.Actions;
    using MiviTro.Professional.Actions;
    using MiviTro.Professional.CommandActions;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Render;
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using MiviTro.Serialize;
    using static MiviTro.Professional.vdObjects.vdDocument;
    using static MiviTro.Actions.BaseAction;

    /// <summary>
    /// Utility matchs AutoCAD ActiveX functions so it easier to your program to use these functions
    /// </summary>
    [ 
     ComVisible(true),
     ClassInterface(ClassInterfaceType.None),
     ComDefaultInterface(typeof(IUtility)),Guid("835BBAC9-6FAB-48E1-82DA-96B3721A89C5")
    ]
    public sealed class Utility : MiviTro.Serialize.BaseObject, IUtility
    {
        /// <summary>
        /// Keyword strings the next prompt accepts besides its normal input; null means none. Most
        /// prompts reset this to null once they finish.
        /// </summary>
        internal string[] mUserStrings = null;
        /// <summary>
        /// Layout whose action queue and document every prompt uses; set once by the constructor.
        /// </summary>
        private vdLayout mLayout;
        /// <summary>
        /// Default value handed to the next prompt together with mUserStrings, and cleared together
        /// with them.
        /// </summary>
        internal object mDefaultValue = null;

        private vdLayout Layout
        {
            get { return mLayout; }
        }

        /// <summary>
        /// Nothing checks the layout for null here, and every prompt method reaches the action
        /// queue and document through it.
        /// </summary>
        internal Utility(vdLayout layout)
        {
            mLayout = layout;
        }
        /// <summary>
        /// Draws fig into render in screen mode, clipped to ptsWorldClip when that is given. For an
        /// ActionWrapperRender it draws once with entity drawing switched on for the figure's
        /// bounding box. For any other render it draws once and then a second time in edge mode
        /// when StartEdgeRender agrees.
        /// </summary>
        internal static void DrawFigure(vdFigure fig, vdRender render,gPoints ptsWorldClip)
        {
            // The earlier Started flag and screen mode are saved so the render is left as it was
            // found: EndDraw runs only if this call started the draw, so a session the caller
            // already opened stays open.
            bool oldstart = render.Started;
            var oldscreen=render.SetScreenMode(true);
           if (!oldstart) render.StartDraw(true);
            // If StartDraw could not start the render, nothing is drawn, but the screen mode is
            // still restored below.
            if (render.Started)
            {
                try
                {

                    // The clip polygon is pushed only when one is given; the same null test guards
                    // the pop below, so the push and the pop stay paired.
                    if (ptsWorldClip != null)
                        render.PushClipPolygon(ptsWorldClip);
                    // An ActionWrapperRender has its drawing extents saved first, so they can be
                    // put back after the figure has been drawn with entity drawing on.
                    var actionrender = render as ActionWrapperRender;
                    Box rendersnapshot = null;
                    if (actionrender != null)
                    {
                        rendersnapshot = render.DrawingExtents;
                        // Sections and lights are applied to a wrapper render only when
                        // SetDrawEntities reports true; a plain render always gets them in the
                        // else branch.
                        if (actionrender.SetDrawEntities(true, fig.BoundingBox))
                        {
                            //section plane and lights needs this
                            fig.Document.ActionApplySectionAndLights(render);
                        }

                    }
                    else  //main camera lights and section planes are applied
                        fig.Document.ActionApplySectionAndLights(render);

                    // First pass: the figure itself, drawn with whatever sections, lights and clip
                    // were set up above.
                    fig.Draw(render);

                    if (actionrender != null)
                    {
                        // Turns entity drawing back off and restores the extents snapshot taken
                        // before the draw.
                        actionrender.SetDrawEntities(false, rendersnapshot);
                    }
                    else
                    {
                        // A plain render draws the figure a second time only when it enters
                        // edge-render mode, and it leaves that mode right after the pass.
                        if (render.StartEdgeRender())
                        {
                            fig.Draw(render);
                            render.StopEdgeRender();
                        }
                    }
                    if (ptsWorldClip != null )
                       render.PopClipPolygon();
                }
                catch(Exception ex)
                {
                    // Drawing errors are reported through the document's generic error event, with
                    // this method's name and the exception message, instead of being thrown to the
                    // caller.
                    fig.Document.Document.RaiseGenericError("Utility.DrawFigure", ex.Message);
                }

                // Closes the draw session only if this call opened it.
                if (!oldstart) render.EndDraw();
            }

            // Restores the screen mode saved at the start, whether or not drawing took place.
            render.SetScreenMode(oldscreen);

        }
     
        /// <summary>
        /// Adds keywords to those already set, without touching mDefaultValue. The first call
        /// stores copies of the given strings as they are. Later calls gather the old and new
        /// strings into a StringArray and store every entry as looked up in
        /// GlobalizedDictionary.Dictionary. Example: existing {"A"} plus {"B"} builds the list A,
        /// B, and each entry is then replaced by its dictionary lookup.
        /// </summary>
        public void AddAcceptedStringValues(string[] userStrings)
        {
            // A null or empty array leaves the current keywords unchanged.
            if (userStrings == null || userStrings.Length == 0) return;
            if (mUserStrings == null)
            {
                mUserStrings = new string[userStrings.Length];
                int i = 0;
                foreach (string str in userStrings)
                {
                    // new string(char[]) creates a separate string instance holding the same
                    // characters.
                    mUserStrings[i] = new string(str.ToCharArray());
                    i++;
                }
            }
            else
            {
                // Old entries go in first, so they keep their order ahead of the new ones.
                StringArray list = new StringArray();
                foreach(string str in mUserStrings)
                {
                    list.AddItem(str);
                }
                foreach (string str in userStrings)
                {
                    list.AddItem(new string(str.ToCharArray()));
                }
                // The array is sized from the merged list's Count, and the loop below fills it in
                // list order.
                mUserStrings= new string[list.Count];
                int i = 0;
                foreach(string str in list)
                {
                    mUserStrings[i] = new string(GlobalizedDictionary.Dictionary[str].ToCharArray());
                    i++;
                }
            }
        }
   
        /// <summary>
        /// Copies a StringArray into a string[] and passes it to SetAcceptedStringValues. A null or
        /// empty collection clears the keywords but still stores defaultValue.
        /// </summary>
        public void SetAcceptedStringValuesEx(StringArray userStrings, object defaultValue)
        {
            if (userStrings == null || userStrings.Count == 0)
            {
                SetAcceptedStringValues(null, defaultValue);
                return;
            }
            int len = 0;
            if (userStrings != null) len = userStrings.Count;
            // The array has exactly Count slots, filled in enumeration order.
            string[] strArr = (string[])System.Array.CreateInstance(typeof(string), len);
            int i = 0;
            foreach (string str in userStrings)
            {
                strArr[i] = str;
                i++;
            }
            SetAcceptedStringValues(strArr, defaultValue);
        }
        /// <summary>
        /// Replaces the keyword set as a whole and stores defaultValue. Each string is stored as
        /// its GlobalizedDictionary.Dictionary lookup. Prompts call this with (null, null) when
        /// they finish, which resets both fields.
        /// </summary>
        public void SetAcceptedStringValues(string[] userStrings, object defaultValue = null)
        {
            // The default is stored and the old list dropped before the null test, so passing null
            // clears the keywords instead of keeping the old ones.
            mDefaultValue = defaultValue;
            mUserStrings = null;

            if (userStrings == null) return;
            mUserStrings= new string[userStrings.Length];
            int i = 0;
            foreach (string str in userStrings)
            {
                mUserStrings[i] = new string(GlobalizedDictionary.Dictionary[str].ToCharArray());
                i++;
            }
        }
        /// <summary>
        /// Asks for one point through ActionGetPointDCS, without keywords, and does not clear the
        /// stored keywords. Any value that is not a gPoint gives StatusCode.Other whatever the wait
        /// returned. On success the caller gets a new gPoint built from the action's value, not the
        /// action's own object.
        /// </summary>
        public StatusCode getUserPointDCS(out gPoint retpt)
        {
            retpt = null;
            ActionGetPointDCS action = new ActionGetPointDCS();

            Layout.ActionAdd(action);

            // Blocks until the action finishes; the status decides whether retpt is filled.
            StatusCode err = Layout.Document.ActionWaitToFinish(action);

            if (!(action.Value is gPoint))
                return StatusCode.Other;

            if (err == StatusCode.Success)
                retpt = new gPoint(action.Value as gPoint);//clone it 
            return err;
        }
        /// <summary>
        /// Asks for a point in the user coordinate system with the stored keywords. It returns
        /// action.Value as it stands, so the caller must test its type: a gPoint for a pick, or
        /// another value such as a keyword. It returns null on any status other than Success.
        /// </summary>
        public object getUserPoint()
        {
            ActionGetPoint action = new ActionGetPoint();
            action.SetAcceptedStringValues(mUserStrings,mDefaultValue);
            action.ValuePointCS = ValuePointCoordinateSystem.User;

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            // Keywords are cleared on every outcome, so they never carry over into the next
            // prompt.
            SetAcceptedStringValues(null, null);

            if (err == StatusCode.Success)
                return action.Value;
            return null;
        }
        /// <summary>
        /// Asks for a point with extra filter flags. When the active action has a reference point,
        /// an ActionGetRefPoint seeded with that point is used; otherwise a plain ActionGetPoint is
        /// used. Returns the raw value on success and null otherwise.
        /// </summary>
        internal object getUserFilterPoint(BaseAction activeaction, BaseAction.FilterPointValue filter)
        {
            BaseAction action;

            if (activeaction != null && activeaction.ReferencePoint != null)
            {
                action = new ActionGetRefPoint();
                // The active action's reference point is copied over as it is, with no coordinate
                // transform.
                action.ReferencePoint = ( activeaction.ReferencePoint);

            }
            else
                action = new ActionGetPoint();

            action.SetAcceptedStringValues(mUserStrings,mDefaultValue);
            // The filter is cast to valueType and ORed in, so the value-type bits the action
            // already has are kept.
            action.ValueTypeProp |= (BaseAction.valueType)filter;
            action.ValuePointCS = ValuePointCoordinateSystem.User;
            Layout.ActionAdd(action);
            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);

            if (err == StatusCode.Success)
                return action.Value;
            return null;
        }
        /// <summary>
        /// Same point prompt as getUserPoint(), but without the keywords and without clearing them.
        /// A value that is not a gPoint gives StatusCode.Other. The returned point is the action's
        /// own object, not a copy.
        /// </summary>
        public StatusCode getUserPoint(out gPoint retpt)
        {
            retpt = null;
            ActionGetPoint action = new ActionGetPoint();
            action.ValuePointCS = ValuePointCoordinateSystem.User;

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);

            if (!(action.Value is gPoint))
                return StatusCode.Other;

            if (err == StatusCode.Success)
                retpt = action.Value as gPoint;
            return err;
        }
        /// <summary>
        /// Gets an entity interactively from the document. 
        /// </summary>
        /// <param name="action">The entity action to run.</param>
        /// <returns> returns the action value if successfull otherwise null.</returns>
        public object getUserActionEntity(ActionEntity action)
        {
            // Runs an action the caller has already built, after giving it the stored keywords and
            // default. Returns its value on Success and null otherwise; keywords are cleared in
            // both cases.
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);

            if (err == StatusCode.Success)
                return action.Value;
            return null;
        }
        /// <summary>
        /// Assigns the value type instead of ORing it, so any type bits already on the action are
        /// replaced before it runs.
        /// </summary>
        internal object getUserActionEntity(ActionEntity action, BaseAction.valueType vtype)
        {
            action.ValueTypeProp =vtype;
            return getUserActionEntity(action);
        }
        /// <summary>
        /// Asks for a point with a rubber band from reference. reference is given in user
        /// coordinates and turned into world coordinates before it becomes ReferencePoint. The
        /// returned point is not cloned.
        /// </summary>
        public object getUserRefPoint(gPoint reference)
        {
            ActionGetRefPoint action = new ActionGetRefPoint();
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            action.ReferencePoint = (Layout.Document.User2WorldMatrix.Transform(reference));

            action.ValuePointCS = ValuePointCoordinateSystem.User;

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);

            if (err == StatusCode.Success)
                return action.Value;//no clone make a copy if you need
            return null;
        }
        public object getUserRefPointLine(gPoint reference)
        {
            // ActionLine gets the untransformed reference in its constructor, while ReferencePoint
            // below gets the world-transformed one.
            ActionLine action = new ActionLine(reference, Layout);
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            action.ReferencePoint = (Layout.Document.User2WorldMatrix.Transform(reference));

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);

            if (err == StatusCode.Success)
                return action.Value;//no clone make a copy if you need
            return null;
        }
        /// <summary>
        /// Out-parameter form of getUserRefPoint without keywords. A value that is not a gPoint
        /// gives Other, and keywords are neither used nor cleared.
        /// </summary>
        public StatusCode getUserRefPoint(gPoint reference, out gPoint retpt)
        {
            retpt = null;
            ActionGetRefPoint action = new ActionGetRefPoint();
            action.ReferencePoint = (Layout.Document.User2WorldMatrix.Transform(reference));

            action.ValuePointCS = ValuePointCoordinateSystem.User;

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);

            if (!(action.Value is gPoint))
                return StatusCode.Other;

            if (err == StatusCode.Success)
                retpt = action.Value as gPoint;
            return err;
        }
        /// <summary>
        /// Gets an angle. Without a reference, a first prompt asks for a base point with the ANGLE
        /// flag set. If that prompt returns anything other than a gPoint, such as a typed angle or
        /// a keyword, the value is returned at once. If it returns a point, a second rubber-band
        /// prompt runs from that point and its value is returned.
        /// </summary>
        public object getUserAngle(gPoint reference = null)
        {
            if (reference == null)
            {
                ActionGetPoint action0 = new ActionGetPoint();
                action0.SetAcceptedStringValues(mUserStrings, mDefaultValue);
                action0.ValueTypeProp |= valueType.ANGLE;
                action0.ValuePointCS = ValuePointCoordinateSystem.User;
                Layout.ActionAdd(action0);
                if (Layout.Document.ActionWaitToFinish(action0) == StatusCode.Success)
                {
                    // The first point is in user coordinates, which is what the shared code below
                    // expects before it converts reference to world.
                    reference = action0.Value as gPoint;
                    if (reference == null)
                    {
                        // Keywords are cleared before each early return as well, so no path leaves
                        // them set.
                        SetAcceptedStringValues(null, null);
                        return action0.Value;
                    }
                }
                else
                {
                    SetAcceptedStringValues(null, null);
                    return null;
                }
            }
            ActionGetRefPoint action = new ActionGetRefPoint();
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            // Both stages OR in ANGLE, so a typed angle is valid at either prompt.
            action.ValueTypeProp |= valueType.ANGLE;
            action.ReferencePoint = (Layout.Document.User2WorldMatrix.Transform(reference));

            action.ValuePointCS = ValuePointCoordinateSystem.User;

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);

            if (err == StatusCode.Success)
                return action.Value;

            return null;
        }
        /// <summary>
        /// Same two-stage flow as getUserAngle, with the DISTANCE flag. A non-point first value,
        /// such as a typed distance, is returned at once; otherwise the second prompt measures from
        /// the first point.
        /// </summary>
        public object getUserDist(gPoint reference = null)
        {
            if (reference == null)
            {
                ActionGetPoint action0 = new ActionGetPoint();
                action0.SetAcceptedStringValues(mUserStrings, mDefaultValue);
                action0.ValueTypeProp |= valueType.DISTANCE;
                action0.ValuePointCS = ValuePointCoordinateSystem.User;
                Layout.ActionAdd(action0);
                if (Layout.Document.ActionWaitToFinish(action0) == StatusCode.Success)
                {
                    reference = action0.Value as gPoint;
                    if (reference == null)
                    {
                        SetAcceptedStringValues(null, null);
                        return action0.Value;
                    }
                }
                else
                {
                    SetAcceptedStringValues(null, null);
                    return null;
                }
            }
            ActionGetRefPoint action = new ActionGetRefPoint();
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            action.ValueTypeProp |= valueType.DISTANCE;
            action.ReferencePoint = (Layout.Document.User2WorldMatrix.Transform(reference));

            action.ValuePointCS = ValuePointCoordinateSystem.User;

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);
            if (err == StatusCode.Success)
                return action.Value;

            return null;
        }
        /// <summary>
        /// Reduces a picked curve to a cloned vdLine under pt, which is given in user coordinates.
        /// A vdLine is cloned directly. A vdPolyline is exploded and a vdRect is turned into a
        /// polyline. These, vdInserts and, on the first call, any other figure are hit-tested at
        /// pt; the hit is cloned, moved by its matrix and passed back in recursively. Example: a
        /// polyline exploded into three segments gives the segment under pt, which the recursive
        /// call clones as a vdLine.
        /// </summary>
        vdLine getLineSegmentFromPoint(vdFigure curve, gPoint pt, bool secondtry)
        {
            bool retrnigfirst = false;
            if (curve == null) return null;
            if (curve is vdLine)
                return curve.Clone(Layout.Document) as vdLine;

            // Temporary collection for the candidates to hit-test; for a polyline it is replaced
            // by the result of Explode.
            vdEntities tmpents = new vdEntities();
            tmpents.SetUnRegisterDocument(Layout.Document);
            if (curve is vdPolyline)
            {
                tmpents = curve.Explode();
            }
            else if (curve is vdRect)
            {
                tmpents.AddItem(((vdRect)curve).AsPolyline());
            }
            else if (curve is vdInsert)
            {
                tmpents.AddItem(curve);
            }
            else
            {
                // On the recursive call, figures outside the listed types return null instead of
                // being hit-tested again.
                if (secondtry)
                    return null;
                tmpents.AddItem(curve);
            }

            // The pick point goes from user to world, then through the active render's current
            // matrix, then to a GDI pixel through the inverse of Pixel2ViewMatrix, so it can be
            // tested against the pixel pick size.
            gPoint newpt = Layout.Document.User2WorldMatrix.Transform(pt);
            newpt = Layout.ActiveActionRender.CurrentMatrix.Transform(newpt);
            Point gdipt =Layout.ActiveActionRender.Pixel2ViewMatrix.GetInvertion().Transform2GDIPoint(newpt);
            int pickSize = Layout.ActiveActionRender.GlobalProperties.PickSizeScaled;
            Matrix m = new Matrix();
            vdArray<vdFigure> retfigs;
            vdArray<Matrix> retMatrixes;
            vdFigure retf = null;
            // Searches only the temporary collection near the pixel, using the scaled pick size.
            // Each figure found has a matching matrix, and only the first pair is used.
            Layout.GetInnerEntitiesListFromPoint(tmpents, gdipt, pickSize, out retfigs, out retMatrixes, retrnigfirst, vdDocument.LockLayerMethodEnum.EnableGetObjectSnap);
            if (retfigs.Count == 0) return null;
            retf = retfigs[0];
            m = retMatrixes[0];
            if (retf == null) return null;

            // Cloned with new handles so that changes made to the result leave the document's
            // entity alone; Transformby then places the clone by the matrix from the hit test.
            retf = retf.Clone(Layout.Document, 2) as vdFigure;//new handles to not erase from doc
            retf.Transformby(m);

            return getLineSegmentFromPoint(retf, pt, true);
        }
        /// <summary>
        /// Gets an entity interactively from the document and get a line.
        /// </summary>
        /// <returns>
        ///  returns Null if unsuccessfull or line segment otherwise.
        /// </returns>
        internal vdLine getUserLineSegment(out gPoint pickPoint)
        {
            
            vdFigure ret = null;
            pickPoint = null;
            // The entity pick uses EnableGetObjectSnap; a failed pick returns null before any line
            // extraction.
            if (getUserEntity(out ret, out pickPoint, vdDocument.LockLayerMethodEnum.EnableGetObjectSnap) != StatusCode.Success)
                return null;
            return getLineSegmentFromPoint(ret, pickPoint,false);
        }
        /// <summary>
        /// Entity pick with DisableAll as the lock-layer method; it otherwise runs the same loop as
        /// getUserEntity.
        /// </summary>
        public StatusCode getUserEntityIgnoreLockLayers(out vdFigure retfig, out gPoint retpt)
        {
            retpt = null;
            return getUserEntity(out retfig, out retpt, vdDocument.LockLayerMethodEnum.DisableAll);
        }
        public StatusCode getUserEntityOneClick(out vdFigure retfig, out gPoint retpt, vdDocument.LockLayerMethodEnum locklayerMethod, bool OneClick)
        {
            // Asks for clicks until one hits an entity, or stops after the first click when
            // OneClick is true. A click is resolved first through getFilterSelect and then through
            // GetEntityFromPoint at the mouse pixel position. Any status other than Success ends
            // the loop with both outputs null. In one-click mode Success can come back with a null
            // retfig but a set retpt.
            StatusCode err = StatusCode.Other;
            retfig = null;
            retpt = null;
            bool overridelock = false;
            while (retfig == null && !overridelock)
            {
                // overridelock takes OneClick's value each pass, so in one-click mode the loop
                // ends after this iteration whatever the result.
                overridelock = OneClick;
                ActionGetPoint action = new ActionGetPoint();
                // ORs in OBJECTSELECT and IGNORE_OSNAPS on top of the action's own value-type
                // bits.
                action.ValueTypeProp |= valueType.OBJECTSELECT | valueType.IGNORE_OSNAPS;
                
                action.ValuePointCS = ValuePointCoordinateSystem.User;
                Layout.ActionAdd(action);

                err = Layout.Document.ActionWaitToFinish(action);
                if (err == StatusCode.Success)
                {
                    retfig = mLayout.getFilterSelect(action, locklayerMethod, VdConstFilterFig.FILTERFIG_GETEPOINTNTITY);
                    if (retfig == null)
                        retfig = Layout.GetEntityFromPoint(action.GdiMousePos, Layout.ActiveActionRender.GlobalProperties.PickSizeScaled, false, locklayerMethod);
                    // retpt is set from the click even when no entity was found; the next pass
                    // overwrites it.
                    retpt =(action.Value as gPoint);
                }
                else
                {
                    retfig = null;
                    retpt = null;
                    break;
                }
            }
            return err;
        }
        /// <summary>
        /// Gets an entity interactively from the document. 
        /// </summary>
        /// <param name="retfig">The returned entity otherwise null</param>
        /// <returns> returns StatusCode::Success if successfull.</returns>
        public StatusCode getUserEntity(out vdFigure retfig, out gPoint retpt, vdDocument.LockLayerMethodEnum locklayerMethod)
        {
            return getUserEntityOneClick(out retfig, out retpt, locklayerMethod, false);
        }
        /// <summary>
        /// Entity pick that also accepts the stored keywords. It returns the keyword string if one
        /// is entered; otherwise it returns an empty string, with retfig and retpt set from the
        /// pick. Cancel, or a value that is neither a point nor a string, also returns "" with null
        /// outputs, so callers tell these apart by retfig. Keywords are cleared once the loop ends.
        /// </summary>
        public string getUserEntityWithStringValuesOneClick(out vdFigure retfig, out gPoint retpt, vdDocument.LockLayerMethodEnum locklayerMethod, bool OneClick)
        {
            string err = "";
            retfig = null;
            retpt = null;
            bool overridelock = false;
            while (retfig == null && !overridelock)
            {
                overridelock = OneClick;
                ActionGetPoint action = new ActionGetPoint();
                action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
                action.ValueTypeProp |= valueType.OBJECTSELECT | valueType.IGNORE_OSNAPS;
                action.ValuePointCS = ValuePointCoordinateSystem.User;
                Layout.ActionAdd(action);
                if (Layout.Document.ActionWaitToFinish(action) == StatusCode.Success)
                {
                    var pickedValue = action.Value;
                    if (pickedValue is gPoint)
                    {
                        retfig = mLayout.getFilterSelect(action, locklayerMethod, VdConstFilterFig.FILTERFIG_GETEPOINTNTITY);
                        if (retfig == null)
                            retfig = Layout.GetEntityFromPoint(action.GdiMousePos, Layout.ActiveActionRender.GlobalProperties.PickSizeScaled, false, locklayerMethod);
                        retpt = (action.Value as gPoint);
                        err = "";
                    }
                    else if (pickedValue is string)
                    {
                        // A keyword ends the loop at once, with the string as the result and no
                        // entity.
                        err = (string)action.Value;
                        retfig = null;
                        retpt = null;
                        break;
                    }
                    else
                    {
                        retfig = null;
                        retpt = null;
                        break;
                    }
                }
                else
                {
                    retfig = null;
                    retpt = null;
                    break;
                }
            }
            SetAcceptedStringValues(null, null);
            return err;
        }
        /// <summary>
        /// returns a string value with out that if not any entity 
        /// or returns an empty string 
        /// </summary>
        /// <param name="retfig"></param>
        /// <param name="retpt"></param>
        /// <returns></returns>
        public String getUserEntityWithStringValues(out vdFigure retfig, out gPoint retpt, vdDocument.LockLayerMethodEnum locklayerMethod)
        {
            // Repeats the prompt until an entity is hit or a keyword or cancel ends it.
            return getUserEntityWithStringValuesOneClick(out retfig, out retpt, locklayerMethod, false);  
        }
        public StatusCode getUserEntity(out vdFigure retfig, out gPoint retpt)
        {
            // EnableGetEntityFromPoint is the lock-layer method used when the caller gives none.
            return getUserEntity(out retfig, out retpt,
                vdDocument.LockLayerMethodEnum.EnableGetEntityFromPoint);
        }
        /// <summary>
        /// Runs ActionRect from reference with an optional pen style and returns its value, a
        /// Vector or whatever else the action produced, or null when the status is not Success.
        /// Stored keywords are not used.
        /// </summary>
        public object getUserRect(gPoint reference,vdGdiPenStyle penstyle)
        {
            ActionRect action = new ActionRect(reference, Layout,penstyle);
            Layout.ActionAdd(action);
            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            if (err != StatusCode.Success)
                return null;
            Vector vect = action.Value as Vector;
            if (vect != null)
                return vect;
            return action.Value;
        }
        public object getUserRect(gPoint reference)
        {
            // A null pen style is passed to ActionRect.
            return getUserRect(reference, null);
        }
        /// <summary>
        /// Gets the user's inputscreen rectangle from a selected screen point.
        /// 
        /// </summary>
        /// 
        /// <param name="reference">The reference point of the rectangle defined in SCI coordinate system.If null it asks the user for one.</param>
        /// <param name="UseTransparentFill">Indicates if transparent or solid fill is used.</param>
        /// <param name="retrect">The returned rectangle box defined in SCS coordinate system.</param>
        /// <param name="isCrossing">Indicates if the user chooce Crossing or windowing selection as default and returns the value.</param>
        /// <returns>
        /// StatusCode::Cancel if the user cancels the action.  
        /// StatusCode::Other if any other reason.
        /// StatusCode::Sucess if sucessfull.</returns>
        public StatusCode getUserRectViewCS(gPoint reference, bool UseTransparentFill, out Box retrect,out bool isCrossing)
        {
            retrect = null;
            isCrossing = false;
            // With no reference, the first corner is asked for in user coordinates and converted
            // to world; any failure status is returned as it is.
            if (reference == null)
            {
                StatusCode errp = getUserPoint(out reference);
                if (errp != StatusCode.Success)
                {
                    return errp;
                }

                reference = Layout.Document.User2WorldMatrix.Transform(reference);
            }
            else //DCS
            {
                reference = Layout.Document.View2WorldMatrix.Transform(reference);
            }

            ActionGetRectFromPointSelectDCS action = new ActionGetRectFromPointSelectDCS(UseTransparentFill);
            action.ReferencePoint = (reference);

            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            if (err == StatusCode.Success)
            {
                if (action.Value is gPoint)
                {
                    // The first corner goes back through the action render's current matrix so
                    // that both corners of the box share one system with the action's returned
                    // point.
                    gPoint pt1 = action.Render.CurrentMatrix.Transform(reference);
                    gPoint pt2 = action.Value as gPoint;

                    retrect = new Box(pt1, pt2);
                    // A Success whose value is not a gPoint leaves retrect null and isCrossing
                    // false.
                    isCrossing = action.IsCrossing;
                }
            }
            return err;
        }
        /// <summary>
        /// Same as the overload above, but it uses ActionGetRectFromPointDCS, which has no crossing
        /// choice or fill option.
        /// </summary>
        public StatusCode getUserRectViewCS(gPoint reference, out Box retrect)
        {
            retrect = null;
            if (reference == null)
            {
                StatusCode errp = getUserPoint(out reference);
                if (errp != StatusCode.Success)
                {
                    return errp;
                }

                reference = Layout.Document.User2WorldMatrix.Transform(reference);
            }
            else //DCS
            {
                reference = Layout.Document.View2WorldMatrix.Transform(reference);
            }

            ActionGetRectFromPointDCS action = new ActionGetRectFromPointDCS();
            action.ReferencePoint = (reference);
            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            if (err == StatusCode.Success)
            {
                if (action.Value is gPoint)
                {
                    gPoint pt1 = action.Render.CurrentMatrix.Transform(reference);
                    gPoint pt2 = action.Value as gPoint;

                    retrect = new Box(pt1, pt2);
                }
            }
            return err;
        }
        public gPoints getUserPerigramViewCS(bool closesegments, bool iscrossing)
        {
            // Collects a fence polygon. The first point comes from getUserPoint in user
            // coordinates and is moved to world. Each later point comes from a fence action seeded
            // with every point so far and rubber-banded from the last one. A string value ends
            // collection, while cancel or any other value returns null. Example: three clicks and
            // then a string value give three points.
            gPoints pts = new gPoints();
            gPoint pt;
            StatusCode err = getUserPoint(out pt);
            if (err != StatusCode.Success)
            {
                return null;
            }
            pt = Layout.Document.User2WorldMatrix.Transform(pt);
            pts.Add(pt);
            while (err == StatusCode.Success)
            {
                ActionGetRefPointFenceDCS action = new ActionGetRefPointFenceDCS(pts,closesegments,iscrossing);
                // Accepting the empty string as a keyword lets the action return a string value,
                // which the loop below treats as the end of input rather than a failure.
                action.SetAcceptedStringValues(new string[] { "" }, "");
                action.ReferencePoint = (pts.Last());

                Layout.ActionAdd(action);

                err = Layout.Document.ActionWaitToFinish(action);
                if (err != StatusCode.Success)
                    return null;
                else
                {
                    if (action.Value is string)
                        break;
                    if (!(action.Value is gPoint))
                        return null;

                    pts.Add((action.Value as gPoint));
                }
            }
            gPoints rpts = new gPoints();
            // Points are held in world coordinates while collecting and turned into view
            // coordinates only for the result.
            foreach(gPoint p in pts)
                rpts.Add(Layout.Document.World2ViewMatrix.Transform(p));
            return rpts;
        }
        public StatusCode getUserStartWindowSelection(Point reference, out vdSelection retset)
        {
            // The pixel position becomes a view-coordinate point through projectTransform with z
            // set to -1; the rectangle from the overload is thrown away.
            gPoint startpt = Layout.Document.Pixel2ViewMatrix.projectTransform(new gPoint(reference.X, reference.Y, -1));
            Box box;
            return getUserStartWindowSelection(false, startpt, out retset, out box);
        }
        public StatusCode getUserStartWindowSelection(gPoint reference, out vdSelection retset)
        {
            Box box;
            return getUserStartWindowSelection(false, reference, out retset, out box);
        }
        /// <summary>
        /// Gets an entity or a window selection interactively from the document. 
        /// </summary>
        /// <param name="reference">The first point of the frame in DCS coordinate system</param>
        /// <param name="retset">The returned entities</param>
        /// <param name="retrect">The frame selected</param>
        /// <returns>
        /// StatusCode::Success if one or more entities are in the selection.
        /// </returns>
        public StatusCode getUserStartWindowSelection(bool freezeSelectionEvents, gPoint reference, out vdSelection retset, out Box retrect)
        {
            // Lets the user drag a window or crossing rectangle from reference, a view-coordinate
            // point, and selects the entities in it. Returns Cancel without prompting when there
            // is no layout or document. The returned box uses the original view reference and the
            // action's second point.
            retrect = null;
            retset = null;
            StatusCode err = StatusCode.Cancel;
           
            if (Layout == null || Layout.Document == null)
                return err;
            ActionGetRectFromPointSelectDCS action = new ActionGetRectFromPointSelectDCS(true);
            // ORs in OBJECTSELECT and HOLDKEYANDMOUSEINPUT on top of the rectangle action's own
            // bits.
            action.ValueTypeProp |= valueType.OBJECTSELECT | valueType.HOLDKEYANDMOUSEINPUT;
            // The action needs the start point in world coordinates, converted here through the
            // active render's View2Worldmatrix.
            action.ReferencePoint = (Layout.ActiveActionRender.View2Worldmatrix.Transform(reference));
            vdRenderGlobalProperties.SelectionPreviewFlags sp = vdRenderGlobalProperties.SelectionPreviewFlags.OFF;
            // Undo recording and selection preview are switched off for the drag and restored
            // right after the wait; PushEnable and PopEnable must stay paired.
            Layout.Document.UndoHistory.PushEnable(false);
            sp = Layout.Document.GlobalRenderProperties.SelectionPreview;
            Layout.Document.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF;
            Layout.ActionAdd(action);
            // Snapping is turned off through OsnapOverrideMode after the action is queued, so the
            // drag corner is never snapped.
            action.OsnapOverrideMode |= OsnapMode.DISABLE;
            err = Layout.Document.ActionWaitToFinish(action);
            // Restored before the status is checked, so a cancelled drag also brings back the
            // preview setting and undo state.
            Layout.Document.GlobalRenderProperties.SelectionPreview = sp;
            Layout.Document.UndoHistory.PopEnable();

            if (err == StatusCode.Success)
            {
                gPoint pt2 = action.Value as gPoint;
                retrect = new Box(reference, pt2);
                retset = new vdSelection();
                // FreezeEvents is set before Select runs, so the caller's choice is already in
                // force while the set is filled.
                retset.FreezeEvents = freezeSelectionEvents;

                retset.SetUnRegisterDocument(Layout.Document);
                gPoints pts = new gPoints();
                // The box corners serve as the polygon for Select; IsCrossing chooses crossing or
                // plain window mode.
                pts.AddRange(retrect);
                retset.Select(action.IsCrossing ? RenderSelect.SelectingMode.CrossingWindowRectangle : RenderSelect.SelectingMode.WindowRectangle, pts);
            }
            return err;
        }
        public StatusCode getUserStartLassoSelection(bool freezeSelectionEvents, gPoint reference, out vdSelection retset, out gPoints retpoints)
        {
            // Lasso version of window selection. A null reference is first asked for as a
            // view-coordinate point, and if that fails Cancel is returned whatever the real status
            // was. The lasso mode maps to crossing polygon, window polygon or fence, and the
            // returned points are a copy of the action's retpts.
            retpoints = null;
            retset = null;
            StatusCode err = StatusCode.Cancel;
          
            if (Layout == null || Layout.Document == null)
                return err;

            if (reference == null)
            {
                if (getUserPointDCS(out reference) != StatusCode.Success) return err;
            }
            ActionGetLassoFromPointSelectDCS action = new ActionGetLassoFromPointSelectDCS(true);
            action.ValueTypeProp |=valueType.OBJECTSELECT ;
            action.ReferencePoint = (Layout.Document.View2WorldMatrix.Transform(reference));
            
            vdRenderGlobalProperties.SelectionPreviewFlags sp = vdRenderGlobalProperties.SelectionPreviewFlags.OFF;
            // Same undo and preview bracket as the window selection: off during the drag, restored
            // straight after the wait.
            Layout.Document.UndoHistory.PushEnable(false);
            sp = Layout.Document.GlobalRenderProperties.SelectionPreview;
            Layout.Document.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.OFF;
            Layout.ActionAdd(action);
            action.OsnapOverrideMode |= OsnapMode.DISABLE;

            err = Layout.Document.ActionWaitToFinish(action);
            Layout.Document.GlobalRenderProperties.SelectionPreview = sp;
            Layout.Document.UndoHistory.PopEnable();

            if (err == StatusCode.Success)
            {

                // WindowPolygon is kept when Mode matches none of the three cases.
                RenderSelect.SelectingMode modeselection = RenderSelect.SelectingMode.WindowPolygon;
                switch (action.Mode)
                {
                    case ActionGetLassoFromPointSelectDCS.ModeEnum.SelectingCross:
                        modeselection = RenderSelect.SelectingMode.CrossingWindowPolygon;
                        break;
                    case ActionGetLassoFromPointSelectDCS.ModeEnum.SelectingWindow:
                        modeselection = RenderSelect.SelectingMode.WindowPolygon;
                        break;
                    case ActionGetLassoFromPointSelectDCS.ModeEnum.Fence:
                        modeselection = RenderSelect.SelectingMode.Fence;
                        break;

                }
                // retpoints is a new collection holding the action's points, and the same points
                // drive Select.
                retpoints = new gPoints();
                retpoints.AddRange(action.retpts);
                retset = new vdSelection();
                retset.FreezeEvents = freezeSelectionEvents;
                retset.SetUnRegisterDocument(Layout.Document);
                retset.Select(modeselection, retpoints);
            }
            return err;
        }
        /// <summary>
        /// Public overloads always leave selection events unfrozen.
        /// </summary>
        public vdSelection getUserSelection()
        {
            return getUserSelection(null, false);
        }
        public vdSelection getUserSelection(vdSelection selset)
        {
            return getUserSelection(selset, false);
        }
        /// <summary>
        /// Runs the entity-selection action and returns its selection. Cancel, or a value that is
        /// not a vdSelection, gives null; any other status that comes with a selection still
        /// returns it.
        /// </summary>
        internal vdSelection getUserSelection(vdSelection selset,bool freezeSelectionEvents)
        {
            BaseAction saction = new ActionSelectEntities( Layout, selset, freezeSelectionEvents);
            Layout.ActionAdd(saction);
            StatusCode err = Layout.Document.ActionWaitToFinish(saction);
           
            vdSelection selectionSet = saction.Value as vdSelection;
            if (err == StatusCode.Cancel || selectionSet == null)
                return null;
            return selectionSet;
        }
        /// <summary>
        /// Displays selected entities and bases points that enable them to be edited with grips.
        /// </summary>
        /// <param name="selset">Selected entities.</param>
        /// <param name="selectionPolygon">
        /// Returns the selection polygon if a window or crossing window 
        /// or lasso selection take place.
        /// </param>
        /// <returns>
        /// null if the users cancels the selection request;
        /// otherwise it returns the selected entities.
        /// </returns>
        internal vdSelection getUserSelection(vdSelection selset,ref vdArray<gPoints> selectionPolygon)
        {
            // Grip-enabled selection. SelectionPolygon is copied to the caller before the cancel
            // test, so the polygon is set even when null is returned.
            ActionSelectEntitiesWithGrips saction = new ActionSelectEntitiesWithGrips( Layout, selset);
            Layout.ActionAdd(saction);
            StatusCode err = Layout.Document.ActionWaitToFinish(saction);

            vdSelection selectionSet = saction.Value as vdSelection;
            selectionPolygon = saction.SelectionPolygon;
            if (err == StatusCode.Cancel || selectionSet == null)
                return null;
            return selectionSet;
        }
        /// <summary>
        /// Runs a walk-through with the given step size and returns the action's status.
        /// </summary>
        public StatusCode getUserWalkThrough(double stepMoveMent)
        {
            WalkThroughAction action = new WalkThroughAction(mLayout,stepMoveMent);
            Layout.ActionAdd(action);

            return Layout.Document.ActionWaitToFinish(action);
        }
        /// <summary>
        /// the default orbit method manually 
        /// </summary>
        /// <param name="continuous_orbit">if true then you dont need to hold the orbit key and the routine will turn with a continuous motion</param>
        /// <returns></returns>
        public StatusCode getUserDynamicRotEx(bool continuous_orbit)
        {
                // The current zoom is added to history before the orbit starts, and the orbit
                // action's status is returned.
                Layout.Document.AddCurentZoomToHistory();
                MouseButtons orbkey=MouseButtons.Left;
                if (Layout.Document.OrbitActionKey != KeyWithMouseStroke.None)
                {
                    // Only the Left, Right and Middle bits of OrbitActionKey are kept, so extra
                    // key bits are dropped; Left is used when no orbit key is set.
                    orbkey = (MouseButtons)((int)Layout.Document.OrbitActionKey & (int)(MouseButtons.Left | MouseButtons.Right | MouseButtons.Middle));
                }
                ActionUserDynamicRot action = new ActionUserDynamicRot(Layout,continuous_orbit,orbkey);
                Layout.ActionAdd(action);
                return Layout.Document.ActionWaitToFinish(action);
        }
        public StatusCode getUserDynamicRot()
        {
            return getUserDynamicRotEx(false);
        }
        public void getUserPan()
        {
            // The pan is wrapped in a "PAN" undo group and a prompt. Zoom history is stored first,
            // the prompt is cleared with null after the wait, and then the group is closed. The
            // wait status is discarded.
            ActionPan action = new ActionPan(Layout);
            Layout.ActionAdd(action);
            Layout.Document.AddCurentZoomToHistory();
            Layout.Document.UndoHistory.StoreUndoGroup(true, "PAN");
            Layout.Document.Prompt("Click and Drag to Pan:");
            Layout.Document.ActionWaitToFinish(action);
            Layout.Document.Prompt(null);
            Layout.Document.UndoHistory.StoreUndoGroup(false, "PAN");
        }
        /// <summary>
        /// Shows selset on screen and waits for a keyword, using the stored keywords. Returns the
        /// string on Success and null otherwise.
        /// </summary>
        internal string getUserStringDrawSelection(vdSelection selset)
        {
            string ret = null;
            ActionDrawScreenSelection action = new ActionDrawScreenSelection(selset,Layout);
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            Layout.ActionAdd(action);
            // The second argument is false in this call only; every other prompt here uses the
            // one-argument form.
            StatusCode err = Layout.Document.ActionWaitToFinish(action, false);
            SetAcceptedStringValues(null, null);
            if (err == StatusCode.Success)
            {
                ret = (action.Value as string);
            }
            // The graphics control is refreshed on every outcome once the prompt is over.
            Layout.RefreshGraphicsControl(null);

            return ret;
        }

        /// <summary>
        /// Returns the entered string on Success. It returns null on any other status or when the
        /// value is not a string; keywords are cleared in either case.
        /// </summary>
        public string getUserString()
        {
            string val=null;
            ActionGetString action = new ActionGetString();
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
           
            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);
            if (err == StatusCode.Success)
            {
                val = action.Value as string;
            }

            return val;
        }

        /// <summary>
        /// retint stays 0 unless the status is Success and the value is an int. A Success carrying
        /// an accepted keyword string still returns Success with 0, so callers cannot tell that
        /// result from a typed 0.
        /// </summary>
        public StatusCode getUserInt(out int retint)
        {
            retint = 0;
            ActionGetInt action = new ActionGetInt();
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);
            if (err == StatusCode.Success)
            {
                if (action.Value is int)
                    retint = (int)action.Value;
            }

            return err;
        }

        /// <summary>
        /// Same rules as getUserInt: retvalue is 0.0 unless a double comes back with Success.
        /// </summary>
        public StatusCode getUserDouble(out double retvalue)
        {
            retvalue = 0;
            ActionGetReal action = new ActionGetReal();
            action.SetAcceptedStringValues(mUserStrings, mDefaultValue);
            Layout.ActionAdd(action);

            StatusCode err = Layout.Document.ActionWaitToFinish(action);
            SetAcceptedStringValues(null, null);
            if (err == StatusCode.Success)
            {
                if (action.Value is double)
                    retvalue = (double)action.Value;
            }
            return err;
        }

        /// <summary>
        /// Starts or stops zoom window with dynamic input value used to zoom in an out a secondary workspace DCS
        /// </summary>
        /// <param name="document"></param>
        /// <param name="MagnifierZoom"></param>
        /// <param name="MagnifierSize"></param>
        /// <param name="ExtraCancelKeyCode"></param>
        public void StartUserMagnifier(vdDocument document, int MagnifierZoom, int MagnifierSize, int ExtraCancelKeyCode)
        {
            // Returns without prompting when the document is null or when a magnifier is already
            // the overall active action, so a second one is never started on top of it.
            if (document == null) return;
            BaseAction overallAction = document.ActiveLayOut.OverAllActiveAction;
            if (overallAction != null && overallAction is ActionMagnifier) return;

            gPoint pt = ActionMagnifier.getUserMagnifierPoint(document, MagnifierZoom, MagnifierSize, ExtraCancelKeyCode);


            // The picked point goes on only when an action is active. It is sent as the text of
            // pt, parsed as typed input with the document's user matrix and units, and only if
            // that action is waiting for a point or is the layout's action manager.
            if (pt != null && overallAction != null)
            {
                if (overallAction.WaitingPoint || overallAction == document.ActiveLayOut.GetActionManager())
                    overallAction.Parse(pt.ToString(), document.User2WorldMatrix, document.lunits, document.aunits);
            }
        }
        /// <summary>
        /// Waits for a key press and unboxes action.Value straight to Keys without checking the
        /// wait status.
        /// </summary>
        public Keys getUserKeyValue()
        {
            ActionGetUserKey action = new ActionGetUserKey();
            Layout.ActionAdd(action);

            Layout.Document.ActionWaitToFinish(action);

            return (Keys)action.Value;
        }
    }
}
