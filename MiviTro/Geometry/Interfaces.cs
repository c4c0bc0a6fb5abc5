using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;

using System.Runtime.InteropServices;
using System.Xml.Serialization;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;

namespace MiviTro.Geometry
{
    /// <summary>
    /// Interface for the Matrix object
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("1F685041-3892-4571-A74E-C91E3B7CF265")]
    public interface IMatrix
    {
        /// <summary>
        /// Gets/Sets the element at row 0, column 0.
        /// </summary>
        double A00 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 0, column 1.
        /// </summary>
        double A01 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 0, column 2.
        /// </summary>
        double A02 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 0, column 3.
        /// </summary>
        double A03 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 1, column 0.
        /// </summary>
        double A10 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 1, column 1.
        /// </summary>
        double A11 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 1, column 2.
        /// </summary>
        double A12 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 1, column 3.
        /// </summary>
        double A13 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 2, column 0.
        /// </summary>
        double A20 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 2, column 1.
        /// </summary>
        double A21 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 2, column 2.
        /// </summary>
        double A22 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 2, column 3.
        /// </summary>
        double A23 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 3, column 0.
        /// </summary>
        double A30 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 3, column 1.
        /// </summary>
        double A31 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 3, column 2.
        /// </summary>
        double A32 { get; set; }
        /// <summary>
        /// Gets/Sets the element at row 3, column 3.
        /// </summary>
        double A33 { get; set; }

        /// <summary>
        /// Initializes this matrix as a transformation from object to world coordinate system
        /// </summary>
        /// <param name="origin">The origin of the coordinate system</param>
        /// <param name="xdir">The x axis of the coordinate system</param>
        /// <param name="ydir">The y axis of the coordinate system</param>
        void SetFrom(gPoint origin, Vector xdir, Vector ydir);
        /// <summary>
        ///  Applies an ECS to WCS transformation to the existing matrix.
        /// </summary>
        void ApplyECS2WCS(Vector _zAxis);
        /// <summary>
        ///  Applies an WCS to ECS transformation to the existing matrix.
        /// </summary>
        void ApplyWCS2ECS(Vector zAxis);

        /// <summary>
        /// Copies the content of the given vdMatrix to this one.
        /// </summary>
        /// <param name="m">the input vdMatrix</param>
        void CopyFrom(Matrix m);
        /// <summary>
        /// Computes the vdMatrix determinant.
        /// </summary>
        /// <returns>the determinant.</returns>
        double Determinant();
        /// <summary>
        /// Returns a vdMatrix that is the inversion of the existing vdMatrix.
        /// </summary>
        /// <returns>vdMatrix the inverted vdMatrix.</returns>
        Matrix GetInvertion();
        /// <summary>
        /// Makes the existing matrix identity
        /// </summary>
        void IdentityMatrix();
        /// <summary>
        /// Inverts the existing vdMatrix.
        /// </summary>
        void Invert();
        /// <summary>
        /// Checks if given vdMatrix is nearly equal to this vdMatrix
        /// </summary>
        /// <param name="m">The tested vdMatrix</param>
        /// <param name="equality">the equality test</param>
        /// <returns></returns>
        bool IsEqualMatrix(Matrix m, double equality);
        /// <summary>
        /// Checks if the vdMatrix is identity.
        /// </summary>
        /// <returns></returns>
        bool IsUnitMatrix();
        /// <summary>
        /// Multiplies given matrix with the existing vdMatrix
        /// </summary>
        /// <param name="m2"></param>
        void Multiply(Matrix m2);
        /// <summary>
        /// Sets/Gets the translation part of the vdMatrix as a gPoint.
        /// </summary>
        gPoint Offset
        {
            // The setter replaces only the translation part of the matrix. The rotation, scale and
            // shear terms are left as they are.
            set;
            get;
        }
        /// <summary>
        /// Computes the translation, scale, rotation and shear properties of the existing vdMatrix.
        /// </summary>
        MatrixProperties Properties
        {
            // Properties is read-only and derived from the current matrix elements. It has to be
            // read again after any change to the matrix.
            get;
        }
        /// <summary>
        /// Applies a rotation about X axis to the existing matrix.
        /// </summary>
        /// <param name="rads">the angle of rotation in radians.</param>
        void RotateXMatrix(double rads);
        /// <summary>
        /// Applies a rotation about Y axis the existing matrix.
        /// </summary>
        /// <param name="rads">the angle of rotation in radians.</param>
        void RotateYMatrix(double rads);
        /// <summary>
        /// Applies a rotation about Z axis the existing matrix.
        /// </summary>
        /// <param name="rads">the angle of rotation in radians.</param>
        void RotateZMatrix(double rads);
        /// <summary>
        /// Applies a scale to the existing matrix.
        /// </summary>
        /// <param name="a">scale in x.</param>
        /// <param name="b">scale in y.</param>
        /// <param name="c">scale in z.</param>
        void ScaleMatrix(double a, double b, double c);
        /// <summary>
        /// Applies a shear to the transformation.
        /// </summary>
        /// <param name="Sx">shear in x.</param>
        /// <param name="Sy">shear in y.</param>
        void Shear(double Sx, double Sy);

        /// <summary>
        /// Computes a string representation for the existing matrix
        /// </summary>
        /// <returns></returns>
        string ToString();
        /// <summary>
        /// Computes a string representation for the existing matrix by using the given string format
        /// </summary>
        /// <param name="format">The string format to use</param>
        /// <returns></returns>
        string ToString(string format);

        /// <summary>
        ///  Transforms an array of gPoint.
        /// </summary>
        /// <param name="pts">the points to transform.</param>
        void Transform(gPoints pts);
        /// <summary>
        ///  Transforms an array of vertexes.
        /// </summary>
        /// <param name="pts">the vertexes to transform.</param>
        void Transform(Vertexes pts);
        /// <summary>
        /// Transforms a gPoint
        /// </summary>
        /// <param name="pt">the point to transform.</param>
        /// <returns>the transformed point</returns>
        gPoint Transform(gPoint pt);
        /// <summary>
        /// Transforms a vertex.
        /// </summary>
        /// <param name="pt">the vertex to transform.</param>
        /// <returns>the transformed vertex.</returns>
        Vertex Transform(Vertex pt);
        /// <summary>
        /// Transforms point with the given coordinates.
        /// </summary>
        /// <param name="x">x-value</param>
        /// <param name="y">y-value</param>
        /// <param name="z">z-value</param>
        /// <returns>the transformed point</returns>
        gPoint Transform(double x, double y, double z);
        /// <summary>
        /// Transform vector.
        /// </summary>
        /// <param name="v">the vector to transform</param>
        void TransformVector(Vector v);
        /// <summary>
        /// Applies a translation to the existing matrix.
        /// </summary>
        /// <param name="pt">the translation.</param>
        void TranslateMatrix(gPoint pt);
        /// <summary>
        /// Applies a translation to the existing matrix.
        /// </summary>
        /// <param name="dx">translation in x direction.</param>
        /// <param name="dy">translation in y direction.</param>
        /// <param name="dz">translation in z direction.</param>
        void TranslateMatrix(double dx, double dy, double dz);
        /// <summary>
        /// Gets/Sets the x directional vector from this vdMatrix.
        /// </summary>
        Vector Xdir
        {
            // Xdir, Ydir and Zdir map onto matrix elements, so setting one axis changes the same
            // matrix that Offset and Transform read from.
            set;
            get;
        }
        /// <summary>
        /// Gets/Sets the y directional vector from this vdMatrix.
        /// </summary>
        Vector Ydir
        {
            set;
            get;
        }
        /// <summary>
        /// Gets/Sets the z directional vector from this vdMatrix.
        /// </summary>
        Vector Zdir
        {
            set;
            get;
        }
        /// <summary>
        /// Returns the z value of the z directional vector from this vdMatrix.
        /// </summary>
        double ZExtrusion
        {
            // ZExtrusion is only the z component of Zdir. A value of 1 does not by itself prove
            // that Zdir is (0,0,1) unless Zdir is also of unit length.
            get;
        }

        /// <summary>
        /// Initializes this matrix as a transformation from world to view coordinate system 
        ///</summary>
        /// <param name="Direction">The direction of the view</param>
        /// <param name="twist">The twist angle of the view</param>
        void SetToViewDirection(Vector Direction, double twist);

        /// <summary>
        /// Initializes this matrix as a transformation from world to view coordinate system 
        ///</summary>
        /// <param name="azimouth">The azimouth angle of the view</param>
        /// <param name="tilt">The tilt angle of the view</param>
        /// <param name="twist">The twist angle of the view</param>
        void SetToViewAngles(double azimouth, double tilt, double twist);
        /// <summary>
        /// Gets the world to view properties of this matrix if it is a world to view matrix
        /// </summary>
        /// <param name="direction">The view direction</param>
        /// <param name="azimouth">The azimouth angle of the view</param>
        /// <param name="tilt">The tilt angle of the view</param>
        /// <param name="twist">The twist angle of the view</param>
        void GetWorldToViewProperties(out Vector direction, out double azimouth, out double tilt, out double twist);
        /// <summary>
        /// Applies a rotation about an axis to this matrix
        /// </summary>
        /// <param name="axis">The rotation axis</param>
        /// <param name="rotation">The rotation in radians</param>
        void RotateAboutAxis(Vector axis, double rotation);
         /// <summary>
        /// Transform the given point by implementing a projection 
        /// </summary>
        /// <param name="pt">the point</param>
        gPoint projectTransform(gPoint pt);
        /// <summary>
        /// Transform the given point by implementing a projection 
        /// </summary>
        gPoint projectTransform(double x, double y, double z);
        /// <summary>
        /// Applies an ECS to WCS transformation to the existing matrix.
        /// </summary>
        void ApplyECS2WCS(Vector _zAxis, Vector _xAxis);
    }
    /// <summary>
    /// This interface is exposed to COM under a fixed GUID. COM clients bind to its members by
    /// their slot in declaration order, so members may only be appended at the end, never reordered
    /// or removed.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("51DBF95C-E965-48c4-B808-BF4FE7AD602C")]
    public interface IMatrixProperties
    {
        /// <summary>
        /// Gets the translation vector of the matrix.
        /// </summary>
        gPoint Offset
        {
            // The translation is returned as a gPoint, matching IMatrix.Offset.
            get;
        }
        /// <summary>
        /// Gets the scaling factors in X,Y and Z directions. 
        /// </summary>
        Vector Scales
        {
            // The scale factors are packed into a Vector, one per axis. Per the Zdir note below, a
            // negative X scale marks a mirrored matrix.
            get;
        }
        /// <summary>
        /// Gets the shearing factor in X axis.
        /// </summary>
        double ShearX
        {
            // ShearX and ShearY pair with the Sx and Sy arguments of IMatrix.Shear.
            get;
        }
        /// <summary>
        /// Gets the shearing factor in Y axis
        /// </summary>
        double ShearY
        {
            get;
        }
        /// <summary>
        /// Gets the angle that corresponds to the rotation about Z axis
        /// </summary>
        double Zangle
        {
            // Zangle is a rotation about the Z axis only. Rotations about X and Y are not
            // represented here.
            get;
        }
        /// <summary>
        /// Gets the z direction vector,
        ///If the vector is not mirrored (Scales.X &lt; 0) this vector is
        ///the same as the vdMatrix Z direction vector.
        /// </summary>
        Vector Zdir
        {
            // When the matrix is mirrored, this Zdir can differ from IMatrix.Zdir. Callers that
            // need the raw axis should read IMatrix.Zdir instead.
            get;
        }
    }
    

    /// <summary>
    /// A provider of the OCS(Object Coordinate System) to WCS transformation vdMatrix - 
    /// All drawing entities implement interface IObjectToWorldMatrix
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("499DF9D6-E712-4a49-ADBA-AE43320A41DD")]
    public interface IObjectToWorldMatrix
    {
        /// <summary>
        /// Returns the object/world transformation vdMatrix - 
        /// This vdMatrix transforms this object from its local coordinate 
        /// system to the world coordinate system [WCS]
        /// </summary>
        Matrix ECSMatrix
        {
            // ECSMatrix is get-only. Implementers own the matrix, and a caller that wants to
            // change it should work on a copy.
            get;
        }
    }
    
    /// <summary>
    /// The interface IOsnapPoint contains the coordinates for a 3D point
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("6D14B28E-E876-4D59-BB61-E1573307A215")]
    public interface IOsnapPoint
    {
        /// <summary>
        /// Represents the x-value of this point
        /// </summary>
        double x { get; set;}
        /// <summary>
        /// Represents the y-value of this point
        /// </summary>
        double y { get; set;}
        /// <summary>
        /// Represents the z-value of this point
        /// </summary>
        double z { get; set;}

        /// <summary>
        /// Makes a copy of the given vdOsnapPoint.
        /// </summary>
        /// <param name="p1">the input vdOsnapPoint</param>
        void CopyFrom(OsnapPoint p1);
        /// <summary>
        ///  Determines if the given vdOsnapPoint is identically equal to this point
        /// </summary>
        /// <param name="p">the other vdOsnapPoint</param>
        /// <returns>
        ///  true if and only if the other point is identically equal
        /// to this point; false otherwise.
        /// </returns>
        bool Equals(OsnapPoint p);

        /// <summary>
        /// Gets/sets the vdOsnapPoint Mode - Returns a system defined numeric code for this point
        /// </summary>
        OsnapMode Mode { get; set;}
        /// <summary>
        /// ObjectSnap is typed as object, so COM clients receive it as a VARIANT and must test the
        /// type they get back.
        /// </summary>
        object ObjectSnap{	        get; 	}
        string ToString();
        /// <summary>
        /// Returns a String representation of this point by
        ///	using the given format
        /// </summary>
        /// <param name="format">The format to use</param>
        /// <returns></returns>
        string ToString(string format);
        /// <summary>
        ///  Transforms this point with given vdMatrix
        /// </summary>
        /// <param name="mat"></param>
        void Transform(Matrix mat);

        /// <summary>
        /// The coordinate system that the returned position is expressed in is chosen by the ptcs
        /// argument. The same snap point can therefore give different coordinates for different
        /// arguments.
        /// </summary>
        gPoint GetPosition(OsnapPoint.PointCoordSystem ptcs);
    }

    /// <summary>
    /// Exposed to COM with a fixed GUID. Enumeration comes through IEnumerable, and index access
    /// goes through the indexer declared below.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("85C2EE0B-5652-4AC9-BC13-8DE2915F9F9E")]
    public interface IOsnapPoints : IEnumerable
    {
        /// <summary>
        ///  Adds an vdOsnapPoint to the internal list
        /// </summary>
        /// <param name="value"></param>
        /// <returns>true if the vdOsnapPoint added succesfully;otherwise false</returns>
        bool AddItem(OsnapPoint value);
        /// <summary>
        /// Gets the number of elements contained in this instance
        /// </summary>
        int Count
        {
            // Count is the upper bound for the indexer, whose valid indices run from 0 to Count -
            // 1.
            get;
        }

        /// <summary>
        /// Represents the current coordinates where we snap in screen coordinates and not in world coordinates
        /// </summary>
        Point Location
        {
            // Location is in screen pixels (System.Drawing.Point), while the snap points and
            // Origin are in drawing coordinates. Do not mix the two without converting.
            set;
            get;
        }

        /// <summary>
        /// Gets the coordinates of the origin
        /// </summary>
        gPoint Origin
        {
            get;
        }
        /// <summary>
        /// Transforms this vdCollection by the given vdMatrix.
        /// </summary>
        /// <param name="mat">the transforming matrix.</param>
        void Transform(Matrix mat);
        /// <summary>
        /// Removes all elements from the internal list.
        /// </summary>
        void RemoveAll();
        /// <summary>
        /// Gets the vdOsnapPoint at the specified Index.
        /// </summary>
        OsnapPoint this[int index] { get;}
        /// <summary>
        /// Returns a String representions for this collection.
        /// </summary>
        /// <returns></returns>
        string ToString();
    }

    /// <summary>
    /// Interface for the Quaternion.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("8E64989B-1481-4fbe-9B94-7467B0E01B9D")]
    public interface IQuaternion
    {
        /// <summary>
        /// The x value of the Quaternion.
        /// </summary>
        double x { get; set;}
        /// <summary>
        /// The y value of the Quaternion.
        /// </summary>
        double y { get; set;}
        /// <summary>
        /// The z value of the Quaternion.
        /// </summary>
        double z { get; set;}
        /// <summary>
        /// The w value of the Quaternion.
        /// </summary>
        double w { get; set;}
        /// <summary>
        /// Returns a string with the values of the Quaternion
        /// </summary>
        /// <returns>string</returns>
        string ToString();
        /// <summary>
        /// Returns if this is a unit Quaternion. Unit Quaternion means:x^2+y^2+z^2+w^2=1
        /// </summary>
        /// <returns>bool</returns>
        bool IsUnitQuaternion();
        /// <summary>
        /// Copies values from an other Quaternion.
        /// </summary>
        /// <param name="q"></param>
        void CopyFrom(Quaternion q);
        /// <summary>
        /// Sets Quaternion values.
        /// </summary>
        /// <param name="x"></param>
        /// <param name="y"></param>
        /// <param name="z"></param>
        /// <param name="w"></param>
        void InitializeFrom(double x,double y,double z,double w);
        /// <summary>
        /// Initializes Quaternion from a Vector and an Angle.
        /// </summary>
        /// <param name="v"></param>
        /// <param name="angle"></param>
        void InitializeFrom(Vector v,double angle);
        /// <summary>
        /// Initializes Quaranion from a vdMatrix.
        /// </summary>
        /// <param name="mat"></param>
        void InitializeFrom(Matrix mat);
        /// <summary>
        /// Inverts the Quaternion.
        /// </summary>
        void Invert();
        /// <summary>
        /// Normalizes the Quaternion
        /// </summary>
        void Normalize();
        /// <summary>
        /// Returns the Rotations from this Quaternion as a Vector
        /// </summary>
        /// <returns>Vector with X,Y,Z the Rotations around the X,Y,Z axis</returns>
        Vector getRotations();
        /// <summary>
        /// Returns the Angle at the axis and the axis.
        /// </summary>
        /// <param name="v">axis</param>
        /// <returns>double</returns>
        double getAxis_Angle(out Vector v);
        /// <summary>
        /// Multiples with an other Quaternion.
        /// </summary>
        /// <param name="q"></param>
        void mult(Quaternion q);
    }

    /// <summary>
    /// Interface for the vdSectionClip
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("866769FD-AA35-407b-B55C-A8A7C042DC9A")]
    public interface ISectionClip
    {
        /// <summary>
        /// Gets the orign of the vdSectionClip.
        /// </summary>
        gPoint OriginPoint
        {
            // OriginPoint and Direction together define the clip plane that IsSectionVisible and
            // ClipLine test against.
            get;
        }
        /// <summary>
        /// Gets the direction of the vdSectionClip.
        /// </summary>
        Vector Direction
        {
            get;
        }
        /// <summary>
        /// Gets/Sets the enable state of the vdSectionClip.
        /// </summary>
        bool Enable
        {
            // Enable is the only settable state here. ISectionClips.NumofValid counts only the
            // clips that have it set.
            set;
            get;
        }
        /// <summary>
        /// Gets the vdMatrix to transform the object to vdSectionClip's oordinate system.
        /// </summary>
        Matrix Object2SectionMatrix
        {
            // This matrix maps object coordinates into the clip's own system, so points must go
            // through it before being compared to the plane.
            get;
        }
        /// <summary>
        /// Test if a given point is visible(behide the Section clip)
        /// </summary>
        /// <param name="pt"></param>
        bool IsSectionVisible(gPoint pt);
        /// <summary>
        /// Gets a unique id for this clip object
        /// </summary>
        int Id
        {
            // FindFromId in ISectionClips relies on this value, so two clips in one collection
            // should not share an Id.
            get;
        }
        /// <summary>
        /// Gets a value indicating whether we must draw the section clip lines
        /// </summary>
        bool DrawSectionLines
        {
            // DrawSectionLines is read-only here. It is decided by the implementation, not by the
            // caller.
            get;
        }
        /// <summary>
        /// Tries to clip the given segment
        /// </summary>
        /// <param name="p1"></param>
        /// <param name="p2"></param>
        /// <param name="npt1"></param>
        /// <param name="npt2"></param>
        /// <returns></returns>
        bool ClipLine(gPoint p1,gPoint p2,ref gPoint npt1,ref gPoint npt2);
    }

    /// <summary>
    /// Interface for the vdSectionClips.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("6F836701-E2DE-4644-8464-539356F46454")]
    public interface ISectionClips:IEnumerable
    {
        /// <summary>
        /// Returns the total number of the vdSectionClip's
        /// </summary>
        int Count
        {
            // Count includes disabled clips. Use NumofValid for the enabled ones.
            get;
        }
        /// <summary>
        /// Returns an vdSectionClip from its index.
        /// </summary>
        /// <param name="index"></param>
        /// <returns></returns>
        ISectionClip GetItem(int index);
        /// <summary>
        /// Returns an vdSectionClip from its index.
        /// </summary>
        /// <param name="index">the index of the item to return</param>
        /// <returns>the item</returns>
        ISectionClip GetItemAtIndex(int index);
        /// <summary>
        /// Search tha collection to find an item.
        /// </summary>
        /// <param name="item">the item to find</param>
        /// <returns>true if item found and false if not.</returns>
        bool FindItem(ISectionClip item);
        /// <summary>
        /// Search collection to find an item given its ID
        /// </summary>
        /// <param name="Id">The id to search for</param>
        /// <returns>the item if found; null if not</returns>
        ISectionClip FindFromId(int Id);
        /// <summary>
        /// Test if a given point is visible(behide the Section clips)
        /// </summary>
        /// <param name="pt"></param>
        bool IsSectionVisible(gPoint pt);

        /// <summary>
        /// Creates the cover faces,lines for the given clip list
        /// </summary>
        /// <param name="vdContext">the vdRender context</param>
        /// <param name="render">the vdRender</param>
        /// <param name="listItem">the coresponding render listItem</param>
        void CreateSectionCoverFacesList(vdRender render, IntPtr vdContext, IRenderListItem listItem);
        /// <summary>
        /// Tests the visibility of the given points collection agains the list of enable clips.
        /// </summary>
        /// <param name="pts"> The points collection</param>
        /// <returns>ClipTestFlag.Clip</returns>
        ClipTestFlag CLipPoints(MiviTro.Geometry.gPoints pts);
        /// <summary>
        /// Tests the visibility of the given array of points collections agains the list of enable clips.
        /// </summary>
        /// <param name="pts"> The points collection</param>
        /// <returns>ClipTestFlag.Clip</returns>
        [ComVisibleAttribute(false)]
        ClipTestFlag CLipPoints(MiviTro.Generics.vdArray<gPoints> pts);
        /// <summary>
        /// Clips this collection against the given segment
        /// </summary>
        /// <param name="p1">the start point of the segment to clip against</param>
        /// <param name="p2">the end point of the segment to clip against</param>
        /// <param name="npt1"></param>
        /// <param name="npt2"></param>
        bool ClipLine(gPoint p1, gPoint p2, ref gPoint npt1, ref gPoint npt2);
        /// <summary>
        /// Gets the number of valid(enabled) section clips
        /// </summary>
        int NumofValid { get;}
    }


    /// <summary>
    /// Interface for the Segment.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("1A31688D-A1A6-45ea-81F1-4A3C25745F5C")]
    public interface ISegment:IObjectToWorldMatrix																	   
	{
		/// <summary>
        /// Tests if the object(this) segment is identical to the parameter(obj) segment
        /// If Reference.Equals(A, B) is true, 
        /// then Reference.Equals(B, A) will also be true.
        /// If the objects being compared are reference types, they are considered equal if and only if 
        /// both arguments refer to the same object.Specifies whether Reference.Equals(A, null) and 
        /// Reference.Equals(null, null) will both return true:
        /// True       If A and B are both a reference type.
        /// True       If: A and B are both value types.
        /// False   If A and B are different value types, regardless of whether the value type is boxed
        /// False   If A is a value type and B is null.
        /// False   If A is null and B is a value type.
        /// </summary>
        /// <param name="obj"></param> 
        /// <returns>True			If the objects are equal,else false</returns>
		bool AreSegmentEqual(object obj); 
        /// <summary>
        /// The IsInECS flag tells the implementation whether pt is already in this segment's object
        /// coordinates or still in world coordinates, through ECSMatrix.
        /// </summary>
        bool PointOnThis(gPoint pt,bool IsInECS);
        gPoint getStartPoint();
        gPoint getEndPoint();
    }

    /// <summary>
    /// Exposed to COM with a fixed GUID. It holds the linear and angular unit settings as a pair.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("C1B47272-3DBB-4B9A-8FDD-3CA61518EA1F")]
    public interface IUnits
    {
        /// <summary>
        /// lunits and aunits are independent, so changing one leaves the other untouched.
        /// </summary>
        LUnits lunits 
        { 
            // The getter is declared before the setter here, while some other interfaces in this
            // file declare set first. For COM, the accessor order fixes the slot order, so it must
            // not be swapped.
            get; 
            set;
        }
        /// <summary>
        /// The angular units setting.
        /// </summary>
        AUnits aunits 
        { 
            get; 
            set;
        }
    }

    /// <summary>
    /// Interface for the vdVector.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("273FF6DA-2628-4cc8-9204-412E8DAC676C")]
    public interface IVector
    {
        /// <summary>
        /// The x value of the vdVector.
        /// </summary>
        double x { get; set;}
        /// <summary>
        /// The y value of the vdVector.
        /// </summary>
        double y { get; set;}
        /// <summary>
        /// The z value of the vdVector.
        /// </summary>
        double z { get; set;}

        /// <summary>
        /// Copies values from a gPoint to this vdVector
        /// </summary>
        /// <param name="p1">The gPoint to copy values from.</param>
		void CopyFrom(gPoint p1);

        /// <summary>
        /// Initialize this vector with the given values.
        /// </summary>
        /// <param name="Xvalue">The x cooridnate value.</param>
        /// <param name="Yvalue">The y cooridnate value.</param>
        /// <param name="Zvalue">The z cooridnate value.</param>
        void SetValue(double Xvalue,double Yvalue,double Zvalue);

        /// <summary>
        /// Returns if the direction of a vdVector about the cross product on the plane xy is parallel to a
        /// given vdVector.
        /// </summary>
        /// <returns>double</returns>
        double Angle2DDirection();

		/// <summary>
        /// Returns the cross product of two vectors
        /// </summary>
        /// <param name="other">The other vector which will be used in calculation</param> 
        /// <returns>this = this crosss other</returns>
		void Cross(Vector other);

		/// <summary>
        /// Returns the dot product of two vectors
        /// </summary>
        /// <param name="other">The other vector which will be used in calculation</param> 
        /// <returns>double that represents the dot product</returns>
        double Dot(Vector other);

		/// <summary>
        /// Tests if the object(this) vdVector is identical to the parameter(other) vdVector
        /// If Reference.Equals(A, B) is true, 
        /// then Reference.Equals(B, A) will also be true.
        /// If the objects being compared are reference types, they are considered equal if and only if 
        /// both arguments refer to the same object.Specifies whether Reference.Equals(A, null) and 
        /// Reference.Equals(null, null) will both return true:
        /// True       If A and B are both a reference type.
        /// True       If: A and B are both value types.
        /// False   If A and B are different value types, regardless of whether the value type is boxed
        /// False   If A is a value type and B is null.
        /// False   If A is null and B is a value type.
        /// </summary>
        /// <param name="other">the other vdVector.</param> 
        /// <param name="Equality">If this is the case These two vectors are equals</param>
        /// <returns>True			If the objects are equal,else false</returns>
		bool Equals(double x1,double y1,double z1,double equality);

        /// <summary>
        /// Tests if the object(this) vdVector is identical to the parameter(other) vdVector
        /// If Reference.Equals(A, B) is true, 
        /// then Reference.Equals(B, A) will also be true.
        /// If the objects being compared are reference types, they are considered equal if and only if 
        /// both arguments refer to the same object.Specifies whether Reference.Equals(A, null) and 
        /// Reference.Equals(null, null) will both return true:
        /// True       If A and B are both a reference type.
        /// True       If: A and B are both value types.
        /// False   If A and B are different value types, regardless of whether the value type is boxed
        /// False   If A is a value type and B is null.
        /// False   If A is null and B is a value type.
        /// </summary>
        /// <param name="other">the other vdVector.</param> 
        /// <param name="Equality">If this is the case These two vectors are equals</param>
        /// <returns>True			If the objects are equal,else false</returns>
        bool Equals(Vector other,double equality);

        /// <summary>
        /// Tests if the object(this) vdVector is identical to the parameter(other) vdVector
        /// If Reference.Equals(A, B) is true, 
        /// then Reference.Equals(B, A) will also be true.
        /// If the objects being compared are reference types, they are considered equal if and only if 
        /// both arguments refer to the same object.Specifies whether Reference.Equals(A, null) and 
        /// Reference.Equals(null, null) will both return true:
        /// True       If A and B are both a reference type.
        /// True       If: A and B are both value types.
        /// False   If A and B are different value types, regardless of whether the value type is boxed
        /// False   If A is a value type and B is null.
        /// False   If A is null and B is a value type.
        /// </summary>
        /// <param name="other">the other vdVector.</param> 
        /// <returns>True			If the objects are equal,else false</returns>
		bool Equals(Vector other);

        /// <summary>
        /// Tests if this vdVector is the (0,0,1) vector.
        /// </summary>
        /// <returns>True if the vdVector is (0,0,1),else false</returns>
        bool Is001();

		/// <summary>
        /// Tests if the object(this) vdVector is a "unit length" vdVector.A vdVector is a "unit vdVector" if 
        /// x^2+y^2+z^2=1.
        /// </summary>
        /// <returns>True if the vdVector is a "unit length" vdVector,else false</returns>
		bool isUnitLength();

        /// <summary>
        /// Returns the length of the vdVector - The length is equal to (x^2+y^2+z^2) ^ (1/2)
        /// </summary>
        /// <returns>this lenght</returns>
		double Length{	get;	}

        /// <summary>
        /// Normalizes this vdVector to a "unit length' vector.A vdVector is a "unit vdVector" if 
        /// x^2+y^2+z^2=1.
        /// </summary>
        /// <returns>True if this vdVector is normalized,else false</returns>
		bool Normalize();


        /// <summary>
        /// The squared length of the vector.
        /// </summary>
        /// <returns></returns>
        double SquaredLenght();

        /// <summary>
        /// Calculates this vector from the direction of points p1,p2
        /// </summary>
        /// <param name="p1"></param>
        /// <param name="p2"></param>
        void CalculateFrom2Points(gPoint p1, gPoint p2);
        /// <summary>
        /// Calculates this vector from the cross product of p3-p2 with p2-p1
        /// </summary>
        /// <param name="p1"></param>
        /// <param name="p2"></param>
        /// <param name="p3"></param>
        void CalculateFrom3Points(gPoint p1, gPoint p2, gPoint p3);
        /// <summary>
        /// The name differs from CalculateFrom3Points only in its suffix, and both take three
        /// points. Check which one the caller needs before substituting one for the other.
        /// </summary>
        void CalculateExtrution(gPoint p1, gPoint p2, gPoint p3);
    }
    /// <summary>
    /// Exposed to COM with a fixed GUID. The indexer is read-write, so it can replace a stored
    /// Vector in place.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("5FD2E31F-E281-4dd1-ABDF-20C345204FEE")]
    public interface IVectors : IEnumerable
    {
        /// <summary>
        /// Adds a vdVector to the internal list
        /// </summary>
        /// <param name="value"></param>
        void Add(Vector value);
        /// <summary>
        /// Gets the vdVector contained at the specific index.
        /// </summary>
        /// <param name="index">The index where we read the vdVector</param>
        /// <returns>A vdVector</returns>
        Vector this[int index] { get; set;}
        /// <summary>
        /// Removes all elements from the internal list.
        /// </summary>
        void RemoveAll();
        /// <summary>
        ///  Returns a default string representation of this collection.
        /// </summary>
        /// <returns>string</returns>
        string ToString();
    }


	/// <summary>
	/// Interface for the Bulge Vertex.
	/// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("71814F83-18EA-4fb9-8506-4168CFEC46F3")]
    public interface IVertex 
	{
		/// <summary>
        /// Represents the x-value of this vertex
        /// </summary>
        double x { get; set;}
        /// <summary>
        /// Represents the y-value of this vertex
        /// </summary>
        double y { get; set;}			
        /// <summary>
        /// Represents the z-value of this vertex
        /// </summary>
        double z { get; set;}
		/// <summary>
        /// Gets or sets this vertex bulge factor.
        /// </summary>
        double Bulge { get; set;}


        /// <summary>
        ///  Determines if the given vdVertex is identically equal to this vertex
        /// </summary>
        /// <param name="pt">the given point</param>
        /// <param name="Equality">the equality of the operation</param>
        /// <returns>
        ///  true if and only if the given vertex is identically equal
        /// to this vertex; false otherwise.
        /// </returns>
		bool AreEqual(Vertex pt,double Equality);
        
        /// <summary>
        /// Makes a copy of the given vdVertex.As copy we mean that creates a new instance 
        /// with the same values of the given vdVertex.
        /// </summary>
        /// <param name="p1">the vdVertex that we want to copy</param>		
		void CopyFrom(Vertex p1);
        /// <summary>
        ///  Determines if the given vdVertex is identically equal to this vertex
        /// </summary>
        /// <param name="p">the given point</param>
        /// <returns>
        ///  true if and only if the given vertex is identically equal
        /// to this vertex; false otherwise.
        /// </returns>
		bool Equals(Vertex p);        
        /// <summary>
        /// Initialize this vdVertex with the given values.
        /// </summary>
        /// <param name="Xvalue">The x cooridnate value.</param>
        /// <param name="Yvalue">The y cooridnate value.</param>
        /// <param name="Zvalue">The z cooridnate value.</param>
		/// <param name="bulge">The bulge factor.</param>
        void SetValue(double Xvalue,double Yvalue,double Zvalue,double bulge);
		
        /// <summary>
        /// Computes a string representation for the existing vdVertex.
        /// </summary>
        /// <returns></returns>
        string ToString();
        /// <summary>
        /// Converts this vdVertex to gPoint.
        /// </summary>
        /// <returns>gPoint</returns>
		gPoint AsgPoint();
	}
	
    /// <summary>
    /// Exposed to COM with a fixed GUID. Add, AddRange and the indexer are overloaded, and COM
    /// clients see the later overloads under decorated names, so their declaration order must be
    /// kept.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("756FFCFC-25F7-4762-84ED-5F746C532124")]
	public interface IVertexes : IEnumerable
	{
        /// <summary>
        /// Adds a new vdVertex to the internal list
        /// </summary>
        /// <param name="value">the vertex to add</param>
		void Add(gPoint value);
        /// <summary>
        /// Adds a new vdVertex to the internal list
        /// </summary>
        /// <param name="value">the vertex to add</param>
        void Add(Vertex value);
        /// <summary>
        /// Adds a new collection of gPoint to the internal list
        /// </summary>
        /// <param name="c">the collection of gPoints to add</param>
        void AddRange(gPoints c);
        /// <summary>
        /// Adds a new collection of vertexes to the internal list.
        /// </summary>
        /// <param name="c">the collection of vertexes to add</param>
        void AddRange(Vertexes c);
        /// <summary>
        ///  Computes the area - using the Green's theorem- enclosing by the vertices
        /// </summary>
        /// <returns>the value of the area enclosing by the vertices</returns>
		double Area();
        /// <summary>
        /// Changes order of the given vertex - toFront or toBack.
        /// This is equivalent of changing the two end points of the polygon enclosing these vertices
        /// </summary>
        /// <param name="Object">the vertex</param>
        /// <param name="ToBack">true if we want to set given vertex to back; false to bring it to front</param>
        void ChangeOrder(Vertex Object,bool ToBack);
        /// <summary>
        /// Gets the number of vertices contained in the internal list
        /// </summary>
        int Count
        {
            // Count bounds the indexer and InsertAt, and RemoveAt uses the same range.
            get;
        }
        /// <summary>
        /// Finds the idex of the given point or -1 if not found
        /// </summary>
        /// <param name="pt"></param>
        /// <returns>the index in internal list if found or -1</returns>
        int FindVertexPoint(gPoint pt);

        /// <summary>
        ///  Gets a 2D box within this vertices.
        /// </summary>
        /// <returns>a 2D Box</returns>
		Box GetBox();
        /// <summary>
        /// Inserts a new vertex at the given index in the internal list
        /// </summary>
        /// <param name="index">the index of the list where we want to insert the given vertex</param>
        /// <param name="Object">the vertex to insert</param>
        void InsertAt(int index,Vertex Object);
		
        /// <summary>
        /// Gets if the last point connects to the first one.
        /// </summary>
        /// <returns>true if it's closed else false.</returns>
        bool IsClosed();
        /// <summary>
        /// Gets the last vertex
        /// </summary>
        /// <returns></returns>
        Vertex Last();

        /// <summary>
        /// Computes the length of the segments enclosing these vertexes.
        /// </summary>
        /// <returns>the lenght</returns>
        double Length();
		/// <summary>
        /// Makes the polygon enclosing the vertices closed - connects the endpoints. 
        /// </summary>
		void makeClosed();
        /// <summary>
        /// Removes all vertexes contained in the internal list.
        /// </summary>
        void RemoveAll();
        /// <summary>
        /// Removes the item at the given index
        /// </summary>
        /// <param name="index">the index of the list where we remove the vertex</param>
        void RemoveAt(int index);
        /// <summary>
        /// Removes equal points - if this collection contains two or more points equal to the first one then the second point and after
        /// are ignored.
        /// </summary>
        void RemoveEqualPoints();
        /// <summary>
        /// Removes an specific vertex from the internal list
        /// </summary>
        /// <param name="Object">the vertex to remove</param>
        /// <returns>true if the vertex found and removed; false if not</returns>
        bool RemoveItem(Vertex Object);
        /// <summary>
        /// Reverses the order of vertexes in the internal list;
        /// </summary>
        void Reverse();
        /// <summary>
        /// Gets the vertex at the given index.
        /// </summary>
        /// <param name="index">the index we read the vertex</param>
        /// <returns>the vertex</returns>
        Vertex this[int index] { get; set;}
        /// <summary>
        /// Returns the default string representation of this collection
        /// </summary>
        /// <returns></returns>
        string ToString();

        /// <summary>
        /// This overload takes raw coordinates plus a bulge, so a point can be added without first
        /// building a Vertex object.
        /// </summary>
        void Add(double x, double y, double z, double bulge);
        ///<summary>
        ///Returns true if the set of vertexes is a self crossed polygon,else false
        ///</summary>
        bool SelfIntersect();
        /// <summary>
        /// Tests if the internal vertices has bulges.
        /// </summary>
        /// <returns>true if has bulges; false if not</returns>
        bool HasBulges();
        /// <summary>
        /// Test if this vertices is 2D,the z-value of all vertices is the same -equality given by the user-
        /// </summary>
        /// <param name="equality">the equality test on z-value</param>
        /// <returns>true if 2D else false</returns>
        bool Is2D(double equality);
        /// <summary>
        /// Test if this vertices is 2D,the z-value of all vertices is the same -equality given by the user-
        /// </summary>
        /// <param name="equality">the equality test on z-value</param>
        /// <param name="planeNormal">the normal of the plane</param>
        /// <returns>true if 2D else false</returns>
        bool Is2D(double equality,Vector planeNormal);
        /// <summary>
        /// Gets a sampled gPoints out of the internal lists vertices -takes account the bulges-
        /// </summary>
        /// <param name="curveResolution"></param>
        /// <param name="pixelSize"></param>
        /// <returns>the sampled points</returns>
        gPoints GetSamplePoints(int curveResolution,double pixelSize);
        /// <summary>
        /// Returns a copy of this vertices transformed by the given vdMatrix.
        /// </summary>
        /// <param name="m">the vdMatrix to transform the vertices-copy by</param>
        /// <returns>the transformed vertexes</returns>
        Vertexes GetTransformCopy(Matrix m);
        /// <summary>
        /// Gets common normal of this polygon.
        /// </summary>
        /// <returns>the normal</returns>
        Vector GetNormal();
	}

    /// <summary>
    /// Exposed to COM with a fixed GUID. AreEqual takes an explicit tolerance, whereas
    /// Equals(gPoint) has none.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("8899D96C-7086-40e9-8B8C-C74C307C50B1")]
    public interface IgPoint
	{
		/// <summary>
        /// Represents the x-value of this point
        /// </summary>
        double x { get; set;}
        /// <summary>
        /// Represents the y-value of this point
        /// </summary>
        double y { get; set;}			
        /// <summary>
        /// Represents the z-value of this point
        /// </summary>
        double z { get; set;}


        /// <summary>
        ///  Determines if the given gPoint is identically equal to this point
        /// </summary>
        /// <param name="pt">the given point</param>
        /// <param name="Equality">the equality of the operation</param>
        /// <returns>
        ///  true if and only if the given vertex is identically equal
        /// to this point; false otherwise.
        /// </returns>
		bool AreEqual(gPoint pt,double Equality);

        /// <summary>
        /// Makes a copy of the given gPoint.As copy we mean that creates a new instance 
        /// with the same values of the given gPoint.
        /// </summary>
        /// <param name="p1">the gPoint that we want to copy</param>
		void CopyFrom(gPoint p1);

        /// <summary>
        /// Calculates the direction vector(unit vector) from this point to the given gPoint.
        /// </summary>
        /// <param name="other">The given gPoint.</param>
        /// <returns>The unit vector.</returns>
		Vector Direction(gPoint other);

        /// <summary>
        /// Computes the distance square root between this two points in the XY-Plane - in 2D case.
        /// </summary>
        /// <param name="pt">the other gPoint</param>
        /// <returns>the distance value</returns>
        double Distance2D(gPoint pt);

		/// <summary>
		/// Calculates the length between this two points in 3D space...
		/// </summary>
		/// <param name="other">The other point to detect the distance.</param>
		/// <returns>The distance value</returns>
		double Distance3D(gPoint other);

        /// <summary>
        /// Calculates the polar point at given direction and at given distance.
        /// </summary>
        /// <param name="ang">The direction.</param>
        /// <param name="dst">The distane from this point.</param>
        /// <returns></returns>
        gPoint Polar(double ang, double dst);

        /// <summary>
        /// Gets Angle to pt on the xy plane.
        /// </summary>
        /// <param name="pt"></param>
        /// <returns>0 - 2Pi</returns>
        double GetAngle(gPoint pt);

        /// <summary>
        /// Gets the closest distance
        /// </summary>
        double DistanceFromLine(gPoint p1, gPoint p2);

        /// <summary>
        ///  Determines if the given gPoint is identically equal to this point
        /// </summary>
        /// <param name="p">the given point</param>
        /// <returns>
        ///  true if and only if the given vertex is identically equal
        /// to this point; false otherwise.
        /// </returns>
		bool Equals(gPoint p);       
 
        /// <summary>
        /// Initialize this gPoint with the given values.
        /// </summary>
        /// <param name="Xvalue">The x cooridnate value.</param>
        /// <param name="Yvalue">The y cooridnate value.</param>
        /// <param name="Zvalue">The z cooridnate value.</param>
        void SetValue(double Xvalue,double Yvalue,double Zvalue);
        
        /// <summary>
        /// Computes a string representation for the existing gPoint.
        /// </summary>
        /// <returns></returns>
		string ToString();
        /// <summary>
        /// Computes a string representation for the existing gPoint by using the given string format
        /// </summary>
        /// <param name="format">The string format to use</param>
        /// <returns></returns>
		string ToString(string format);
	}

	/// <summary>
	/// Exposed to COM with a fixed GUID. Many methods here work on the points as an ordered
	/// polyline, so the order of the list matters.
	/// </summary>
	[ComVisibleAttribute(true)]
	[GuidAttribute("4910F191-5B84-4122-9E58-DBA573F89947")]
	public interface IgPoints : IEnumerable
	{
		/// <summary>
        /// Adds a new gPoint to the internal list
        /// </summary>
        /// <param name="value">the point to add</param>
		void Add(gPoint value);
        /// <summary>
        /// Adds a new collection of gPoint to the internal list
        /// </summary>
        /// <param name="c">the collection of gPoints to add</param>
        void AddRange(gPoints c);
        /// <summary>
        /// Adds the corners points of of the given 2d Box
        /// </summary>
        /// <param name="box2d">the given 2d Box</param>
        void AddRange(Box box2d);
		/// <summary>
        ///  Computes the area - using the Green's theorem- enclosing by the points
        /// </summary>
        /// <returns>the value of the area enclosing by the points</returns>
        double Area();
        /// <summary>
        /// Changes order of the given point - toFront or toBack.
        /// This is equivalent of changing the two end points of the polygon enclosing these points
        /// </summary>
        /// <param name="Object">the point</param>
        /// <param name="ToBack">true if we want to set given point to back; false to bring it to front</param>
        void ChangeOrder(gPoint Object,bool ToBack);
        /// <summary>
        /// Gets the number of points contained in the internal list
        /// </summary>
        int Count
        {
            // Count bounds the indexer, InsertAt and RemoveAt.
            get;
        }
        /// <summary>
        /// Finds the item inside the collection equal to the given item.
        /// </summary>
        /// <param name="item">the given item</param>
        /// <param name="Equality">the equality test</param>
        /// <returns>the index of the internal list if found; -1 if not</returns>
        int FindItem(gPoint item, double Equality);
        /// <summary>
        ///  Gets a 2D box within this polygon.
        /// </summary>
        /// <returns>a 2D Box</returns>
        Box GetBox();
        /// <summary>
        /// Calculates a distance value from a givenPoint(4th argument in function,by default is calculated from startpoint) and a vdOsnapPoint.
        /// Returns m_Length*value. (value=0-1) (value*2 for polylines),value is projected to polyline.
        /// </summary>
        /// <param name="pt">the point</param>
        /// <returns></returns>
        double getDistAtPoint2d(gPoint pt);
        /// <summary>
        /// Returns a point from a given distance.(distance=value * CalculateLength())
        /// </summary>
        /// <param name="dist"></param>
        /// <returns></returns>
        gPoint getPointAtDist2d(double dist); 
        /// <summary>
        /// Inserts a new point at the given index in the internal list
        /// </summary>
        /// <param name="index">the index of the list where we want to insert the given point</param>
        /// <param name="Object">the point to insert</param>
        void InsertAt(int index, gPoint Object);
        /// <summary>
        /// If the last point connects to the first one.
        /// </summary>
        /// <returns></returns>
		bool IsClosed();
        /// <summary>
        /// Gets the last point of the collection.
        /// </summary>
        /// <returns></returns>
        gPoint Last();
        /// <summary>
        /// Computes the length of the segments enclosing these points.
        /// </summary>
        /// <returns>the lenght</returns>
        double Length();
        /// <summary>
        /// Connects the last endpoint with the first one
        /// </summary>
		void makeClosed();
        /// <summary>
        /// Test if a given point is on this gPoints(2d).
        /// </summary>
        /// <param name="pt"></param>
        bool PointOnThis2d(gPoint pt);
        /// <summary>
        /// Test if a given point is on this gPoints(3d).
        /// </summary>
        /// <param name="pt"></param>
        /// <returns></returns>
        bool PointOnThis3d(gPoint pt);

        /// <summary>
        /// Removes all points contained in the internal list.
        /// </summary>
        void RemoveAll();

        /// <summary>
        /// Removes the point at the given index.
        /// </summary>
        /// <param name="index">the index of the point to remove</param>
        void RemoveAt(int index);
        /// <summary>
        /// If the distance between 2 points are less than equality then this function deletes the point.
        /// </summary>
        void RemoveEqualPoints();

        /// <summary>
        /// Removes inline points for optimization(use this function cautiously).
        /// It removes points when the point is between the startPoint and endPoint and
        /// the distance between the point and the line is less than "Equality".
        /// </summary>
        int RemoveInLinePoints();
        /// <summary>
        /// Removes an specific point from the internal list
        /// </summary>
        /// <param name="Object">the point to remove</param>
        /// <returns>true if the point found and removed; false if not</returns>
        bool RemoveItem(gPoint Object);
        /// <summary>
        /// Removes the last point from the internal list
        /// </summary>
        void RemoveLast();
        /// <summary>
        /// Reverses the order of points in the internal list;
        /// </summary>
        void Reverse();
        /// <summary>
        /// Gets the point at the given index.
        /// </summary>
        /// <param name="index">the index we read the point</param>
        /// <returns>the point</returns>
        gPoint this[int index] { get; set;}
        /// <summary>
        /// Returns the default string representation of this collection
        /// </summary>
        /// <returns></returns>
        string ToString();

        /// <summary>
        /// This overload takes raw coordinates, so a point can be added without first building a
        /// gPoint.
        /// </summary>
        void Add(double x, double y, double z);
        
        /// <summary>
        /// Gets plane from this points.
        /// </summary>
        /// <returns></returns>
        Matrix GetPlane();
        /// <summary>
        /// Test if this points is 2D,the z-value of all points is the same -equality given by the user-
        /// </summary>
        /// <param name="equality">the equality test on z-value</param>
        /// <returns>true if 2D else false</returns>
        bool Is2D(double equality);
        /// <summary>
        /// Test if this points is 2D,the z-value of all points is the same -equality given by the user-
        /// </summary>
        /// <param name="equality">the equality test on z-value</param>
        /// <param name="planeNormal">the normal of the plane</param>
        /// <returns>true if 2D else false</returns>
        bool Is2D(double equality, Vector planeNormal);
        /// <summary>
        /// Translates this points by the given values.
        /// </summary>
        /// <param name="dx">the translation in x axis</param>
        /// <param name="dy">the translation in y axis</param>
        /// <param name="dz">the translation in z axis</param>
        void Translate(double dx,double dy,double dz);
        /// <summary>
        /// Scales this points relative to the point(0,0,0).
        /// </summary>
        /// <param name="x">the scale in x axis</param>
        /// <param name="y">the scale in y axis</param>
        /// <param name="z">the scale in z axis</param>
        void Scale(double x, double y, double z);
        /// <summary>
        /// Finds the closest gPoint to the given one.
        /// </summary>
        /// <param name="pt">the reference point</param>
        /// <returns>the closest one to the reference point</returns>
        gPoint FindClosest(gPoint pt, bool use2dComparing);

        /// <summary>
        /// The indices returned refer to positions in this collection. Reordering or removing
        /// points afterwards invalidates them.
        /// </summary>
        Int32Array TriangulateIndex(Vector normal);

        /// <summary>
        /// Inserts a new point in curve at the given Param value.
        /// </summary>
        /// <param name="param"></param>
        int InsertPointAtParam(double param);

        /// <summary>
        /// startparam and endparam use the same parameter as InsertPointAtParam, not plain
        /// distances along the curve.
        /// </summary>
        void Trim(double startparam, double endparam);
    }

    /// <summary>
    /// Exposed to COM with a fixed GUID. P1, P2 and P3 are get-only, so the vertices change only
    /// through TransformBy.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("FA143450-9A3E-4512-8CEA-DEEE05AD57A0")]
    public interface IgTriangle
    {
        /// <summary>
        /// Represents the first point of this triangle.
        /// </summary>
        gPoint P1
        {
            // The order P1, P2, P3 sets the winding and with it the direction of the normal from
            // GetPlane.
            get;
        }
        /// <summary>
        /// Represents the second point of this triangle.
        /// </summary>
        gPoint P2
        {
            // The second vertex in the winding order.
            get;
        }
        /// <summary>
        /// Represents the thrid point of this triangle.
        /// </summary>
        gPoint P3
        {
            // The third vertex in the winding order.
            get;
        }

        /// <summary>
        /// Gets parameters of the plane on which this triangle lies on.
        /// </summary>
        /// <param name="PlaneNormal">The plane normal</param>
        /// <param name="PlanePoint">One of the points in this triangle</param>
        void GetPlane(out Vector PlaneNormal, out gPoint PlanePoint);

        /// <summary>
        /// Intersects this triangle with a plane
        /// </summary>
        int IntersectWithPlane(Vector PlaneNormal, gPoint PlanePoint, out gPoint p1, out gPoint p2);

        /// <summary>
        /// Intersects this triangle with a vector
        /// </summary>
        int IntersectWithVector(gPoint origin, Vector normal, out gPoint pint);

        /// <summary>
        /// Interpolates point at world space so it belongs to this triangle.
        /// </summary>
        /// <param name="pt">The point to interpolate.</param>
        /// <returns></returns>
        double InterpolatePoint(gPoint pt);

        /// <summary>
        /// Tests if a point is inside this triangle.
        /// </summary>
        /// <param name="pt">The point to test.</param>
        /// <returns></returns>
        bool IsPointInThis(gPoint pt);

        /// <summary>
        /// Transforms this triangle with a matrix.
        /// </summary>
        /// <param name="xform">The tranforming matrix.</param>
        void TransformBy(Matrix xform);

        /// <summary>
        /// This takes a single point and returns a bool, unlike InterpolatePoint, which returns a
        /// double.
        /// </summary>
        bool GetInterpolationPoint(gPoint pt);
        /// <summary>
        /// The area of this single triangle.
        /// </summary>
        double Area();
    }


	/// <summary>
	/// Exposed to COM with a fixed GUID. The indexer is read-write, so a stored triangle can be
	/// replaced in place.
	/// </summary>
	[ComVisibleAttribute(true)]
	[GuidAttribute("DD513FC9-8C8A-4EEA-BFF2-4A3EE7D7DEEB")]
	public interface IgTriangles : IEnumerable
	{
		/// <summary>
		/// Gets the number of triangles in this triangle collection.
		/// </summary>
		int Count { get; }
		/// <summary>
		/// Returns the item at the specified index.
		/// </summary>
		gTriangle this[int index] { get; set;}
		/// <summary>
		/// Adds a range of triangles into this collection.
		/// </summary>
		void AddRange(gTriangles c);
		/// <summary>
		/// Transforms triangles by a  matrix.
		/// </summary>
		void TransformBy(Matrix xform);

		/// <summary>
		/// Calculates the new triangles after an intersection of a vector with this triangle collection
		/// </summary>
		/// <param name="origin"></param>
		/// <param name="direction"></param>
		/// <returns></returns>
		gTriangles slice(gPoint origin, Vector direction);

		/// <summary>
		/// Calculates the volume of a solid given as a triangle collection and an intersection vector.
		/// </summary>
		/// <param name="origin"></param>
		/// <param name="direction"></param>
		/// <returns></returns>
		double Volume(gPoint origin, Vector direction);

		/// <summary>
		/// Removes triangles with zero area from this collection.
		/// </summary>
		/// <returns></returns>
		int RemoveZeroAreaTriangles();

		/// <summary>
		/// Removes triangles with zero area from this collection.
		/// </summary>
		/// <param name="equality">Equality value</param>
		/// <returns></returns>
		int RemoveZeroAreaTriangles(double equality);

		/// <summary>
		/// The total area of the collection. Zero-area triangles add nothing to it, so
		/// RemoveZeroAreaTriangles does not change the result.
		/// </summary>
		double Area();
	}
}



namespace MiviTro.Geometry
{
    /// <summary>
    /// The object snap modes.
    /// </summary>
    [ComVisibleAttribute(true)]
    [TypeConverterAttribute(typeof(MiviTro.Serialize.EnumTypeConverter))]
    [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [FlagsAttribute]
    public enum OsnapMode
    {
        /// <summary>
        /// This is a flags enum, so modes are combined with bitwise OR. Each single mode must stay
        /// a distinct power of two so that ALL and TRACKS keep decoding to the same set of modes.
        /// </summary>
        NONE = 0,
        END = 1,
        MID = 2,
        CEN = 4,
        INS = 8,
        PER = 16,
        NEA = 32,
        INTERS = 64,
        NODE = 128,
        QUA = 256,
        TANG = 512,
        APPARENTINT = 1024,
        EXTENSION = 2048,
        NEA_3D = 4096,
        /// <summary>
        /// DISABLE is a bit of its own, separate from NONE. A combined value can carry both DISABLE
        /// and a set of modes, so code reading Mode has to test this bit explicitly.
        /// </summary>
        DISABLE = 8192,
        GEOCENTER = 16384,
        /// <summary>
        /// TRACK is the highest bit and lies outside ALL. Tracking has to be requested on its own.
        /// </summary>
        TRACK = 32768,
        /// <summary>
        /// ALL is 24575, which is END through NEA_3D (1 + 2 + ... + 4096 = 8191) plus GEOCENTER
        /// (16384). It leaves out DISABLE (8192) and TRACK (32768), so selecting ALL never disables
        /// snapping and never turns on tracking. If a new mode is added, this value has to be
        /// recomputed by hand.
        /// </summary>
        ALL = 24575,
        /// <summary>
        /// TRACKS is 17375, which is 16384 (GEOCENTER) plus 991. The 991 is END + MID + CEN + INS +
        /// PER + INTERS + NODE + QUA + TANG (1 + 2 + 4 + 8 + 16 + 64 + 128 + 256 + 512). It
        /// excludes NEA, APPARENTINT, EXTENSION, NEA_3D, DISABLE and TRACK.
        /// </summary>
        TRACKS = 17375,
    }

    /// <summary>
    /// The object snap tracking state.
    /// </summary>
    [ComVisibleAttribute(true)]
    [TypeConverterAttribute(typeof(MiviTro.Serialize.EnumTypeConverter))]
    [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [FlagsAttribute]
    public enum OsnapTrackFlag
    {
        /// <summary>
        /// OFF is 0, so a default or uninitialised field reads as tracking off.
        /// </summary>
        OFF = 0,
        /// <summary>
        /// ON is 1. Under FlagsAttribute, any other set bit would show up as an unnamed
        /// combination.
        /// </summary>
        ON = 1,
    }
}




namespace MiviTro.Geometry.Extras
{
    /// <exclude/>
    [ComVisibleAttribute(true)]
    [GuidAttribute("4F097B3D-328C-4e13-AAE7-686096318E03")]
    public interface IPolyPolySectionsArea
    {
        /// <summary>
        /// Gets or sets the existing path points.
        /// </summary>
        gPoints ExistingPathPoints
        {
            // The setter replaces the whole point collection.
            get;
            set;
        }
        /// <summary>
        /// Gets ot sets the form path points.
        /// </summary>
        gPoints FormPathPoints
        {
            // The setter replaces the whole point collection.
            get;
            set;
        }

        /// <summary>
        /// Gets or sets additional section path points.
        /// </summary>
        gPoints AdditionalSectionPathPoints
        {
            // The setter replaces the whole point collection.
            get;
            set;
        }

        /// <summary>
        /// Gets or sets the starting xsection, this is used for additional 
        /// section to remove the enclosing area from the section
        /// </summary>
        double StartXSection
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets the ending xsection, this is used for additional
        /// section to remove the enclosing area from the section
        /// </summary>
        double EndXSection
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets the starting ysection this is used for additional
        /// section to remove the enclosing area from the section
        /// </summary>
        double StartYSection
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets the ending ysection, this is used for the additional
        /// section to remove the enclosing area from the section
        /// </summary>
        double EndYSection
        {
            get;
            set;
        }

        /// <summary>
        /// SupportedSections is a PolyPolySectionsArea.SectionFlag value and can be read back or
        /// replaced through this property.
        /// </summary>
        PolyPolySectionsArea.SectionFlag SupportedSections
        {
            get;
            set;
        }
        
        /// <summary>
        /// Processes and returns 3 sections as array of gpoints, the hatch equality point section(overlapping area), 
        /// the add/remove area points along the Y axis, and X axis
        /// </summary>
        /// <param name="result">The resulted sections</param>
        void GetSections(out gPoints[] result);
    }
    
}


namespace MiviTro.Geometry.GpcWrapper
{
    #region Enums

    /// <summary>
    /// A clipping operation - 
    /// Enumerators ordering corresponds to the gcp operations.
    /// Do not change this order!!!
    /// </summary>
    [ComVisibleAttribute(true)]
    [TypeConverterAttribute(typeof(MiviTro.Serialize.EnumTypeConverter))]
    [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
    public enum ClippingOperation
    {
        #pragma warning disable 1591
        /// <summary>
        /// No member sets an explicit value, so Difference is 0, Intersection 1, XOr 2 and Union 3.
        /// Inserting or reordering a member renumbers every member after it and breaks the mapping
        /// to the clipping operations.
        /// </summary>
        Difference,
        Intersection,
        XOr,
        Union
        #pragma warning restore 1591
    }
    #endregion
}



namespace MiviTro.Professional.ActionUtilities
{
    /// <summary>
    /// Exposed to COM with a fixed GUID. Almost every parameter is typed as object so that COM
    /// clients can pass VARIANTs, which leaves each implementation to check the runtime type.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("5D78AC24-3D5B-40B7-8360-A8FAEC25CAE5")]
    public interface IvdCommandAction
    {
        /// <summary>
        /// OpenLoops is read-only.
        /// </summary>
        int OpenLoops
        {
            get;
        }

        /// <summary>
        /// Cancel and Cancel1 are separate members with separate COM slots, so one must not be
        /// folded into the other.
        /// </summary>
        void Cancel();
        /// <summary>
        /// The second cancel entry point.
        /// </summary>
        void Cancel1();


        /// <summary>
        /// The parameter name is spelled VeretxArray. Late-bound clients that pass named arguments
        /// must use that exact spelling.
        /// </summary>
        bool Cmd3dFace(object VeretxArray);

        /// <summary>
        /// The mesh size is passed as two separate values, Msize and Nsize, alongside the vertex
        /// list.
        /// </summary>
        bool Cmd3DMesh(object Msize, object Nsize, object VertexList);

        /// <summary>
        /// CmdArc takes a center, a radius and a start and end angle.
        /// </summary>
        bool CmdArc(object CenterPoint, object Radius, object StartAngle, object EndAngle);

        /// <summary>
        /// CmdArrayPolar takes a selection set, a center, an item count, a fill angle and a flag
        /// that says whether to rotate the copies.
        /// </summary>
        bool CmdArrayPolar(object SelSet, object CenterPoint, object NumOfItems, object FillAngle, object RotateObjects);

        /// <summary>
        /// CmdArrayRectangular takes a selection set, the numbers of rows and columns, and the row
        /// and column spacing.
        /// </summary>
        bool CmdArrayRectangular(object SelSet, object NumberofRows, object NumberofColumns, object RowsDist, object ColumnsDist);

        /// <summary>
        /// This overload adds an int copyType. COM exposes it under a decorated name, so it has to
        /// stay after the five-argument version.
        /// </summary>
        bool CmdArrayRectangular(object SelSet, object NumberofRows, object NumberofColumns, object RowsDist, object ColumnsDist,int copyType);
        
        /// <summary>
        /// CmdBox3d takes an insertion point, a length, width and height, and a rotation angle.
        /// </summary>
        bool CmdBox3d(object InsertionPoint, object Length, object Width, object Height, object RotationAngle);

        /// <summary>
        /// CmdBreak takes the entity to break and two points on it.
        /// </summary>
        bool CmdBreak(object entity, object FirstPoint, object SecondPoint);

        /// <summary>
        /// CmdCircle takes a center and a radius.
        /// </summary>
        bool CmdCircle(object CenterPoint, object Radius);

        /// <summary>
        /// CmdCircleTanTanRad takes two curves and a radius.
        /// </summary>
        bool CmdCircleTanTanRad(object curve1, object curve2, object radius);


        /// <summary>
        /// CmdCircle3Tan takes three curves.
        /// </summary>
        bool CmdCircle3Tan(object curve1, object curve2, object curve3);

        /// <summary>
        /// The second argument is named Radius, even though the method name refers to a diameter.
        /// Follow the implementation to see how it is used.
        /// </summary>
        bool CmdCircleDiameter(object CenterPoint, object Radius);

        /// <summary>
        /// Overload with the selection set only.
        /// </summary>
        bool CmdClipCopy(object SelectionSet);

        /// <summary>
        /// The base point is passed as object in this overload and as int in the next one. A COM
        /// client passing an integer VARIANT may reach either, depending on how it binds.
        /// </summary>
        bool CmdClipCopy(object SelectionSet, object BasePoint);

        /// <summary>
        /// The int BasePoint overload.
        /// </summary>
        bool CmdClipCopy(object SelectionSet, int BasePoint);

        /// <summary>
        /// Overload with the selection set only.
        /// </summary>
        bool CmdClipCut(object SelectionSet);

        
        /// <summary>
        /// The base point is passed as object in this overload and as int in the next one.
        /// </summary>
        bool CmdClipCut(object SelectionSet, object BasePoint);

        /// <summary>
        /// The int BasePoint overload.
        /// </summary>
        bool CmdClipCut(object SelectionSet, int BasePoint);

        /// <summary>
        /// CmdClipPaste takes only the insertion point.
        /// </summary>
        bool CmdClipPaste(object InsertionPoint);

        
        /// <summary>
        /// This returns an int rather than a bool like the Cmd methods. The drop effect is typed as
        /// vdSelection.DragDropEffects.
        /// </summary>
        int DoDragDrop(object SelSet, vdSelection.DragDropEffects DropEffect, object BasePoint, int ImageWidth, int ImageHeight, int Flag);

        /// <summary>
        /// Overload with no arguments.
        /// </summary>
        bool CmdInsertBlockDialog();

        /// <summary>
        /// This overload takes the block name, an xref flag, an insertion point, scales and a
        /// rotation.
        /// </summary>
        bool CmdInsertBlockDialog(string mblockname, bool isxref, object mInsertionpoint, object mscales, object mrotation);
        
        /// <summary>
        /// CmdPointStyleDlg takes no arguments.
        /// </summary>
        bool CmdPointStyleDlg();

        /// <summary>
        /// EditAttrib returns nothing, so there is no success result to check.
        /// </summary>
        void EditAttrib(object EntityObject);

        /// <summary>
        /// LayerControl takes no arguments and returns nothing.
        /// </summary>
        void LayerControl();

        /// <summary>
        /// CmdDimStyleDialog takes no arguments.
        /// </summary>
        bool CmdDimStyleDialog();

        /// <summary>
        /// CmdPrintDialog takes window points and a scale.
        /// </summary>
        bool CmdPrintDialog(object WindowPoints, object Scale);

        /// <summary>
        /// CmdTextStyle takes a style name, a font file name, a height and a width.
        /// </summary>
        bool CmdTextStyle(object StyleName, object FontFileName, object Height, object Width);

        /// <summary>
        /// CmdCone takes a center, a base radius, a top radius, a height and a segment count.
        /// </summary>
        bool CmdCone(object CenterPoint, object BaseRadius, object TopRadius, object Height, object NumSegments);

        /// <summary>
        /// Overload without the multicopy flag. The flagged version is declared near the end of the
        /// interface.
        /// </summary>
        bool CmdCopy(object SelSet, object FromPoint, object ToPoint);
        

        /// <summary>
        /// Type is a VdConstDimType value and Rotation a plain double. Only the point arguments are
        /// object.
        /// </summary>
        bool CmdDim(MiviTro.Professional.Constants.VdConstDimType Type, object DefPoints, object Position, double Rotation);

        /// <summary>
        /// CmdEllipse takes a center, a position for the first axis and a length for the second
        /// axis.
        /// </summary>
        bool CmdEllipse(object CenterPoint, object Axis1Pos, object Axis2Len);

        /// <summary>
        /// CmdErase takes a selection set.
        /// </summary>
        bool CmdErase(object SelSet);

        /// <summary>
        /// CmdExplode takes a selection set.
        /// </summary>
        bool CmdExplode(object SelSet);

        /// <summary>
        /// Overload without the edge-extend flag. The flagged version is declared further down.
        /// </summary>
        bool CmdExtend(object BoundEntities, object ObjectToExtend);
        /// <summary>
        /// Overload without a radius. CmdFilletRadius takes one.
        /// </summary>
        bool CmdFillet(object EntityObject1, object EntityObject2);

        /// <summary>
        /// The string overload. Another overload takes a vdImage, and the two differ only by the
        /// first parameter type.
        /// </summary>
        bool CmdImage(string FileName, object InsertionPoint);

        /// <summary>
        /// CmdInsert takes a block name, an insertion point, X and Y scales and an angle.
        /// </summary>
        bool CmdInsert(object BlockName, object InsertionPoint, object ScaleX, object ScaleY, object angle);

        /// <summary>
        /// The points are passed as a single list object.
        /// </summary>
        bool CmdLine(object ParamList);

        /// <summary>
        /// CmdMakeBlock takes a block name, an insertion point and a selection set.
        /// </summary>
        bool CmdMakeBlock(object BlockName, object InsertionPoint, object SelectionSet);

        /// <summary>
        /// keepSourceObjects is an object, not a bool, so COM clients can pass a VARIANT.
        /// </summary>
        bool CmdMirror(object SelSet, object MirrorLinePoint1, object MirrorLinePoint2, object keepSourceObjects);

        /// <summary>
        /// CmdMove takes a selection set and a from and to point.
        /// </summary>
        bool CmdMove(object SelSet, object FromPoint, object ToPoint);
        

        /// <summary>
        /// side is an object. CmdOffsetEx adds a curve resolution and an equality value.
        /// </summary>
        bool CmdOffset(object entity, object dist, object side);

        /// <summary>
        /// CmdPlineToMesh takes a polyline, a thickness and an edge visibility value.
        /// </summary>
        bool CmdPlineToMesh(object PlineEntity, object Thickness, object EdgeVisibility);
        
        /// <summary>
        /// CmdPoint takes a single point.
        /// </summary>
        bool CmdPoint(object point);

        /// <summary>
        /// The points are passed as a single list object.
        /// </summary>
        bool CmdPolyLine(object ParamList);

        /// <summary>
        /// CmdRect takes two corner points.
        /// </summary>
        bool CmdRect(object Point1, object Point2);

        /// <summary>
        /// The three-argument overload.
        /// </summary>
        bool CmdRotate(object SelSet, object BasePoint, object Rotation);

        /// <summary>
        /// This overload adds a reference angle before the rotation.
        /// </summary>
        bool CmdRotate(object SelSet, object BasePoint, object RefAngle, object Rotation);

        /// <summary>
        /// The rotation axis comes first here, before the selection set.
        /// </summary>
        bool CmdRotate3d(object RotAxis, object SelSet, object AxisPoints, object RotationAngle);

        /// <summary>
        /// Overload without a Z direction value. The four-argument version is declared further
        /// down.
        /// </summary>
        bool CmdScale(object SelSet, object BasePoint, object ScaleFactor);

        /// <summary>
        /// CmdSelect takes a select mode.
        /// </summary>
        bool CmdSelect(object SelectMode);

        /// <summary>
        /// CmdSphere takes a center, a radius and the longitudinal and latitudinal segment counts.
        /// </summary>
        bool CmdSphere(object Center, object Radius, object longitudinalsegs, object latitudinalsegs);

        /// <summary>
        /// Overload that uses a polygon of points.
        /// </summary>
        bool CmdStretch(object SelSet, object PolygonPoints, object FromPoint, object ToPoint);

        /// <summary>
        /// Overload that uses two window corners.
        /// </summary>
        bool CmdStretch(object SelSet, object WindowPoint1, object WindowPoint2, object FromPoint, object ToPoint);
        
        /// <summary>
        /// Overload without a height. The four-argument overload places Height before
        /// RotationAngle.
        /// </summary>
        bool CmdText(object TextString, object InsertionPoint, object RotationAngle);

        /// <summary>
        /// Trims Entities vs. Selection Set 
        /// </summary>
        /// <param name="BoundEntities">Object that will act as boundary both selset or Figure</param>
        /// <param name="ObjectToTrim">The object to be trimmed</param>
        /// <returns></returns>
        bool CmdTrim(object BoundEntities,object ObjectToTrim);
        /// <summary>
        /// Overload without a version.
        /// </summary>
        bool CmdWriteBlock(object SelSetOrBlockName, object OriginPoint, object FileName);
        /// <summary>
        /// This overload adds a version argument.
        /// </summary>
        bool CmdWriteBlock(object SelSetOrBlockName, object OriginPoint, object FileName, object Version);

        /// <summary>
        /// ToBack is a short, not a bool, in this signature.
        /// </summary>
        bool CmdXref(string CommandOption, string XrefName, object InsertionPoint, object Scales, object RotationAngle,short ToBack);

        /// <summary>
        /// The code page comes from grTextStyle.VdConstCodePage.
        /// </summary>
        void InitUserGetString(MiviTro.Render.grTextStyle.VdConstCodePage codepage,string localeString,string acceptedString);

        /// <summary>
        /// Overload without a twist angle.
        /// </summary>
        bool LookAt(object cameraPosition, object targetPosition);

        /// <summary>
        /// This overload adds a twist angle.
        /// </summary>
        bool LookAt(object cameraPosition, object targetPosition,object twistAngle);

        /// <summary>
        /// Pan, Redo and RegenAll take no arguments and return nothing, so there is no success
        /// value to check.
        /// </summary>
        void Pan();
        /// <summary>
        /// Returns nothing.
        /// </summary>
        void Redo();
        /// <summary>
        /// Returns nothing.
        /// </summary>
        void RegenAll();

        /// <summary>
        /// UCS takes an origin and points on the X and Y axes.
        /// </summary>
        bool UCS(object org, object px, object py);

        /// <summary>
        /// UCSWorld takes no arguments.
        /// </summary>
        bool UCSWorld();

        /// <summary>
        /// Option is passed as a string.
        /// </summary>
        bool Undo(string Option);
        /// <summary>
        /// View3D takes its arguments as a single object.
        /// </summary>
        bool View3D(object Arguments);

        /// <summary>
        /// Zoom returns nothing.
        /// </summary>
        void Zoom(object Type, object FirstCorner, object OtherCorner);

       /// <summary>
       /// The fillet with an explicit radius.
       /// </summary>
       bool CmdFilletRadius(object EntityObject1, object EntityObject2,object Radius);

       /// <summary>
       /// AddAttribute takes no arguments.
       /// </summary>
       bool AddAttribute();

       /// <summary>
       /// bHatch returns nothing.
       /// </summary>
       void bHatch();
       
       /// <summary>
       /// The area and the length come back through out parameters, alongside the bool result.
       /// </summary>
       bool CmdArea(object type, object fig, out double area, out double length);

       /// <summary>
       /// The void overload. The bool overload returns the distance through an out parameter.
       /// </summary>
       void cmdDistance();
       /// <summary>
       /// CmdLeader takes a vertex list and a text.
       /// </summary>
       bool CmdLeader(object ParamVertexlist, object Text);
       /// <summary>
       /// The points are passed as a single list object.
       /// </summary>
       bool CmdRay(object ParamList);
       /// <summary>
       /// The points are passed as a single list object.
       /// </summary>
       bool CmdXLine(object ParamList);
       /// <summary>
       /// Overload whose arguments are the text, the rotation and the insertion point, in that
       /// order, unlike CmdText.
       /// </summary>
       bool CmdMText(object TextString, object RotationAngle, object InsertionPoint);
       /// <summary>
       /// CmdSlice takes a polyface, an origin, a direction and a cover faces value.
       /// </summary>
       bool CmdSlice(object polyface, object origin, object direction, object CoverFaces);
       /// <summary>
       /// The vdImage overload. It is not object-typed, so COM callers must pass that exact type.
       /// </summary>
       bool CmdImage(MiviTro.Professional.vdFigures.vdImage image, object InsertionPoint);
       /// <summary>
       /// The rubber-line color is a System.Drawing.Color, not an object.
       /// </summary>
       bool CmdSketch(object Distance, System.Drawing.Color RubberLineColor);
       /// <summary>
       /// Overload with a maximum length.
       /// </summary>
       void CmdTextEdit(object Text, int maxlength);
       /// <summary>
       /// Overload without a maximum length.
       /// </summary>
       void CmdTextEdit(object Text);
       /// <summary>
       /// CmdDimAR takes the definition points.
       /// </summary>
       bool CmdDimAR(object DefPoints);
       /// <summary>
       /// Overload with a VdConstSplineFlag.
       /// </summary>
       bool CmdSpline(object ParamList, MiviTro.Professional.Constants.VdConstSplineFlag flag);
       /// <summary>
       /// Overload without a flag.
       /// </summary>
       bool CmdSpline(object ParamList);

       /// <summary>
       /// This overload adds a Z direction scale value.
       /// </summary>
       bool CmdScale(object SelSet, object BasePoint, object ScaleFactor, object ScaleZDirection);
       /// <summary>
       /// The four-argument overload.
       /// </summary>
       bool CmdCutPolyface(object polyface, object curve, object sideToKeep, object CoverFaces);
       /// <summary>
       /// This overload adds the keep-faces visibility and cover-faces edge visibility values.
       /// </summary>
       bool CmdCutPolyface(object polyface, object curve, object sideToKeep, object CoverFaces,object KeepFacesVisibility,bool CoverFacesEdgesVisibility);

       /// <summary>
       /// The points are passed as a single list object.
       /// </summary>
       bool CmdMultiLine(object ParamList);

       /// <summary>
       /// CmdDivide takes an entity and a segment count.
       /// </summary>
       bool CmdDivide(object entity, object numSegments);

       /// <summary>
       /// CmdDivideToCurves takes an entity and a segment count.
       /// </summary>
       bool CmdDivideToCurves(object entity, object numSegments);

       /// <summary>
       /// CmdCloud takes an arc distance and a figure.
       /// </summary>
       bool CmdCloud(object ArcDistance, object figure);

       /// <summary>
       /// This overload adds a height and two int length limits.
       /// </summary>
       bool CmdMText(object TextString, object RotationAngle, object InsertionPoint, object Height, int maxlinelength, int maxlegth);

       /// <summary>
       /// Height comes before RotationAngle in this overload.
       /// </summary>
       bool CmdText(object TextString, object InsertionPoint, object Height, object RotationAngle);

       /// <summary>
       /// This takes an explicit curve resolution and equality value, which CmdOffset does not.
       /// </summary>
       bool CmdOffsetEx(object entity, object dist, object side,int CurveResolution,double Equality);

       /// <summary>
       /// CmdAddSectionClip takes a name, an origin and a direction.
       /// </summary>
       bool CmdAddSectionClip(object Name, object Origin, object Direction);
        
       /// <summary>
       /// runonce is a bool, while the other arguments are object.
       /// </summary>
       bool CmdChamfer(object selset, object Distance1, object Distance2, object DistanceForAngle, object Angle, object Method, object Trim, bool runonce);
       
       /// <summary>
       /// CmdThickness takes a curve, a thickness and a flag for converting to a polyface with
       /// covers.
       /// </summary>
       bool CmdThickness(object curve, object Thickness, object ConvertToPolyfaceWithCovers);

       /// <summary>
       /// CmdHidePolyfaceEdges takes a polyface and the edges.
       /// </summary>
       bool CmdHidePolyfaceEdges(object Polyface, object Edges);

       /// <summary>
       /// The ClearUnusedVerticies spelling must be used as-is by callers that bind by name.
       /// </summary>
       bool CmdRemovePolyfaceFaces(object Polyface, object Faces, bool ClearUnusedVerticies);
       /// <summary>
       /// CmdSearchText takes no arguments.
       /// </summary>
       bool CmdSearchText();
       /// <summary>
       /// This overload adds an edge-trim flag.
       /// </summary>
       bool CmdTrim(object BoundEntities, object ObjectToTrim, bool EdgeTrim);
       /// <summary>
       /// This overload adds an edge-extend flag.
       /// </summary>
       bool CmdExtend(object BoundEntities, object ObjectToExtend, bool EdgeExtend);
       /// <summary>
       /// vdArc is the parameter name here, typed as object.
       /// </summary>
       bool CmdArcAlignedText(object vdArc, string text);
       /// <summary>
       /// CmdDimArc takes the definition points, a type and a position.
       /// </summary>
       bool CmdDimArc(object DefPoints, object type, object Position);
       /// <summary>
       /// CmdDimLine takes the definition points, a type and a position.
       /// </summary>
       bool CmdDimLine(object DefPoints, object type, object Position);
       /// <summary>
       /// This overload adds the delete-source and move-result flags.
       /// </summary>
       bool CmdCombinePolyfaces(object PolyfaceA, object PolyfaceB, MiviTro.Professional.vdFigures.BooleanOperation operation, bool DeleteSourceObjs, bool MoveResultObj);
       /// <summary>
       /// Overload without the delete-source and move-result flags.
       /// </summary>
       bool CmdCombinePolyfaces(object PolyfaceA, object PolyfaceB, MiviTro.Professional.vdFigures.BooleanOperation operation);
       /// <summary>
       /// The volume is the return value, and the center comes back through an out parameter.
       /// </summary>
       double CmdVolume(object polyface, out MiviTro.Geometry.gPoint center);
       /// <summary>
       /// STLout takes a selection and a file name.
       /// </summary>
       bool STLout(object selection, object filename);
       /// <summary>
       /// This overload adds a multicopy flag.
       /// </summary>
       bool CmdCopy(object SelSet, object FromPoint, object ToPoint,bool Multicopy);
       /// <summary>
       /// CmdJoin takes a selection set.
       /// </summary>
       bool CmdJoin(object SelSet);
       /// <summary>
       /// CmdCurvePushPull takes a polyface and the faces.
       /// </summary>
       bool CmdCurvePushPull(object Polyface, object Faces);
       /// <summary>
       /// CmdMtextEdit returns nothing.
       /// </summary>
       void CmdMtextEdit(object Mtext, int maxlinelegth, int maxlength);
       /// <summary>
       /// CmdEditTxT returns nothing.
       /// </summary>
       void CmdEditTxT(object Text);
       /// <summary>
       /// CmdAlign takes a selection set, points and a scale.
       /// </summary>
       bool CmdAlign(object SelSet, object Points, object Scale);
       /// <summary>
       /// CmdPDFImport takes a file name.
       /// </summary>
       bool CmdPDFImport(object Filename);
       /// <summary>
       /// cmdAttachAllPDFPages takes a file name, an insertion point, a distance, a horizontal
       /// flag, a full-view flag and the pages.
       /// </summary>
       bool cmdAttachAllPDFPages(object Filename, object InsertionPoint,object Distance,object isHorizontal,object FullView,object Pages);
       /// <summary>
       /// CmdExportLayoutToModel takes a file name and a version.
       /// </summary>
       bool CmdExportLayoutToModel(object FileName,object Version);
       /// <summary>
       /// The bool overload, which returns the distance through an out parameter.
       /// </summary>
       bool cmdDistance(bool showdialogresult, out double distance);
       /// <summary>
       /// cmdConvertToHatchedPolyface takes a polyface.
       /// </summary>
       bool cmdConvertToHatchedPolyface(object polyface);
       /// <summary>
       /// cmdTangentLineFromCircle takes a first point.
       /// </summary>
       bool cmdTangentLineFromCircle(object FirstPoint);
       /// <summary>
       /// CmdObjectToMesh takes a selection set.
       /// </summary>
       bool CmdObjectToMesh(object SelSet);
       /// <summary>
       /// ToBack is passed as an object.
       /// </summary>
       bool CmdChangeOrder(object entity, object ToBack);
       /// <summary>
       /// CmdGenerate3dPathSection takes a path, a section, a section base and a curve resolution.
       /// </summary>
       bool CmdGenerate3dPathSection(object path, object section, object sectionbase, object CurveResolution);
       /// <summary>
       /// ExTrim takes a figure and a side point.
       /// </summary>
       bool ExTrim(object Figure, object SidePoint);
       /// <summary>
       /// CmdDimContinuous takes a stacked flag, definition points, a position, dimension points
       /// and a rotation angle.
       /// </summary>
       bool CmdDimContinuous(object isStacked,object DefPoints,object Position,object DimensionPoints,object RotationAngle);
       /// <summary>
       /// CmdBurst takes a selection set.
       /// </summary>
       bool CmdBurst(object SelSet);
       /// <summary>
       /// This returns Vertexes rather than a bool.
       /// </summary>
       MiviTro.Geometry.Vertexes Find_InBoundCurve(object SelSet,object Point);
       /// <summary>
       /// This returns Vertexes rather than a bool.
       /// </summary>
       MiviTro.Geometry.Vertexes Find_OutBoundCurve(object SelSet);
       /// <summary>
       /// CmdSubstractCurvesFromPoly takes the main figure, the curves to subtract and a move-after
       /// flag.
       /// </summary>
       bool CmdSubstractCurvesFromPoly(object MainFigure, object SubstractCurves, bool MoveAfterOperation);
       /// <summary>
       /// CmdDivideToPoints takes an entity and a segment count.
       /// </summary>
       bool CmdDivideToPoints(object entity, object numSegments);
       /// <summary>
       /// This returns an int rather than a bool.
       /// </summary>
       int CmdCompare(object drawing1, object drawing2,bool navigate);
    }
}



namespace MiviTro.Professional.ActionUtility
{

    /// <summary>
    /// Provide methods for dynamic user input.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("62FD0C66-B90E-4976-9D55-AA1F4D201B84")]
    public interface IUtility
    {
        /// <summary>
        /// This reports success through a StatusCode and passes the point out, unlike getUserPoint,
        /// which returns an object.
        /// </summary>
        MiviTro.Actions.StatusCode getUserPointDCS(out MiviTro.Geometry.gPoint retpt);
        
        /// <summary>
        /// Starts a user's input dialog - a dialog with the word "Specify point:" - to allow the user to enters a point.You can specify the point by clicking or entering coordinates at the command prompt.
        /// The returned value is a vdPoint or int(0) if the user press the ESC key.
        /// </summary>
        /// <returns>vdPoint or int</returns>
        object getUserPoint();
        /// <summary>
        /// Gets a user point to specify a new position.
        /// The returned value is a vdPoint or int(0) if the user press Esc key.
        /// </summary>
        /// <returns>vdPoint or int</returns>
        object getUserRefPoint(MiviTro.Geometry.gPoint reference);
        /// <summary>
        /// Starts a user's input dialog - a dialog with the word "specify angle from:" - to allow the user to enters an angle.You can specify the angle by clicking or entering value at the command prompt.
        /// The returned value is an angle (type double) or int(0) if the user press the ESC key.
        /// </summary>
        /// <returns>angle (tyle double) or int</returns>
        object getUserAngle(MiviTro.Geometry.gPoint reference);
        /// <summary>
        /// Starts a user's input dialog - a dialog with the word "specify distance from:" - to allow the user to enters a distance.You can specify the distance by clicking or entering value at the command prompt.
        /// The returned value is a distance (type double) or int(0) if the user press the ESC key.
        /// </summary>
        /// <returns>Distance (tyle double) or int</returns>
        object getUserDist(MiviTro.Geometry.gPoint reference);
        /// <summary>
        /// Both the figure and the picked point come back through out parameters, alongside the
        /// status.
        /// </summary>
        MiviTro.Actions.StatusCode getUserEntity(out MiviTro.Professional.vdPrimaries.vdFigure retfig, out MiviTro.Geometry.gPoint retpt);
        /// <summary>
        /// This returns an object, like the other object-returning prompts.
        /// </summary>
        object getUserRect(MiviTro.Geometry.gPoint reference);
        /// <summary>
        /// The rectangle comes back through an out parameter, and the result is a StatusCode.
        /// </summary>
        MiviTro.Actions.StatusCode getUserRectViewCS(MiviTro.Geometry.gPoint reference, out MiviTro.Geometry.Box retrect);
        /// <summary>
        /// This returns the collected points directly, not a status.
        /// </summary>
        MiviTro.Geometry.gPoints getUserPerigramViewCS(bool closesegments, bool iscrossing);
        /// <summary>
        /// This returns a selection directly, not a status.
        /// </summary>
        MiviTro.Professional.vdCollections.vdSelection getUserSelection();
        /// <summary>
        /// The version without a continuous orbit flag.
        /// </summary>
        MiviTro.Actions.StatusCode getUserDynamicRot();
        /// <summary>
        /// This adds a continuous_orbit flag.
        /// </summary>
        MiviTro.Actions.StatusCode getUserDynamicRotEx(bool continuous_orbit);
        /// <summary>
        /// getUserPan returns nothing.
        /// </summary>
        void getUserPan();
        /// <summary>
        /// This returns a string directly.
        /// </summary>
        string getUserString();
        /// <summary>
        /// The int comes back through an out parameter, alongside the status.
        /// </summary>
        MiviTro.Actions.StatusCode getUserInt(out int retint);
        /// <summary>
        /// The double comes back through an out parameter, alongside the status.
        /// </summary>
        MiviTro.Actions.StatusCode getUserDouble(out double retvalue);

        /// <summary>
        /// Specifies an array of accepted strings, you can select the keyword if you want to use instead a string input.
        /// The second parameter specifies the default value to use if user don't specify one.
        /// </summary>
        /// <param name="userStrings">The accepted values</param>
        void SetAcceptedStringValuesEx(MiviTro.Professional.vdCollections.StringArray userStrings, object defaultValue);
        /// <summary>
        /// Starts a user's input dialog - a dialog with the word "specify point:" - to allow the user to select an object.You can specify an object by clicking on it at the command prompt.
        /// This function also locks layers or parts of layers of the document - everything except of the objects under the user picked point.
        /// </summary>
        MiviTro.Actions.StatusCode getUserEntityOneClick(out MiviTro.Professional.vdPrimaries.vdFigure retfig, out MiviTro.Geometry.gPoint retpt,MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum locklayerMethod,bool OneClick);
        /// <summary>
        /// Starts a magnifier.
        /// </summary>
        /// <param name="MagnifierZoom">Zooms better the popup image</param>
        /// <param name="MagnifierSize">The diameter of the circle</param>
        /// <param name="ExtraCancelKeyCode">The key code to cancel the currently dialog.</param>
        void StartUserMagnifier(MiviTro.Professional.vdObjects.vdDocument document, int MagnifierZoom,int MagnifierSize, int ExtraCancelKeyCode);

        /// <summary>
        /// Starts allowing the user to zoom in and out and around the model without changing the target
        /// get to use this ability by calling this function from a action or from the dynamic input dialogues and return the result.
        /// </summary>
        /// <returns></returns>
        MiviTro.Actions.StatusCode getUserWalkThrough(double stepMoveMent);
        
        /// <summary>
        /// Both the selection and the lasso points come back through out parameters.
        /// </summary>
        MiviTro.Actions.StatusCode getUserStartLassoSelection(bool freezeSelectionEvents, MiviTro.Geometry.gPoint reference, out MiviTro.Professional.vdCollections.vdSelection retset, out MiviTro.Geometry.gPoints retpoints);
    }

}



namespace MiviTro.Professional.Actions
{
    /// <summary>
    /// The interface that defines the behavior of a tool tip.
    /// </summary>
    [ComVisibleAttribute(true)]
    [GuidAttribute("335BD6A9-B038-41e1-B897-D5F113B0E5C0")]
    public interface IToolTipDisplayProps
    {
        /// <summary>
        /// The properties that can be set on a tool tip.
        /// </summary>
        /// <param name="FontFamilyName">String,The font family name</param>
        /// <param name="FontSize">The font size.</param>
        /// <param name="FontStyle">FontStyle enumeration,the text style of the tool tip</param>
        /// <param name="Aligment">The Aligment of its text.</param>
        /// <param name="TextColor">The color of its text.</param>
        /// <param name="BkColor">The color of its background.</param>
        /// <param name="FrameColor">The color of its frame.</param>
        void Modify(string FontFamilyName, int FontSize, int FontStyle, int Aligment, string TextColor, string BkColor, string FrameColor);

        /// <summary>
        /// The offset of tool tip when it is visualized
        /// </summary>
        /// <param name="x">x value in screen coordinates.</param>
        /// <param name="y">y value in screen coordinates.</param>
        void SetOffsetXY(int x, int y);

        /// <summary>
        /// Gets/Sets a value so that the tool tip will be drawn in Z order.
        /// </summary>
        bool UseReverseOrder
        {
            // The setter is declared before the getter here. For COM, this order fixes the slot
            // order and must not be swapped.
            set;
            get;
        }

        /// <summary>
        /// Gets/Sets the horizonal text position(aligment) of a tool tip.
        /// </summary>
        ToolTipDisplayProps.JustifyFlag Justify
        {
            // Set before get, the same fixed COM slot order.
            set;
            get;
        }

        /// <summary>
        /// Gets/Sets a Visibility flag for the tool tip item.
        /// </summary>
        ToolTipDisplayProps.VisibilityFlag visibility
        {
            // Set before get, the same fixed COM slot order.
            set;
            get;
        }
        /// <summary>
        /// Gets/Sets the gap between the cursor and rectangle
        /// </summary>
        int Gap { get; set; }

        /// <summary>
        /// Gets/Sets the font style (Bold,Italic or Regular).
        /// </summary>
        Font FontStyle
        {
            // Typed as Font although it is named FontStyle. Modify takes the style as a separate
            // int.
            get;
            set;
        }

        /// <summary>
        /// Gets/Sets text color of this Tool tip
        /// </summary>
        Color TextColor
        {
            // Color is typed here, whereas Modify takes the colors as strings.
            get;
            set;
        }

        /// <summary>
        /// Gets/Sets the background color of this Tool tip
        /// </summary>
        Color BkColor
        {
            // Color is typed here, whereas Modify takes the colors as strings.
            get;
            set;
        }

        /// <summary>
        /// Gets/Sets the frame color of this Tool tip.
        /// </summary>
        Color FrameColor
        {
            // Color is typed here, whereas Modify takes the colors as strings.
            get;
            set;
        }
        /// <summary>
        /// Gets/Sets a Point,where in the point to show this tool tip
        /// </summary>
        Point ToolTipOffset
        {
            // A Point value. SetOffsetXY takes the same offset as two ints.
            get;
            set;
        }
    }
}
