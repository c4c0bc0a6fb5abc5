/*
 * A polyface mesh that carries a hatch pattern with its own scale, angle and origin. The pattern
 * is held as a private clone that already includes the current angle and scale, so the HatchScale
 * and HatchAngle setters transform that clone by the change rather than rebuilding it. Each setter
 * checks for an equal value, lets RaiseOnBeforeModify cancel the change, records history, applies
 * the change and then raises RaiseOnAfterModify. Pattern replacement, Update and Dispose call
 * ClearHatchPatternBinds, and Transformby folds the matrix rotation and XY scale into the hatch
 * before moving the mesh.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Runtime.InteropServices;

using MiviTro.Render;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using MiviTro.Professional.PropertyList;
using MiviTro.DrawElements;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// vdPolyfaceHatched entity.
    /// </summary>
    /// <remarks>
    /// This is a mesh object similar with vdPolyface having a lot of extra properties and method to support
    /// hatch pattern operations.
    /// </remarks>
    [ComVisibleAttribute(true), Guid("767EE241-2096-4967-A3C5-D791C1A0F8C4")]
        [ClassInterface(ClassInterfaceType.None),
     ComDefaultInterface(typeof(IvdPolyfaceHatched))]
    public class vdPolyfaceHatched : vdPolyface, IvdPolyfaceHatched, MiviTro.Render.ISupportedHatchPattern
    {
        public const string classname = "vdPolyfaceHatched";
        /// <summary>
        /// Runs the parameterless constructor first, then attaches the document and applies its
        /// defaults.
        /// </summary>
        public vdPolyfaceHatched(vdDocument doc)
            : this()
        {
            SetUnRegisterDocument(doc); setDocumentDefaults();
        }
        /// <summary>
        /// Private clone owned by this entity, already rotated by mhatchAngle and scaled by
        /// mhatchScale; null means no pattern.
        /// </summary>
        private vdHatchPattern mHatchPattern;
        /// <summary>
        /// Scale already applied to mHatchPattern; the default of 1 is not written by Serialize.
        /// </summary>
        private double mhatchScale = 1;
        /// <summary>
        /// Angle already applied to mHatchPattern; the default of 0 is not written by Serialize.
        /// </summary>
        private double mhatchAngle = 0;
        /// <summary>
        /// Set through HatchOrigin as a clone, and may be null.
        /// </summary>
        private gPoint mhatchOrigin;
        public vdPolyfaceHatched()
            : base()
        {
        }
        /// <summary>
        /// vdPolyface type.
        /// </summary>
        public override MeshType MeshDrawType
        {
            get
            {
                // Reported as COMPLEX whatever faces the mesh holds.
                return MeshType.COMPLEX;
            }
        }

        #region HatchScale
        /// <summary>
        /// Hatch pattern scale.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("HatchScale"), GlobalizedDescription("Get/Set the hatch scale of the object.")]
        public double HatchScale
        {
            get
            {
                return mhatchScale;
            }
            set
            {
                // AreEqualScale compares with a tolerance, so a value that is nearly the current
                // one changes nothing and raises no events.
                bool equalsto = (Globals.AreEqualScale(HatchScale, value));
                if (equalsto) return;
                // A handler returning false cancels the change, and no history is recorded.
                if (!RaiseOnBeforeModify("HatchScale", value)) return;
                AddHistory("HatchScale", value);
                // Scaling by the ratio keeps the cumulative scale equal to the new value: for an
                // old scale of 2 and a new one of 3, the pattern is scaled by 1.5. An angle
                // argument of 0 leaves its rotation alone.
                if (mHatchPattern != null)
                    mHatchPattern.Transform(0, value / mhatchScale);
                mhatchScale = value;
                RaiseOnAfterModify("HatchScale");
            }
        }
        #endregion

        #region HatchAngle
        /// <summary>
        /// Hatch pattern angle.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("HatchAngle"), GlobalizedDescription("Get/Set the hatch angle of the object.")]
        [TypeConverter(typeof(MiviTro.Geometry.DoubleAngularConverter))]
        public double HatchAngle
        {
            get
            {
                return mhatchAngle;
            }
            set
            {
                bool equalsto = (Globals.AreEqualAngle(HatchAngle, value));
                if (equalsto) return;
                if (!RaiseOnBeforeModify("HatchAngle", value)) return;
                AddHistory("HatchAngle", value);
                // Rotates by the difference only: going from 30 to 45 rotates the pattern by 15,
                // with a scale factor of 1.
                if (mHatchPattern != null)
                    mHatchPattern.Transform(value - mhatchAngle, 1);
                mhatchAngle = value;
                RaiseOnAfterModify("HatchAngle");
            }
        }
        #endregion

        #region HatchOrigin
        /// <summary>
        /// Hatch origin (insertion point of border).
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("HatchOrigin"), GlobalizedDescription("Controls the starting location of hatch pattern generation.")]
        [System.ComponentModel.Editor(typeof(vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        public gPoint HatchOrigin
        {
            get
            {
                return mhatchOrigin;
            }
            set
            {
                // Treated as equal when both are the same reference, including both null, or when
                // the coordinates match. A null current origin with a non-null value falls through
                // to the assignment.
                bool equalsto = (HatchOrigin == value) || (HatchOrigin != null && HatchOrigin.AreEqual(value));
                if (equalsto) return;
                if (!RaiseOnBeforeModify("HatchOrigin", value)) return;
                AddHistory("HatchOrigin", value);
                // The point is cloned, so later changes to the caller's gPoint do not move the
                // hatch origin.
                if (value != null)
                    mhatchOrigin = value.Clone() as gPoint;
                else
                    mhatchOrigin = value;
                RaiseOnAfterModify("HatchOrigin");
            }
        }
        #endregion

        #region HatchPattern
        /// <summary>
        /// The hatch pattern when FillMode is VdFillPattern.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Professional.vdPrimaries.HatchPatternTypeConverterNoExpand)), GlobalizedCategory("Misc"), GlobalizedDisplayName("HatchPattern"), GlobalizedDescription("Get/Set the hatch pattern when fillmode is VdFillModePattern.")]
        public vdHatchPattern HatchPattern
        {
            get { return mHatchPattern; }
            set
            {
                // This is a reference comparison only, so an equal but distinct pattern is still
                // cloned and assigned.
                if (HatchPattern == value) return;
                if (!RaiseOnBeforeModify("HatchPattern", value)) return;
                AddHistory("HatchPattern", value);
                // Clears the binds of the outgoing pattern before it is replaced.
                ClearHatchPatternBinds();
                if (value == null)
                    mHatchPattern = null;
                else
                {
                    mHatchPattern = value.Clone(null) as vdHatchPattern;
                    // The fresh clone gets the current angle and scale so that it matches the
                    // stored fields. Later setter changes are applied relative to this state.
                    mHatchPattern.Transform(mhatchAngle, mhatchScale);
                    mHatchPattern.SetUnRegisterDocument(Document);
                }
                RaiseOnAfterModify("HatchPattern");
            }
        }
        private void ClearHatchPatternBinds()
        {
            // Does nothing when there is no pattern; otherwise calls UpdateBinds(true) on its
            // grPattern.
            if (mHatchPattern == null) return;
            mHatchPattern.mgrPattern.UpdateBinds(true);
        }
        /// <summary>
        /// Returns the grHatchPattern member of the hatch pattern.
        /// </summary>
        [Browsable(false)]
        public grPattern GrHatchPattern
        {
            get
            {
                if (mHatchPattern == null) return null;
                return mHatchPattern.mgrPattern;
            }
        }
        #endregion
        #region overrides
        public override void MatchProperties(vdObjects.vdPrimary _from, vdObjects.vdDocument thisdocument)
        {
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            vdPolyfaceHatched pattern = _from as vdPolyfaceHatched;
            // A source that is not a vdPolyfaceHatched contributes only the base properties.
            if (pattern == null) return;
            // Fields are set directly rather than through the properties, so no history or modify
            // events are raised for them and the old pattern is not transformed. The HatchPattern
            // assignment below clones the source pattern with the default angle and scale, and the
            // source values are copied after it.
            mhatchScale = 1;
            mhatchAngle = 0;
            // The source's gPoint reference is taken directly, not cloned, so both entities share
            // the same instance.
            mhatchOrigin = pattern.mhatchOrigin;
            // The source's pattern already holds the source's angle and scale, so its clone
            // needs no further transform.
            HatchPattern = pattern.HatchPattern;
            // Example: for a source scale of 2 and an angle of 30, the setter clones the source
            // pattern with a transform of (0, 1), which leaves it as it is. The fields then become
            // 2 and 30, matching that clone.
            mhatchScale = pattern.mhatchScale;
            mhatchAngle = pattern.mhatchAngle;
        }
        public override void Dispose()
        {
            base.Dispose();
            // Clears the pattern binds after the base disposal.
            ClearHatchPatternBinds();
            vdDocument mdoc = Owner as vdDocument;
        }
        public override void Update()
        {
            base.Update();
            // Every Update also clears the pattern binds, after the base update has run.
            ClearHatchPatternBinds();
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // The pattern is written even when null, while scale and angle are written only when
            // they differ from 1 and 0. On load, missing fields keep their initializer values.
            serializer.Serialize(mHatchPattern, "HatchPattern");
            if (mhatchScale != 1)
                serializer.Serialize(mhatchScale, "HatchScale");
            if (mhatchAngle != 0)
                serializer.Serialize(mhatchAngle, "HatchAngle");
            serializer.Serialize(mhatchOrigin, "HatchOrigin");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Base fields are tried first; unknown names return false.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            // Assigned without any transform, since the saved pattern was written already rotated
            // and scaled by the saved angle and scale.
            if (fieldname == "HatchPattern")
                mHatchPattern = (vdHatchPattern)value;
            else if (fieldname == "HatchScale")
                mhatchScale = (double)value;
            else if (fieldname == "HatchAngle")
                mhatchAngle = (double)value;
            else if (fieldname == "HatchOrigin")
                mhatchOrigin = (gPoint)value;
            else return false;
            return true;
        }
        /// <summary>
        /// The explode method.
        /// </summary>
        public override vdEntities Explode()
        {
            // The result holds a single vdPolyface whose properties come from
            // vdPolyface.MatchProperties, with this entity as the source.
            vdEntities retVal = new vdEntities();
            retVal.SetUnRegisterDocument(Document);
            // Undo recording is switched off while the copy is built and restored by PopEnable;
            // with no document, both calls are skipped.
            Document?.UndoHistory.PushEnable(false);
            vdPolyface pol = new vdPolyface();
            pol.MatchProperties(this, Document);
            retVal.AddItem(pol);
            Document?.UndoHistory.PopEnable();

            return retVal;
        }
        /// <summary>
        /// Transforms the entity with the given matrix.
        /// </summary>
        /// <param name="mat">Matrix to transform the entity.</param>
        public override void Transformby(Matrix mat)
        {
            // Angle and scale go through the properties, so the pattern clone is rotated and
            // scaled and history is recorded before the mesh itself moves. A matrix that rotates
            // by r and scales by s adds r to HatchAngle and multiplies HatchScale by s.
            // HatchOrigin is not changed here.
            MatrixProperties matprop = mat.Properties;
            var sf = matprop.GetScaleXY();
            var rot = matprop.Zangle;
            HatchAngle += rot;
            HatchScale *= sf;
            base.Transformby(mat);
        }
        #endregion
    }
}
