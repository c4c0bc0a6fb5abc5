/*
 * Holds a named value attached to a drawing object, whose Deleted, Name, PropValue and TransformID
 * setters raise before- and after-modify events and record history. TransformID decides how
 * Transformby adapts a double or gPoint value when a matrix is applied. CopyFrom and Clone copy
 * through those setters and clone values that can be cloned. SetDocument and GetTableDependecies
 * reach into the value when it is itself a vdBaseObject. Serialization writes the name and value,
 * and writes the transform id only when it is not None.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Represents an extended properties, a value tied any vdPrimary object
    /// </summary>
    [ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdXProperty))]
	[Guid("907FF432-9BDB-4E00-BD3B-0277F481C3C0")]
    public class vdXProperty : vdBaseObject, ICloneable, IvdDeleted, IvdXProperty
	{
        public const string classname = "vdXProperty";
        [TypeConverter(typeof(EnumTypeConverter))]
        [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
		public enum TransformationType
		{
			/// <summary>
			/// None leaves the value untouched in Transformby and is not written by Serialize.
			/// </summary>
			None = 0,
			WorldSpacePosition = 1,
			WorldSpaceDisplacement = 2,
			WorldDirection = 4,
            WorldSpaceScale = 8,
            WorldSpaceDist=16,
            /// <summary>The value is not transformed; same as None.</summary>
            Default = None,
		}

        public vdXProperty()
        {
        }

        public override void Dispose()
        {
            base.Dispose();
            if (Owner != null)//the memory is controlled by the document
                return;
            // A free property drops its value reference here; an owned one keeps it.
            mValue = null;
        }

        private TransformationType mTransformId;
		/// <summary>
		/// A new property is named "Unknown" until renamed.
		/// </summary>
		private string mName = "Unknown";
		private object mValue;
		private bool mDeleted;

        private bool mVisibleOnForms = true;

        [Browsable(false)]
        public bool Deleted
        {
            get
            {
                return mDeleted;
            }
            set
            {
                // Setting the current value returns without events or history, and a vetoing
                // before-modify handler stops the change.
                if (mDeleted == value) return;
                if (!RaiseOnBeforeModify("Deleted", value)) return;
                AddHistory("Deleted", value);
                mDeleted = value;
                RaiseOnAfterModify("Deleted");
            }
        }

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Name")]
        [GlobalizedDescription("Get/Set the name of the vdXproperty object.")]
        [ScriptSerialize(SortId=1)]
        public string Name
        {
            // A null name reads back as "Unknown".
            get { if (mName == null) mName = "Unknown"; return mName; }
            set
            {
                // The comparison ignores case, so renaming "Color" to "COLOR" does nothing and
                // only changes of more than case are applied.
                if (String.Compare(value, mName, StringComparison.InvariantCultureIgnoreCase) == 0) return;
                if (!RaiseOnBeforeModify("Name", value)) return;
                // The owning collection is told before mName changes, because Name still returns
                // the old key here.
                if (Owner != null && Owner is vdXProperties)
                    (Owner as vdXProperties).DictRename(this, Name, value);
                AddHistory("Name", value);
                if (value == null) mName = null;
                else mName = new String(value.ToCharArray());
                RaiseOnAfterModify("Name");
            }
        }

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("PropValue")]
        [GlobalizedDescription("Get/Set the Value of the vdXproperty object.")]
        [ScriptSerialize(SortId = 2)]
        public object PropValue
        {
            get { return mValue; }
            set
            {
                // There is no equality check, so assigning the same value still raises events and
                // adds history.
                if (!RaiseOnBeforeModify("PropValue", value)) return;
                AddHistory("PropValue", value);
                mValue = value;
                RaiseOnAfterModify("PropValue");
            }
        }

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TransformID")]
        [GlobalizedDescription("Get/Set the type of the vdXproperty object.")]
        public TransformationType TransformID
        {
            get
            {
                return mTransformId;
            }
            set
            {

                if (!RaiseOnBeforeModify("TransformID", value)) return;
                AddHistory("TransformID", value);
                mTransformId = value;
                RaiseOnAfterModify("TransformID");
            }
        }

        /// <summary>
        /// A plain field with no events, no history and no serialization in this class.
        /// </summary>
        public bool VisibleOnForms
        {
            get { return mVisibleOnForms; }
            set { mVisibleOnForms = value; }
        }

        public bool IsTableObjectDependOn(vdPrimary table)
        {
            // PropValue is typed object, so this is a reference comparison with the table.
            if (PropValue == table)
                return true;
            return false;
        }

		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			base.GetTableDependecies(args);
			if (args.IsObjectFound) 
                return;
            if (Deleted)
                return;
			// The value itself is registered as a dependency before any recursion into it.
			args.AddItem(PropValue);

            if (PropValue is vdBaseObject)
                (PropValue as vdBaseObject).GetTableDependecies(args);

		}

		public void CopyFrom(vdXProperty From)
		{
			// Each assignment goes through a setter, so the target raises modify events and
			// records history for every field.
			TransformID = From.TransformID;
			Name = From.Name;
			Deleted = From.Deleted;
			// ICloneable is tested first. vdEntities is cloned only if it is not ICloneable, and
			// any other reference value is shared between source and copy.
			if (From.PropValue is ICloneable)
				PropValue = ((ICloneable)From.PropValue).Clone();
            else if (From.PropValue is vdEntities)
                PropValue = ((vdEntities)From.PropValue).Clone();
            else
                PropValue = From.PropValue;
        }

        public object Clone()
		{
			vdXProperty objnew = new vdXProperty();
			objnew.CopyFrom(this);
			return objnew;
		}

		public override String ToString()
		{
			// A property named "Width" holding 2.5 prints as "Width=(2.5)".
			return this.Name.ToString() + "=(" + (PropValue == null ? "null" : PropValue.ToString()) + ")";
		}
        /// <summary>
        /// Transform by matrix the type of the value.
        /// </summary>
		public void Transformby(Matrix mat)
		{
			if (TransformID == TransformationType.None) return;

			if (!(PropValue is double) && !(PropValue is gPoint))
				return;

			// A unit matrix changes nothing, so the value is left as is.
			if (mat.IsUnitMatrix()) return;
			MatrixProperties prop = mat.Properties;
			// A double is scaled by the x scale only when x and y scales are equal, for any
			// non-None id: scales (2,2) turn 3 into 6, while scales (2,3) leave it unchanged.
			if (PropValue is double && Globals.AreEqual(prop.Scales.x, prop.Scales.y, Globals.DefaultScaleEquality))
			{
				PropValue=(double)PropValue * prop.Scales.x;
				return;
			}

			if (PropValue is gPoint)
			{
				// A position takes the full transform, including translation.
				if (TransformID == TransformationType.WorldSpacePosition)
				{
					PropValue = mat.Transform((gPoint)PropValue);
					return;
				}
				if (TransformID == TransformationType.WorldDirection)
				{
					Vector vec = new Vector((gPoint)PropValue);
					mat.TransformVector(vec);  
					// The transformed direction is reduced to unit length.
					vec.Normalize();
					PropValue = new gPoint(vec);
					return;
				}
				if (TransformID == TransformationType.WorldSpaceDisplacement)
				{
					// The copy with a zeroed offset drops translation without altering the
					// caller's matrix: a pure move by (10,0,0) leaves (1,2,0) unchanged. Other
					// ids, including WorldSpaceScale, WorldSpaceDist and combined flags, leave a
					// gPoint unchanged.
					Matrix mat2 = new Matrix(mat);
					mat2.Offset = new gPoint();
					PropValue = mat2.Transform((gPoint)PropValue);
					return;
				}

			}
		}
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            // The value is moved to the same document as the property.
            if (PropValue != null && PropValue is vdBaseObject)
                (PropValue as vdBaseObject).SetDocument(document, isDocumentUnregister);
            return true;
        }
        #region serialization

        public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);

            serializer.Serialize(mName, "Name");

            serializer.Serialize(mValue, "PropValue");

			// A missing "mTransformId" entry reads back as the field's default, None.
			if (mTransformId != 0)
				serializer.Serialize(mTransformId, "mTransformId");

		}

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            // Fields are set directly, so loading raises no events, adds no history and does not
            // update an owning dictionary. The keys must match those used by Serialize.
            if (fieldname == "Name")
                mName = (string)value;
            else if (fieldname == "PropValue")
                mValue = value;
            else if (fieldname == "mTransformId")
                mTransformId = (TransformationType)value;
            else
                return false;
            return true;
        }
        #endregion
    }
}
