using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Collections;

namespace IxreNia
{
    /// <summary>
    ///Automation Interface of the Insert entity.
    /// </summary>
    [ComVisible(true)]
    [GuidAttribute("E440ED37-0F36-48cb-BBA9-E3045800DDDC")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdInsert))]
    public class cvdInsert : cvdFigure
     
        , IxveVo.vdInsert
        , System.Collections.IEnumerable
    {
        /// <summary>
        /// A .NET Wrapper of the native insert entity.
        /// </summary>
        internal MiviTro.Professional.vdFigures.vdInsert Wrapper { get { return mObj as MiviTro.Professional.vdFigures.vdInsert; } }

        /// <summary>
        /// The insert wrapper stores the native insert itself.
        /// </summary>
        internal cvdInsert(MiviTro.Professional.vdFigures.vdInsert wrapObj)
            : base()
        {
            mObj = wrapObj; 
        }

        #region vdInsert Members

        /// <summary>
        /// Overriden <see cref="cvdFigure.ExtrusionVector"/>.
        /// </summary>
        public override object ExtrusionVector
        {
            get
            {
                // An insert keeps its own extrusion vector, unlike the base class.
                return Variants.GPoint2Variant(Wrapper.ExtrusionVector);
            }
            set
            {
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }

        /// <summary>
        /// Each read returns a new wrapper around the attribute at this position.
        /// </summary>
        public IxveVo.vdAttrib this [ int Index ] 
        {
            get
            {
                return new cvdAttrib(Wrapper.Attributes[Index]);
            }
        }
        /// <summary>
        /// Returns or set a <see cref="MiviTro.Geometry.gPoint"/> value that specifies the X,Y,Z insertion coordinates.
        /// </summary>
        public object InsertionPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.InsertionPoint);
            }
            set
            {
                // The point comes in as a variant.
                Wrapper.InsertionPoint =Variants.Variant2GPoint(value);
                
            }
        }
        /// <summary>
        /// Returns or sets the scale factor of the block insert in the x-axis direction respectively.
        /// </summary>
        public double Xscale
        {
            get
            {
                return Wrapper.Xscale;
            }
            set
            {
                Wrapper.Xscale = value;
            }
        }
        /// <summary>
        /// Returns or sets the scale factor of the block insert in the y-axis direction respectively.
        /// </summary>
        public double Yscale
        {
            get
            {
                return Wrapper.Yscale;
            }
            set
            {
                Wrapper.Yscale = value;
            }
        }
        /// <summary>
        /// Returns or sets the rotation angle around the vdInsert base point
        /// </summary>
        public double Rotation
        {
            get
            {
                return Wrapper.Rotation;
            }
            set
            {
                Wrapper.Rotation = value;
            }
        }
        /// <summary>
        /// Returns or sets the name of the referenced block.
        /// </summary>
        public string BlockName
        {
            get
            {
                // An insert with no block reports an empty name.
                if (Wrapper.Block == null) return "";
                return Wrapper.Block.Name;
            }
            set
            {
                // Only a block already defined in the document can be assigned; an unknown name is
                // ignored without an error.
                MiviTro.Professional.vdPrimaries.vdBlock block = Wrapper.Document.Blocks.FindName(value);
                if (block != null)
                    Wrapper.Block = block;
            }
        }
        /// <summary>
        /// Returns the number of block's attribute variables.
        /// </summary>
        public int Count
        {
            get
            {
                // Counts the attributes held by this insert.
                return Wrapper.Attributes.Count;
            }
        }
        /// <summary>
        /// Returns the total number of attributes in the block.
        /// </summary>
        /// <returns>The total number of attributes in the block.</returns>
        public int GetNumOfAttributes()
        {
            // Returns the same value as Count.
            return Wrapper.Attributes.Count;
        }

        /// <summary>
        ///Sets the value of the specified attribute for the block.
        /// </summary>
        /// <param name="TagString">Name of the attribute to set.</param>
        /// <param name="ValueString">The block's attribute variable.</param>
        /// <returns>True if successful, or false if an unknown name is given.</returns>
        public bool SetAttribValue(string TagString, string ValueString)
        {
            // Returns false for an unknown tag instead of throwing.
            return Wrapper.SetAttribValue(TagString, ValueString);
        }
        /// <summary>
        /// Returns the a block's attribute name, where Index specifies which attribute name to return. 
        /// </summary>
        /// <param name="Index">Index that specifies which attribute name to return</param>
        /// <returns>The attribute name, or a zero-length string "" if the attribute does not exist.</returns>
        public string GetAttribTagItem(short Index)
        {
            // A missing attribute is checked for null and then reported as an empty string.
            MiviTro.Professional.vdFigures.vdAttrib attrib =Wrapper.Attributes[Index];
            if (attrib == null) return "";
            return attrib.TagString;
        }
        /// <summary>
        /// Returns the value of the specified attribute.
        /// </summary>
        /// <param name="TagString">The attribute name.</param>
        /// <returns>The value of the attribute, if found.</returns>
        public string  GetAttribValue(string TagString)
        {
            // A tag with no match returns an empty string, so an empty value and a missing tag
            // look the same.
            MiviTro.Professional.vdFigures.vdAttrib attrib = Wrapper.Attributes.FindTagName(TagString);
            if (attrib == null) return "";
            return attrib.ValueString;
        }
        /// <summary>
        /// Returns or sets the scale factor of the block insert in the z-axis direction.
        /// </summary>
        public double Zscale
        {
            get
            {
                return Wrapper.Zscale;
            }
            set
            {
                Wrapper.Zscale = value;
            }
        }
        /// <summary>
        /// Returns a <see cref="IxreNia.cvdmatrix"/> object that is the coordinate-conversion matrix for the block insert.
        /// </summary>
        public IxveVo.vdmatrix TransformMatrix
        {
            get
            {
                // The matrix is the insert's ECS matrix, wrapped in a new object on each read.
                return new cvdmatrix(Wrapper.ECSMatrix);
            }
        }
        #endregion

        #region IEnumerable Members
        /// <summary>
        /// Implements <see cref="System.Collections.IEnumerable"/> interface,to allow enumeration of all attributes defined in a block.For example,
        /// <para>foreach(vdAttrib attrib in inset)){...}</para> 
        /// </summary>
        /// <returns></returns>
        public IEnumerator GetEnumerator()
        {
            // The attributes are copied into a snapshot array first, so the enumerator does not
            // follow later changes to the collection.
            int index = 0;
            Array tmpArray = Array.CreateInstance(typeof(object),Wrapper.Attributes.Count);
            foreach (object obj in Wrapper.Attributes)
            {
                // Each entry must be a native attribute for this cast to work.
                object obj2 = new cvdAttrib((MiviTro.Professional.vdFigures.vdAttrib) obj);
                tmpArray.SetValue(obj2, index);
                ++index;
            }
            return tmpArray.GetEnumerator();
        }
        #endregion
    }
}
