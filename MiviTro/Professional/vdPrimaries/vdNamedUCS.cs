using MiviTro.Geometry;
using MiviTro.Serialize;

using MiviTro.Professional.Utilities;
using MiviTro.Professional.Exceptions;

using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Generics;
using System;
using MiviTro.Professional.vdFigures;
using System.ComponentModel;
using MiviTro.Render;
using System.Drawing.Design;
using System.Drawing.Imaging;
using System.Drawing.Text;
using MiviTro.Professional.Components;
using MiviTro.Actions;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdPrimaries
{
	/// <summary>
	/// Represents a NamedUCS.
	/// </summary>
	/// <remarks>Named UCS are saved in <see cref="vdNamedUCSs">vdNamedUCSs</see> collection that is contained in 
	/// <see cref="MiviTro.Professional.vdObjects.vdDocument">vdDocument</see> object.<br></br>
	/// To create a new Named UCS you must follow these steps:<br></br>
	/// 1. Create a new instance of vdNamedUCS.<br></br>
	/// 2. Set the properties of Name, Description and UCSMatrix.<br></br>
	/// 3. Add the Named UCS to the NamedUCSs collection of the document.<br></br>
	/// </remarks>
    [ComVisible(true)]
    [ClassInterface( ClassInterfaceType.None )]
    [ComDefaultInterfaceAttribute(typeof(IvdNamedUCS))]
    [Guid("8493B3AE-0F20-44e7-9175-A9C5D6BBFC54")]

    public class vdNamedUCS : vdPrimary, IvdNamedUCS
	{
        public const string classname = "vdNamedUCS";
		private string mName;
		private string mDescription;
		Matrix mUCSMatrix = new Matrix();
		/// <summary>
		/// Constructs a new instance of the class 'vdNamedUCS'.
		/// </summary>
        /// <param name="doc">The document that will host the new vdNamedUCS.</param>
		public vdNamedUCS(vdDocument doc)
            :this()
		{
            // The document is attached without registering this object in it.
            this.SetUnRegisterDocument(doc);
		}
		/// <summary>
		/// Constructs a new instance of the class 'vdNamedUCS'.
		/// </summary>
		public vdNamedUCS(vdDocument doc, string name):
			this(doc)
		{
			Name = name;
		}
		/// <summary>
		/// Constructs a new instance of the class 'vdNamedUCS'.
		/// </summary>
		public vdNamedUCS()
		{
		}
		/// <summary>
		/// Constructs a new instance of the class 'vdNamedUCS'.
		/// </summary>
		/// <param name="name">The name of the new vdNamedUCS.</param>
		public vdNamedUCS(string name)
		{
			// The field is set directly, so the name is not checked, no history is recorded and no
			// event is raised.
			mName = name;
		}
		/// <summary>
		/// Constructs a new instance of the class 'vdNamedUCS'.
		/// </summary>
        /// <param name="item">The source vdNamedUCS.</param>
		public vdNamedUCS(vdNamedUCS item)
		{
			// The source's own document is used as the target document, and the copy goes through
			// the property setters.
			this.MatchProperties(item, item.Document);
		}
        ///<summary>
        ///Gets or sets the name of the named UCS.
        ///</summary>
		public string Name
		{
			get
			{
				// A null name reads as "Anonymous", and this default is then stored in the field.
				if (mName == null)
					mName = "Anonymous";
				return mName;
			}
			set
			{
				if (string.Compare(value, mName, StringComparison.InvariantCulture)==0)
					return;
				if (RaiseOnBeforeModify("Name", value) == false)
					return;
				// Validity is checked only after the before-modify event has allowed the change,
				// and an invalid name throws instead of being ignored.
				if(InvalidTableNameException.IsTableNameValid(value)==false)
					throw new InvalidTableNameException();
				// Within a vdNamedUCSs, a name used by another item is rejected; finding this same
				// item by the name is allowed.
				if (Owner != null && Owner is vdNamedUCSs)
				{
					vdNamedUCS ucs = (Owner as vdNamedUCSs).FindName(value);
					if (ucs!=null && ucs!=this)
						throw new CannotRenameException(value);
				}
				AddHistory("Name", value);
				if (value == null)
					mName = null;
				else
					mName = new string(value.ToCharArray());
				RaiseOnAfterModify("Name");
			}
		}
        ///<summary>
        ///Gets or sets the description of the named UCS.
        ///</summary>
		public string Description
		{
			get
			{
				// A null description reads as an empty string and is stored that way.
				if (mDescription == null)
					mDescription = "";
				return mDescription;
			}
			set
			{
				if (mDescription == value) return;
				if (RaiseOnBeforeModify("Description", value) == false)
					return;
				AddHistory("Description", value);
				if (value == null)
					mDescription = null;
				else
					mDescription = new string(value.ToCharArray());
				RaiseOnAfterModify("Description");
			}
		}
        ///<summary>
        ///Gets or sets the transformation matrix to World coordinates.
        ///</summary>
		public Matrix UCSMatrix
		{
			get
			{
				return mUCSMatrix;
			}
			set
			{
                // An equal matrix is ignored, so no history is recorded.
                if (this.UCSMatrix.Equals(value))
					return;
				if (RaiseOnBeforeModify("UCSMatrix", value) == false)
					return;
				AddHistory("UCSMatrix", value);
				// The value is copied into the existing matrix, so any caller holding the returned
				// UCSMatrix sees the change.
				this.mUCSMatrix.CopyFrom(value);
				RaiseOnAfterModify("UCSMatrix");
			}
		}
		/// <summary>
		/// set the named UCS
		/// </summary>
		/// <param name="origin">The origin of the UCS.</param>
		/// <param name="xdir">The X direction of the UCS.</param>
		/// <param name="ydir">The Y direction of the UCS.</param>
		public void SetNamedUCS(gPoint origin, Vector xdir, Vector ydir)
		{
			// This writes the matrix directly, with no history or modify events.
			mUCSMatrix.SetFrom(origin,xdir,ydir);
		}
		/// <summary>
		/// set the named UCS from points
		/// </summary>
		/// <param name="origin">The origin of the UCS.</param>
		/// <param name="xdir">A point on the X axis of the UCS.</param>
		/// <param name="ydir">A point on the Y axis of the UCS.</param>
		public void SetNamedUCS(gPoint origin, gPoint xdir, gPoint ydir)
		{
			// Both directions are normalized from origin-relative points. For example, origin
			// (1,1,0) and x point (3,1,0) give x direction (1,0,0).
			Vector xx = new Vector(xdir - origin);
			xx.Normalize();
			Vector yy = new Vector(ydir - origin);
			yy.Normalize();
			SetNamedUCS(origin, xx, yy);
		}
		/// <summary>
		/// set the named UCS from layout
		/// </summary>
		/// <param name="layout">The layout whose user coordinate system is copied.</param>
		public void SetNamedUCS(vdLayout layout)
		{
			// The layout's world-to-user matrix is copied in, and no history is recorded.
			this.mUCSMatrix.CopyFrom(layout.World2UserMatrix);
		}
        /// <summary>
		/// DeSerializes this object.
		/// </summary>
		/// <remarks>
		/// This method is called from document internaly to deserialize this object from the file. 
		/// </remarks>
		/// <param name="deserializer">The deserializer class that does the actual deserialization job.</param>
		/// <param name="fieldname">The deserializer class that does the actual deserialization job.</param>
		/// <param name="value">The deserializer class that does the actual deserialization job.</param>
		/// <returns>True if successful false if not.</returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, Object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "Name")
            {
                this.mName = (string)value;
            }
            else if (fieldname == "Description")
            {
                this.mDescription = (string)value;
            }
            else if (fieldname == "UCSMatrix")
            {
                // The deserialized matrix replaces the field instance instead of being copied into
                // it.
                this.mUCSMatrix = (Matrix)value;
            }
            else
                return false;
            return true;
        }
        /// <summary>
		/// Serializes this object.
		/// </summary>
		/// <remarks>
		/// This method is called from document internaly to serialize this object in the file.
		/// </remarks>
		/// <param name="serializer">The serializer class that does the actual serialization job.</param>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(this.mName, "Name");
            serializer.Serialize(this.mDescription, "Description");
            // A unit matrix is not written; on load the field then keeps its initial new Matrix().
            if (!this.UCSMatrix.IsUnitMatrix())
                serializer.Serialize(this.UCSMatrix, "UCSMatrix");
        }

        public override void MatchProperties(vdPrimary from, vdDocument thisdocument)
        {
            // Copying from itself is skipped, so no events or history are raised.
            if (this == from) return;
            base.MatchProperties(from, thisdocument);
            vdNamedUCS namedUCS = from as vdNamedUCS;
            if (namedUCS == null)
                return;
            this.Name = namedUCS.Name;
            this.Description = namedUCS.Description;
            this.UCSMatrix.CopyFrom(namedUCS.UCSMatrix);
        }
        public override void InitializeProperties()
        {
            // These setters raise events and record history like any other change.
            this.Name = "Unonymus";
            this.Description = "";
            this.UCSMatrix = new Matrix();
            base.InitializeProperties();
        }
        public override string ToString()
        {
            return this.Name;
        }
    }
}
