using System;
using System.Collections.Generic;
using MiviTro.DrawElements;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Utilities;
using MiviTro.Generics;
using System.ComponentModel;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.SolidModel;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using System.Drawing.Design;
using MiviTro.Professional.PropertyList;
using System.Drawing;
using System.Xml.Serialization;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// 
    /// vdPolyface represents a polyface (Mesh) 3D object.
    /// Determining a polygon mesh in a faceted object is defined by 4 point glist
    /// and integet flist (int flist count must be divisible by 5) and define each face of polyline.
    /// The first four points of flist if positive define a face and draw its edges. A zero indicates
    /// an invisible edge. If the 5th integer (Pen color index) is negative the face drawn
    /// as invisible.
    /// </summary>
    /// <remarks>
    /// <para>
    /// Mesh uses for glist: <see cref="vdPolyface.VertexList"/>  property that is a <see cref="gPoints"/> class.
    /// Mesh uses for flist: <see cref="vdPolyface.FaceList"/> property that is a <see cref="Int32Array"/> class.
    /// </para>
    /// </remarks>
    ///<example>
    /// In this example we will show you how to create a vdPolyface
    /// Please paste this code into mousedown.vbs event.
    /// <code lang="VB.NET">
    /// dim doc,p1,dv1,dv2,dv3,dv4,tPlineBox
    /// set doc=ThisDrawing
    /// if doc.ActionUtility.isEntitySelected()=True then exit sub
    /// set p1=doc.ActionUtility.Point(,"\nPlease select the first point\n")
    /// dim x,y,z
    /// set x=p1.x
    /// set y=p1.y
    /// set z=p1.z
    /// set dv1=doc.NewPoint
    /// dv1.x=x : dv1.y=y-13 : dv1.z=z-4
    /// set dv2=doc.NewPoint
    /// dv2.x=x: dv2.y=y-13: dv2.z=z+4
    /// set dv3=doc.NewPoint
    /// dv3.x=x+11: dv3.y=y+15: dv3.z=z+4
    /// set dv4=doc.NewPoint
    /// dv4.x=x+15: dv4.y=y-12: dv4.z=z+4
    /// set doc.activeLayout.Entities=nothing
    /// 
    /// set Mesh1=doc.NewPolyface
    /// Mesh1.VertexList.Add(dv1)
    /// Mesh1.VertexList.Add(dv2)
    /// Mesh1.VertexList.Add(dv3)
    /// Mesh1.VertexList.Add(dv4)
    /// 
    /// Mesh1.FaceList.Add(3)
    /// Mesh1.FaceList.Add(2)
    /// Mesh1.FaceList.Add(4)
    /// Mesh1.FaceList.Add(4)
    /// Mesh1.FaceList.Add(2)
    /// 
    /// Mesh1.Update
    /// </code>
    ///</example>
    ///<example>
    /// Example of how we could use a vdPolyface to create a loft operation.
    /// Loft is a method when you want to create a surface by specifying two or more curves as section objects.
    /// Please paste this macro code in mousedow.vbs event.
    /// <code lang="VB.net">
    /// dim doc,ang1,c1,c2,tPoints,dv1,dv2,dv3,dv4
    /// Set doc =ThisDrawing
    /// if doc.ActionUtility.isEntitySelected()=True then Exit Sub
    /// 'Create first curve given the start point, the radius , the start angle
    /// and end angle
    /// Sub CreateArc(startpoint,radius,startangle,endangle)
    /// Set ang1 =doc.NewArc
    /// ang1.Center=startpoint
    /// ang1.Radius=radius
    /// ang1.StartAngle=startangle
    /// ang1.EndAngle=endangle
    /// 
    /// Set tPoints =ang1.GetSamplePoints(,0)
    /// For i=0 to tPoints.Count-1
    ///     tPoints.GetAt(i).z=300
    /// next
    /// Set CreateArc =ang1
    /// End Sub
    /// Set tPoints =doc.NewPoints
    /// tPoints.Add doc.NewPoint(0,0)
    /// tPoints.Add doc.NewPoint(300,0)
    /// doc.addFigure tPoints
    /// doc.Update()
    /// 
    /// Set tPoints =doc.NewPoints
    /// tPoints.Add doc.NewPoint(0,0)
    /// tPoints.Add doc.NewPoint(300,0)
    /// tPoints.Add doc.NewPoint(300,300)
    /// tPoints.Add doc.NewPoint(0,300)
    /// Set c1 = doc.addFigure(tPoints)
    /// c1.Flag= 1
    /// 
    /// 
    /// Loft doc,c1
    /// Sub Loft(doc,c1)
    ///     Set c2=CreateArc(doc.NewPoint(300,150),150,maxdouble, maxdouble-pi)
    ///     doc.Update()
    ///     'Now when the two curves are defined we are ready to 
    ///     'createa polyface object representing the loft operation
    ///            
    ///     dim polyface1
    ///     Set polyface1 =doc.NewPolyface
    ///     polyface1.Generate3dPathSection c1,c2,doc.NewPoint(0,0),500,1
    ///     
    ///     Set polyface1.PenColor =doc.NewColor(, vdConstGdiColor.red)
    ///     doc.Update()
    /// End Sub
    /// </code>
    ///</example>
    ///<example>
    /// Example of how we could use a vdPolyface to create a chamfer, fillet and a sweep operation.
    /// Please copy this code into your mousedow.vbs 
    /// <code lang="VB.NET">
    /// dim doc, p1,p2
    /// set doc =ThisDrawing
    /// if doc.ActionUtility.isEntitySelected() =true then exit sub
    /// dim x1,y1,z1,x2,y2,z2
    /// dim Pline1,PlineTop,Spline1,Spline2
    /// dim p3,p4
    /// set p1 =doc.ActionUtility.Point(,chr(10) &"Please select an entry point:" &chr(10))
    /// 
    /// set p2 =doc.ActionUtility.Point(p1, chr(10) &"Please select an exit point: " &chr(10))
    /// 
    /// set doc.activeLayout.Entities=Nothing
    /// x1=p1.x
    /// y1=p1.y
    /// z1=p1.z
    /// 
    /// x2=p2.x
    /// y2=p2.y
    /// z2=p2.z
    /// 
    /// 
    /// Set Pline1 =doc.NewPline(New PointArray(doc.NewVertex2d(p1.x,p1.y,200), _
    ///             doc.NewVertex2d(p2.x,p2.y,200)), _
    ///         vdConstPlineFlag.PlFlagOPEN)
    /// Pline1.Regen()                                                     
    /// 
    /// 
    /// Set PlineTop =doc.NewPline(New PointArray(doc.NewVertex2d(p1.x,p1.y,200), _
    /// doc.NewVertex2d(p2.x,p2.y,200),doc.NewVertex2d(p2.x,p2.y + 200,200),doc.NewVertex2d(p1.x,p1.y +200,200)), _
    /// vdConstPlineFlag.PlFlagCLOSE)
    /// 
    /// PlineTop.Regen()
    /// 
    /// Set Spline1 =doc.NewSpline(New PointArray(doc.NewVertex3d(p1.x,p1.y,200), _
    ///                 doc.NewVertex3d(p1.x,p1.y,100), _
    ///                 doc.NewVertex3d(p1.x+100,p1.y,100), _
    ///                 doc.NewVertex3d(p1.x + 1000,p1.y,100), _
    ///                 doc.NewVertex3d(p1.x + 1000,p1.y + 100,100), _
    ///                 doc.NewVertex3d(p1.x + 1000, p1.y + 1000,100), _
    ///                 doc.NewVertex3d(p1.x + 1100, p1.y + 1000,100), _
    ///                 doc.NewVertex3d(p1.x + 1200, p1.y + 1000,100), _
    ///                 doc.NewVertex3d(p1.x + 1200, p1.y ,100), _
    ///                 doc.NewVertex3d(p1.x + 1200, p1.y ,200), _
    ///                 doc.NewVertex3d(p1.x + 1200, p1.y,200), _
    ///                 doc.newVertex3d(p1.x, p1.y ,200)))
    /// Spline1.Regen()
    /// 
    /// Set p3 =doc.Newpoint(p2.x + 1400,p2.y,200)
    /// p4 =Spline1.PointAt(Spline1.Length()/2)
    /// Set Spline2 =doc.NewSpline(New PointArray(p4.getUCSpoint(), _
    ///         p3.getUCSpoint(), _
    ///         doc.NewVertex3d(p3.x, p3.y - 100,150), _
    ///         doc.NewVertex3d(p3.x, p3.y - 200,120), _
    ///         doc.NewVertex3d(p3.x, p3.y - 300,140), _
    ///         doc.NewVertex3d(p2.x + 1200, p2.y - 400 ,160), _
    ///         doc.NewVertex3d(p2.x + 1100, p2.y - 500 ,180), _
    ///         doc.NewVertex3d(p2.x + 950, p2.y - 500 ,200), _
    ///         doc.NewVertex3d(p2.x + 900, p2.y - 500 ,220), _
    ///         doc.NewVertex3d(p2.x + 800, p2.y - 500 ,240),_
    ///         doc.NewVertex3d(p2.x + 700, p2.y - 500,220)))
    /// doc.Update()
    /// set Spline2=Spline1.New(Pline1,10)
    /// doc.Update()
    /// set Spline2=Spline1.New(PlineTop,10) 
    /// doc.Update()
    /// set Spline2=Spline1.New(Spline2,10)
    /// 
    /// Set doc.activeLayout.Entities =Nothing
    /// 'Create the fillet object
    /// 
    /// dim polyface1
    /// set polyface1 =doc.NewPolyface
    /// polyface1.Generate3dPathSection Spline2,vdConstSolidSection.vdArcSection,doc.NewPoint(p3.x,p3.y,200 -50),15,1,doc.Newvector(),doc.Newvector(0,0,-1)
    /// polyface1.pencolor=doc.newcolor(,150)
    /// polyface1.Update()
    /// 
    /// doc.Update()
    /// 
    /// 
    /// 
    /// '//Now we will use the same spline to produce a sweep object,
    /// '//a curve swept along a path
    /// 
    /// Set polyface1 =doc.NewPolyface()
    /// polyface1.Generate3dPathSection Spline2,vdConstSolidSection.vdCircle,doc.NewPoint(p3.x,p3.y+300,-100),15,1,doc.Newvector(0,0,1),doc.Newvector(0,0,-1)
    /// polyface1.pencolor=doc.newcolor(,200)
    /// polyface1.update()
    /// 
    /// 
    /// 
    /// '//Now we will use the same spline to create the chamfer object
    /// '//The chamfer will have same circulare section but smaller radius 5
    /// Set polyface1 =doc.NewPolyface()
    /// polyface1.Generate3dPathSection Spline2,vdConstSolidSection.vdCircle,doc.NewPoint(p3.x,p3.y,-50),5,1,doc.Newvector(0,0,1),doc.Newvector(0,0,-1)
    /// polyface1.update()
    /// 
    /// doc.Update()
    /// </code>
    ///</example>
    ///<example>
    /// Example of how we could use a vdPolyface and slice it using a plane.
    /// <code lang="VB.NET">
    /// dim doc,mesh,tPoint,tmat,tTriangles,pp
    /// set doc =ThisDrawing
    /// if doc.ActionUtility.isEntitySelected() =True then exit sub
    /// 
    /// doc.ActiveLayout.Entities =Nothing
    /// 
    /// dim x,y,z,tTextSty
    /// 
    ///  set pp =doc.ActionUtility.Point(,"\nType 0 to exit: ")
    ///     set tMat =doc.newMatrix()
    /// 
    ///     set tMat =doc.CommandAction.newMatrix()
    ///     tMat.TranslateMatrix -pp.x,-pp.y,-pp.z
    /// 
    ///     tMat.RotateXMatrix 45*3.1415927 /180
    ///     tMat.RotateYMatrix 90*3.1415927 /180
    ///     tmat.RotateZMatrix 60*3.1415927 /180
    ///     tMat.TranslateMatrix pp.x,pp.y,pp.z
    /// 
    /// 
    ///     tTextSty =doc.NewTextStyle("Verdana")
    ///     tTextSty.WidthFactor=.5
    ///     set Mesh =doc.NewPolyface()
    ///     mesh.VertexList.Add doc.NewPoint(0446660.726385704,4379291.44381565,0.14)
    ///     mesh.VertexList.Add doc.NewPoint(0446661.726385704,4379291.44381565,0.14)
    ///     mesh.VertexList.Add doc.NewPoint(0446661.726385704,4379291.44381565,-0.86)
    ///     mesh.VertexList.Add doc.NewPoint(0446660.726385704,4379291.44381565,-0.86)
    ///     mesh.VertexList.Add doc.NewPoint(0446660.726385704531,4379292.44381565,0.14)
    ///     mesh.VertexList.Add doc.NewPoint(0446661.726385704531,4379292.44381565,0.14)
    ///     mesh.VertexList.Add doc.NewPoint(0446661.726385704531,4379292.44381565,-0.86)
    ///     mesh.VertexList.Add doc.NewPoint(0446660.726385704531,4379292.44381565,-0.86)
    /// 
    /// 
    ///     mesh.FaceList.Add 1
    ///     mesh.FaceList.Add 2
    ///     mesh.FaceList.Add 3
    ///     mesh.FaceList.Add 4
    ///     mesh.FaceList.Add -1
    ///     mesh.FaceList.Add 5
    ///     mesh.FaceList.Add 6
    ///     mesh.FaceList.Add 7
    ///     mesh.FaceList.Add 8
    ///     mesh.FaceList.Add -1
    ///     mesh.FaceList.Add 1
    ///     mesh.FaceList.Add 2
    ///     mesh.FaceList.Add 6
    ///     mesh.FaceList.Add 5
    ///     mesh.FaceList.Add -2
    ///     mesh.FaceList.Add 2
    ///     mesh.FaceList.Add 3
    ///     mesh.FaceList.Add 7
    ///     mesh.FaceList.Add 6
    ///     mesh.FaceList.Add -2
    ///     mesh.FaceList.Add 3
    ///     mesh.FaceList.Add 4
    ///     mesh.FaceList.Add 8
    ///     mesh.FaceList.Add 7
    ///     mesh.FaceList.Add -2
    ///     mesh.FaceList.Add 4
    ///     mesh.FaceList.Add 1
    ///     mesh.FaceList.Add 5
    ///     mesh.FaceList.Add 8
    ///     mesh.FaceList.Add -1
    /// 
    ///     mesh.PenColor.ColorIndex=8
    ///     mesh.Update()
    /// 
    ///     Set tPoint =doc.NewPoint(pp.x,pp.y,pp.z)
    ///     
    ///     'Slice the polyface using the point pp and vector -X.
    ///     mesh.slice pp,doc.NewVector(1,0,0),true,true
    /// 
    ///     doc.ActiveLayout.Entities.AddItem(Mesh.Handle)
    /// </code>
    ///</example>
    ///<example>
    /// Example of how we could use a vdPolyface and slice it using a plane.
    /// <code lang="VB.NET">
    /// dim doc,mesh,pt1,pt2,pt3,m,v3,ss,pLine
    /// Set doc =ThisDrawing
    /// if doc.ActionUtility.isEntitySelected() = True then exit sub
    /// 
    /// doc.ActiveLayout.Entities.DeleteAll() 
    /// 
    /// Sub CreateMesh(p,vOffset)
    ///     Set Mesh =doc.NewPolyface()
    ///     set pt1 =doc.newPoint(p.x,p.y,p.z)
    ///     set pt2 =doc.newPoint(p.x,p.y +0.1 ,p.z)
    ///     set pt3 =doc.newPoint(p.x + 0.1,p.y +0.1 ,p.z)
    /// 
    ///     pt1.z=pt1.z+vOffset
    ///     pt2.z=pt2.z+vOffset
    ///     pt3.z=pt3.z+vOffset
    /// 
    ///     Mesh.VertexList.add(pt1)
    ///     Mesh.VertexList.add(pt2)
    ///     Mesh.VertexList.add(pt3)
    ///     Mesh.VertexList.add(0)
    /// 
    /// 
    ///     Mesh.FaceList.add(1)
    ///     Mesh.FaceList.add(2)
    ///     Mesh.FaceList.add(3)
    ///     Mesh.FaceList.add(3)
    ///     Mesh.FaceList.add(1)
    /// 
    ///     Mesh.Update()
    ///     set CreateMesh =Mesh
    /// End Sub
    /// 
    /// Function Distance(m,v)
    ///     Distance =m + v
    /// End Function
    /// Sub EstimateSections(Mesh, pt1, pt2, m,dist)
    /// 
    /// 
    ///     set v3 =doc.Ucs.VY().MultiplyWith(dist)
    /// 
    ///     Mesh.Slice pt1, v3, True,true
    /// 
    ///     m = Distance(m, v3.Length())
    ///     pt1=doc.Ucs.point_YZX(m,0,0)
    ///     pt2=doc.Ucs.point_YZX(m,50,0)
    ///     if m < doc.Ucs.point_YZX(300,0,0) Then EstimateSections Mesh, pt1,pt2,m,dist
    /// End sub
    /// 
    /// set Mesh=CreateMesh(doc.newPoint(5,5,-.68),0)
    /// 
    /// set pt1=doc.NewPoint(0,0,3) 
    /// set pt2=doc.NewPoint(0,0,0)
    /// 
    /// EstimateSections Mesh, pt1,pt2,0,doc.Ucs.getunitX()
    /// 
    /// Set ss=doc.NewPline()
    /// ss.VertexList.Add doc.NewPoint(5,0,-.68)
    /// ss.VertexList.Add doc.NewPoint(5+ (4 * 2.5),0 ,-.68)
    /// ss.VertexList.Add doc.NewPoint(5+ (4 * 2.5),0 + (8 * 2.5),-.68)
    /// ss.VertexList.Add doc.NewPoint(5,0 + (8 * 2.5) ,-.68)
    /// ss.VertexList.Add doc.NewPoint(5,0 ,-.68)
    /// 
    /// set  v3=doc.newvector()
    /// ss.Regen()
    /// set Mesh=CreateMesh(PointXYZ(5,0,-.68),1)
    /// EstimateSections Mesh, PointXYZ(5,0,-.68),PointXYZ(5,0,-.68- 1),0,(8*2.5)*getunitZ()
    /// 
    /// Set pLine =CreateMesh(PointXYZ(5,0,-.68 - 2.5),0)
    /// EstimateSections Mesh, PointXYZ(5,0,-.68 - 2.5),PointXYZ(5,0,-.68-(2.5 +1)),0,(8*2.5)*getUnitZ()
    /// 
    /// doc.Update()
    /// </code>
    ///</example>
    /// 
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("A88E24E2-0EC9-4C95-B77D-FDA0BD5ECC84")]
    [ComDefaultInterface(typeof(IvdPolyface))]
    public class vdPolyface : vdFigure, IvdPolyface, Render.IPolyface,
        Render.ISupportdMappedImages, Render.ISupportSmoothAngle, Render.ISupportGradientColors, Render.ISectionClipCoverFacesColor
    {
        public const string classname = "vdPolyface";
        [ComVisible(true)]
        public enum MeshType
        {
            /// <summary>
            /// A very complex drawing which consists of triangles & quad faces.
            /// This method is selected when smooth angle is specified.
            /// </summary>
            COMPLEX = 0,
            /// <summary>
            /// Drawing consists of triangle faces only.
            /// </summary>
            TRIANGLES = 3,
            /// <summary>
            /// Drawing consists of four internal free edges only.
            /// </summary>
            QUADS = 4,
            /// <summary>
            /// qtviewer selects the fastest method to draw based on some rules.
            /// </summary>
            AUTO = 10
        }

        [IgnoreFromObjectWalker]
        vdMappedImages mMappedImages = new vdMappedImages();
        int mIsvalid = -1;
        bool mNeedValidation = true;
        DoubleArray mTexCoords = new DoubleArray();
        double mSmoothAngle = -1;
        Color mSectionClipCoverFacesColor = Color.Empty;
        MeshType mMeshType = MeshType.AUTO;
        PolyFaceFlags mFlag;
        PolyFaceSelectingMode mSelectingMode;
        gPoints mVertexList;
        Int32Array mFaceList;
        ElevatedGradientColors mGradientColors;
        Vector[] mVertexNormals;
        Vector[] mFaceNormals;
        Int32Array mOrientedFaceList;
        bool mCuttedEdgesVisibility;

        #region constructors
        /// <summary>
        /// Construct a polyline object 
        /// </summary>
        /// <param name="doc"><see cref="vdDocument"/> object</param>
        /// <remarks>
        /// The new object is not registering to the document.
        /// </remarks>
        public vdPolyface(vdDocument doc) : this()
        {
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }
        /// <summary>
        /// Construct a polyline object 
        /// </summary>
        /// <param name="doc"><see cref="vdDocument"/> object</param>
        /// <param name="vertexlist">Vertex list </param>
        /// <param name="facelist">Face list</param>
        /// <remarks>
        /// The new object is not registering to the document.
        /// </remarks>
        public vdPolyface(vdDocument doc, gPoints vertexlist, Int32Array facelist)
            : this(doc)
        {
            VertexList = vertexlist;
            FaceList = facelist;
        }
        /// <summary>
        /// Construct a vdPolyface object 
        /// </summary>
        /// <param name="vertexlist">Vertex list: <see cref="vdPolyface.VertexList"/></param>
        /// <param name="facelist">Face list: <see cref="vdPolyface.FaceList"/></param>
        /// <remarks>
        /// The new object is not registering to the document.
        /// </remarks>
        public vdPolyface(gPoints vertexlist, Int32Array facelist)
            : this()
        {
            VertexList = vertexlist;
            FaceList = facelist;
        }
        /// <summary>
        /// Construct a vdPolyface object 
        /// </summary>
        /// <remarks>
        /// The new object is not registering to the document.
        /// </remarks>
        public vdPolyface()
        {
        }
        #endregion

        public override void Dispose()
        {
            base.Dispose();
            var doc = Owner;
        }

        /// <summary>
        /// Controls the smoothness of the object's neighboring faces. Default value is -1 which means that
        /// this value is taken from <see cref="vdRenderGlobalProperties.SmoothAngle"/> property of <see cref="vdDocument.GlobalRenderProperties"/> of the 
        /// vdDocument ovned by this object. if -1 smooting is off. Larger  specified values an smoother result produce. (max 180 degrees).
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SmoothAngle")]
        [GlobalizedDescription("Controls the lighting smoothness of the object's neighboring faces.")]
        [ScriptSerialize(-1)]
        public double SmoothAngle
        {
            get
            {
                // The stored value may exceed 90, but readers always get at most 90. Serialize
                // also writes the clamped value.
                return System.Math.Min(90, mSmoothAngle);
            }
            set
            {
                // Equal values return early so no undo history or change event is raised.
                if (SmoothAngle.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("SmoothAngle", value))
                    return;
                AddHistory("SmoothAngle", value);
                mSmoothAngle = value;
                RaiseOnAfterModify("SmoothAngle");
            }
        }

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("GradientColors")]
        [GlobalizedDescription("Get/Set an array of elevations with their colors used for gradient rendering.")]
        [XmlElement(typeof(ElevatedGradientColors.vdElevatedGradientColorKeyValuePair))]
        [ScriptSerialize]
        public ElevatedGradientColors GradientColors
        {
            get
            {
                if (mGradientColors == null)
                {
                    mGradientColors = new ElevatedGradientColors();
                }
                return mGradientColors;
            }
            set
            {
                if (!RaiseOnBeforeModify("GradientColors", value))
                    return;
                AddHistory("GradientColors", value);

                if (value == null)
                {
                    mGradientColors = null;
                }
                else
                {
                    // The value is stored as a clone, so later changes to the caller's object do
                    // not affect this polyface.
                    mGradientColors = (ElevatedGradientColors)value.Clone();
                }

                RaiseOnAfterModify("GradientColors");
            }
        }

        IElevatedColors Render.IPolyface.Colors
        {
            get
            {
                return GradientColors;
            }
        }

        void Render.IPolyface.MatchColor(Render.IPolyface with)
        {
            var poly = with as vdPolyface;
            if (poly == null)
                return;

            PenColor = poly.PenColor;
        }
        /// <summary>
        /// Get <see cref="vdMappedImages"/> collection of mapped images.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("MappedImages")]
        [GlobalizedDescription("Get/Set the mapped images of the object.")]
        [ScriptSerialize]
        public vdMappedImages MappedImages
        {
            get { return mMappedImages; }
        }

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SelectingMode")]
        [GlobalizedDescription("Get/Set the selecting method of the polyface.")]
        public virtual PolyFaceSelectingMode SelectingMode
        {
            get
            {
                return mSelectingMode;
            }
            set
            {
                if (SelectingMode.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("SelectingMode", value))
                    return;
                mSelectingMode = value;

                RaiseOnAfterModify("SelectingMode");
            }
        }

        #region Bounding Box
        /// <summary>
        /// Gets the boundingbox that contains the all vertexes of vdPolyface
        /// in the WCS ( world coordinate system).
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // Double-checked locking: the box is filled only once while it is empty. The half
                // pen or linetype width pads it so thick edges stay inside.
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            mBoundBox.AddPoints(VertexList);
                            mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2.0);
                        }
                        return mBoundBox;
                    }
                }
                else return mBoundBox;
            }
        }
        #endregion

        [ScriptSerialize()]
        [Browsable(false)]
        public DoubleArray TexCoords
        {
            get
            {
                // TexCoords must hold exactly 8 doubles per face, so 8 * FaceList.Count / 5. For
                // example, 6 faces need 48. If the count differs, null is returned and textures
                // are generated from the material instead.
                if (mTexCoords != null && mTexCoords.Count != (8 * FaceList.Count / 5))
                    return null;
                return mTexCoords;
            }
            set
            {
                if (!RaiseOnBeforeModify("TexCoords", value))
                    return;

                AddHistory("TexCoords", value);
                if (value != null)
                    mTexCoords = value.Clone() as DoubleArray;
                else
                    mTexCoords = null;

                RaiseOnAfterModify("TexCoords");
                mIsvalid = -1;
                mNeedValidation = true;
            }
        }

        /// <summary>
        /// Returns a collection of the WCS points that defines the vertexes of the vdPolyface
        /// </summary>
        /// <remarks>
        /// Only modification that follows a call to either the Update or Redraw methods are drawn.
        /// </remarks>
        [Editor(typeof(gPointsTypeEditor), typeof(UITypeEditor))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("VertexList")]
        [GlobalizedDescription("A collection of all points of the vdPolyface object in World Coordinate System(WCS).")]
        [ScriptSerialize()]
        public gPoints VertexList
        {
            get
            {
                if (mVertexList == null)
                {
                    mVertexList = new gPoints();
                }
                return mVertexList;
            }
            set
            {
                if (!RaiseOnBeforeModify("VertexList", value))
                    return;
                AddHistory("VertexList", value);
                // The setter stores a clone and clears the cached draw data. Changing the returned
                // list in place skips both, so Update must be called afterwards.
                mVertexList = (gPoints)value.Clone();
                RaiseOnAfterModify("VertexList");
                mIsvalid = -1;
                mNeedValidation = true;
                ClearMeshObject();
            }
        }

        /// <summary>
        /// The face dpecifies the set of 5 consecutive integers.
        /// Only modification that follows a call to either the Update or Redraw methods are drawn.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("FaceList")]
        [GlobalizedDescription("A collection of integers indicating each face which 4 points and which color it has.")]
        [ScriptSerialize()]
        public Int32Array FaceList
        {
            get
            {
                if (mFaceList == null)
                {
                    mFaceList = new Int32Array();
                }
                return mFaceList;
            }
            set
            {
                if (!RaiseOnBeforeModify("FaceList", value))
                    return;
                AddHistory("FaceList", value);
                // Five integers per face: four 1-based vertex indices, where a negative index
                // hides the edge starting at that vertex, then a colour index (-1 means pen
                // colour).
                mFaceList = (Int32Array)value.Clone();
                RaiseOnAfterModify("FaceList");
                mIsvalid = -1;
                mNeedValidation = true;
                ClearMeshObject();
            }
        }

        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("MeshDrawType")]
        [GlobalizedDescription("Determines the way that the object is drawn.")]
        [ScriptSerialize]
        public virtual MeshType MeshDrawType
        {
            get
            {
                if ((Flag & PolyFaceFlags.MultiTexture) != 0)
                    return MeshType.COMPLEX;
                return mMeshType;
            }
            set
            {
                if (MeshDrawType.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("MeshDrawType", value))
                    return;
                AddHistory("MeshDrawType", value);
                mMeshType = value;
                
                RaiseOnAfterModify("MeshDrawType");
            }
        }

        /// <summary>
        /// Triangulate an current polyface
        /// </summary>
        /// <param name="precision">Triangulation precision</param>
        /// <param name="aValue">If triangulation match a vertex with area smaller than this value then the vertex removed.</param>
        public void Triangulate(UInt16 precision, double aValue = 0)
        {
            // Delaunay returns 0-based triangle corners. They are shifted to 1-based FaceList
            // indices, and the third corner is repeated as the fourth to mark a triangle.
            var triangles = Delaunay.TriangulateToFaceList(VertexList, precision,
                              Document != null ? Document.MeterProgress : null, 0);
            var facelist = new Int32Array();
            for (int i = 0; i < triangles.Count; i += 3)
            {
                facelist.AddItem(triangles[i] + 1);
                facelist.AddItem(triangles[i + 1] + 1);
                facelist.AddItem(triangles[i + 2] + 1);
                facelist.AddItem(triangles[i + 2] + 1);
                facelist.AddItem(-1);
            }
            FaceList = facelist;
            Update();
        }

        /// <summary>
        /// Convert a vdPolyface to polyline entities object
        /// </summary>
        public vdEntities ToPolylines(double PointEquality, bool RemoveInLinePoints, ProgressMeter progress)
        {
            vdArray<TrianglesRegions.PlaneRegions> regions = TrianglesRegions.getPlaneRegions(GetTriangles(), PointEquality, progress);
            vdEntities polylines = new vdEntities();
            polylines.SetUnRegisterDocument(Document);
            for (int i = 0; i < regions.Count; i++)
            {
                TrianglesRegions.PlaneRegions reg = regions[i];
                foreach (gPoints l in reg)
                {
                    if (RemoveInLinePoints)
                    {
                        l.RemoveInLinePoints();
                        l.makeClosed();
                        l.RemoveLast();
                    }
                    vdPolyline pLine = new vdPolyline(Document, new Vertexes(l));
                    pLine.MatchProperties(this, Document);
                    pLine.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    pLine.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                    pLine.ExtrusionVector = reg.PlaneNormal;
                    polylines.AddItem(pLine);
                }

            }
            return polylines;
        }
        /// <summary>
        /// The faces are rebuilt as planar regions and then triangulated again. The lists are
        /// emptied first so MergeTriangles appends to nothing.
        /// </summary>
        internal void FixPolyface(double PointEquality, ProgressMeter progress)
        {
            vdEntities polylines = ToPolylines(PointEquality, true, progress);
            gTriangles triangles = new gTriangles();
            gTriangles FixedTriangles = new gTriangles();
            foreach (vdPrimary prim in polylines)
            {
                vdPolyline plin = prim as vdPolyline;
                if (plin != null)
                {
                    triangles = plin.VertexList.GetSamplePoints(0, 0).Triangulate(plin.ExtrusionVector);
                    FixedTriangles.AddRange(triangles);
                }
            }
            VertexList = new gPoints();
            FaceList = new Int32Array();

            // Remove the zero Area Triangles i.e Triangles with AllZero angles.
            FixedTriangles.RemoveZeroAreaTriangles();
            MergeTriangles(FixedTriangles);
            if (GradientColors.Count == 0 || !GradientColors.IsIndexed)
            {
                ClearVerticies();
            }
        }
        /// <summary>
        /// repairs a <see cref="vdPolyface"/> ,merges one <see cref="gTriangles"/> to <see cref="vdPolyface"/> 
        /// </summary>
        /// <returns>
        /// True if triangle is merged to <see cref="vdPolyface"/> , false otherwise.
        /// </returns>
        /// <remarks>
        /// </remarks>
        public bool MergeTriangles(gTriangles triangles)
        {
            if (triangles == null || triangles.Count == 0)
                return false;
            gPoints Vertex1 = new gPoints();
            Vertex1.AddRange(VertexList);
            Int32Array FaceList1 = new Int32Array();
            FaceList1.AddRange(FaceList);
            foreach (gTriangle triangle in triangles)
            {
                Vertex1.Add(triangle.P1);
                // startindex is the 1-based index of P1, because Count is read after the add. The
                // fourth slot repeats P1, which makes the face a triangle. Every triangle gets
                // three new vertices with no sharing.
                int startindex = Vertex1.Count;
                FaceList1.AddItem(startindex);
                Vertex1.Add(triangle.P2);
                FaceList1.AddItem(Vertex1.Count);
                Vertex1.Add(triangle.P3);
                FaceList1.AddItem(Vertex1.Count);
                FaceList1.AddItem(startindex);
                FaceList1.AddItem(-1);
            }
            VertexList = Vertex1;
            FaceList = FaceList1;

            return true;
        }

        /// <summary>
        /// Gets a collection of all the triangles of the vdPolyface
        /// </summary>
        /// <returns>A collection of all the triangles of the vdPolyface</returns>
        /// <remarks>
        /// Gets a collection of all the triangles of the vdPolyface
        /// </remarks>
        public gTriangles GetTriangles()
        {
            gTriangles triangles = new gTriangles();
            for (int i = 0; i < FaceList.Count; i += 5)
            {
                // The four corners are turned into triangles. A collapsed pair drops one corner,
                // and a full quad is split along the P1-P3 diagonal.
                gPoint P1 = VertexList[System.Math.Abs(FaceList[i]) - 1];
                gPoint P2 = VertexList[System.Math.Abs(FaceList[i + 1]) - 1];
                gPoint P3 = VertexList[System.Math.Abs(FaceList[i + 2]) - 1];
                gPoint P4 = VertexList[System.Math.Abs(FaceList[i + 3]) - 1];
                if (Globals.AreEqualPoint(P1, P2))
                {
                    triangles.AddItem(new gTriangle(P1, P3, P4));
                }
                else if (Globals.AreEqualPoint(P2, P3))
                {
                    triangles.AddItem(new gTriangle(P1, P3, P4));
                }
                else if (Globals.AreEqualPoint(P3, P4))
                {
                    triangles.AddItem(new gTriangle(P1, P2, P4));
                }
                else if (Globals.AreEqualPoint(P4, P1))
                {
                    triangles.AddItem(new gTriangle(P1, P2, P3));
                }
                else
                {
                    triangles.AddItem(new gTriangle(P1, P2, P3));
                    triangles.AddItem(new gTriangle(P1, P3, P4));
                }

            }
            return triangles;
        }

        private bool Slice(vdPolyface polyface, gPoint origin, Vector direction, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility, vdPolyface RejectedPolyface)
        {
            bool sliced = true;
            ClippingOperations.Slice(polyface, origin, direction, CreateCoverFaces, Document != null ? Document.MeterProgress : null,
                                    ClippingOperations.DefaultEquality, RejectedPolyface, CombineCuttedEdgesVisibility);

            // A result is reported as failed only when nothing is left and no rejected part was
            // asked for. Otherwise Update runs.
            if (polyface.FaceList.Count == 0 && RejectedPolyface == null)
                sliced = false;
            if (sliced)
                Update();
            return sliced;
        }
        /// <summary>
        /// Slices this vdPolyface using a specific direction vector and an origin point.Faces of the 
        /// vdPolyface that lies on the right side of the origin & direction is current vertex list ,
        /// whereas faces that lies on the left side is removed.
        /// </summary>
        /// <param name="origin">
        /// Origin point defining an 3D plane in addition with the <paramref name="direction"/> vector.
        /// </param>
        /// <param name="direction">Vector that define the normal direction of 3D plane that defined with 
        /// the <paramref name="origin"/> point
        /// </param>
        public bool Slice(gPoint origin, Vector direction)
        {
            return Slice(origin, direction, false, false);
        }
        /// <summary>
        /// Slices this vdPolyface using a specific direction vector and an origin point.Faces of the 
        /// vdPollyface that lies on the right side of the origin & direction is current vertex list ,
        /// whereas faces that lies on the left side is removed.
        /// </summary>
        /// <param name="origin">
        /// Origin point defining an 3D plane in addition with the <paramref name="direction"/> vector.
        /// </param>
        /// <param name="direction">Vector that define the normal direction of 3D plane that defined with 
        /// the <paramref name="origin"/> point
        /// </param>
        /// <param name="createCoverFaces">If it is true the faces that belongs to the current polyface
        /// is created along 3D plane that defined with the <paramref name="origin"/> & <paramref name="direction"/>.
        /// The specified polyfaceface is added to the <see cref="vdDocument.ActiveLayout"/>.
        /// </param>
        /// <param name="CreatedFacesEdgesVisibility">Visibility of the edges of the created cover faces.
        /// </param>
        public bool Slice(gPoint origin, Vector direction, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility)
        {
            return Slice(this, origin, direction, CreateCoverFaces, CreatedFacesEdgesVisibility, null);
        }
        /// <summary>
        /// Slices this vdPolyface using a specific direction vector and an origin point.Faces of the 
        /// vdPollyface that lies on the right side of the origin & direction is current vertex list ,
        /// whereas faces that lies on the left side is removed.
        /// </summary>
        /// <param name="origin">
        /// Origin point defining an 3D plane in addition with the <paramref name="direction"/> vector.
        /// </param>
        /// <param name="direction">Vector that define the normal direction of 3D plane that defined with 
        /// the <paramref name="origin"/> point
        /// </param>
        /// <param name="createCoverFaces">If it is true the faces that belongs to the current polyface
        /// is created along 3D plane that defined with the <paramref name="origin"/> & <paramref name="direction"/>.
        /// The specified polyfaceface is added to the <see cref="vdDocument.ActiveLayout"/>.
        /// </param>
        /// <param name="CreatedFacesEdgesVisibility">Visibility of the edges of the created cover faces.
        /// </param>
        /// <param name="RejectedPolyface">Rejected part of polygon.</param>
        public bool Slice(gPoint origin, Vector direction, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility, vdPolyface RejectedPolyface)
        {
            return Slice(this, origin, direction, CreateCoverFaces, CreatedFacesEdgesVisibility, RejectedPolyface);
        }

        /// <summary>
        /// Cut an vdPolyface object using an 2d planar area 
        /// </summary>
        /// <param name="curve">2d closed area</param>
        /// <param name="sideToKeep">A point that defines the side to cut on</param>
        /// <param name="CreateCoverFaces">Create cover 2d faces along curve area.</param>
        /// <param name="CreatedFacesEdgesVisibility">Visibility value of the edges of the cover faces</param>
        /// <returns>True if successed, false otherwise.</returns>
        /// <remarks>
        /// It converts the vdPolyface to <see cref="Pface3pt"/> object and appy's cut.
        /// </remarks>
        public bool Cut(vdCurve curve, gPoint sideToKeep, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility)
        {
            return Cut(curve, sideToKeep, CreateCoverFaces, CreatedFacesEdgesVisibility, false);
        }
        /// <summary>
        /// Cut an vdPolyface object using an 2d planar area 
        /// </summary>
        /// <param name="curve">2d closed area</param>
        /// <param name="sideToKeep">A point that defines the side to cut on</param>
        /// <param name="CreateCoverFaces">Create cover 2d faces along curve area.</param>
        /// <param name="CreatedFacesEdgesVisibility">Visibility value of the edges of the cover faces</param>
        /// <param name="KeepFacesVisibility">Keep the visibility of the compared faces.</param>
        /// <returns>True if successed, false otherwise.</returns>
        /// <remarks>
        /// It converts the vdPolyface to <see cref="Pface3pt"/> object and appy's cut.
        /// </remarks>
        public bool Cut(vdCurve curve, gPoint sideToKeep, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility, bool KeepFacesVisibility)
        {
            if (Document == null || curve == null)
                return false;
            gPoints orgcurve = curve.GetSamplePoints(0, 0);
            vdPolyline plin = curve as vdPolyline;
            if (plin != null && plin.Flag == VdConstPlineFlag.PlFlagCLOSE && !orgcurve.IsClosed())
                orgcurve.Add(orgcurve[0]);
            vdPolyline pLine = new vdPolyline();
            pLine.VertexList.AddRange(orgcurve);
            // The keep-side point is brought into the curve's ECS, and the polyface is moved there
            // too, so all slicing works in the curve's 2D plane. The inverse transform at the end
            // restores world coordinates.
            sideToKeep = curve.ECSMatrix.GetInvertion().Transform(sideToKeep);
            // keeploc is the side sign for the kept point. Rotating each segment direction by
            // keeploc × 90° gives a normal that points away from the kept side.
            double keeploc = pLine.TestOffsetSide(sideToKeep);
            Matrix ecs = curve.ECSMatrix;
            Transformby(ecs.GetInvertion());
            Pface3pt obj = Pface3pt.frompolyface(this);
            Pface3pt added = new Pface3pt(true);
            if (Document != null)
                Document.MeterProgress.start("vdPolyface Cut", orgcurve.Count);
            for (int i = 0; i < orgcurve.Count - 1; i++)
            {
                if (Document != null)
                    Document.MeterProgress.Progress();

                double ang = Globals.FixAngle(orgcurve[i].GetAngle(orgcurve[i + 1]));
                gPoint op2 = gPoint.Polar(orgcurve[i], ang - keeploc * Globals.HALF_PI, 1);
                Vector v1 = new Vector(orgcurve[i], op2);
                gPoint origin = gPoint.MidPoint(orgcurve[i], orgcurve[i + 1]);
                Pface3pt[] obj_added_rejected = obj.Slice(origin, v1, Pface3pt.SildeCoverFacesFlag.addtonew, true, null,
                    ClippingOperations.DefaultEquality, CombineCuttedEdgesVisibility);
                // Both slice halves are merged back. The cut only splits triangles along each
                // segment's line. Which pieces are kept is decided later by the side test per
                // triangle.
                obj_added_rejected[0].merge(obj_added_rejected[1], ClippingOperations.DefaultEquality);
                obj = obj_added_rejected[0];
                if (CreateCoverFaces)
                {
                    obj_added_rejected[2].Slice(orgcurve[i], new Vector(origin, orgcurve[i]), false, null,
                       ClippingOperations.DefaultEquality, false, CombineCuttedEdgesVisibility);
                    obj_added_rejected[2].Slice(orgcurve[i + 1], new Vector(origin, orgcurve[i + 1]), false, null,
                       ClippingOperations.DefaultEquality, false, CombineCuttedEdgesVisibility);
                    added.merge(obj_added_rejected[2], ClippingOperations.DefaultEquality);
                }

            }
            if (Document != null)
                Document.MeterProgress.stop();
            Vector normal = curve.ExtrusionVector;
            if (Document != null)
                Document.MeterProgress.start("Cut Finalize", obj.Triangles.Count);
            foreach (triangle tri in obj.Triangles)
            {
                if (Document != null)
                    Document.MeterProgress.Progress();

                if (tri.UpdateValues(ClippingOperations.DefaultEquality))
                {
                    gPoint p1 = tri.Mid;
                    gPoint p2;
                    // Each triangle midpoint is projected along the curve normal onto the curve
                    // plane. A triangle is kept when it is on the keep side and not on the curve
                    // outline. Triangles on the other side are deleted, and the others keep their
                    // earlier state.
                    int rval = Globals.Intersection3DSegmentPlane(p1, p1 + (gPoint)normal, normal, orgcurve[0], false, out p2);
                    if (rval != 0)
                    {
                        if (rval == 1)
                            p1.z = p2.z;
                        if (pLine.TestOffsetSide(p1) == keeploc)
                        {
                            if (!orgcurve.PointOnThis2d(p1))
                            {
                                tri.deleted = false;
                            }
                        }
                        else tri.deleted = true;
                    }
                }
            }
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(true);
            // The lists and gradient colours are cleared before the kept triangles are written
            // back. This runs inside one undo group so the cut can be undone as one step.
            VertexList = new gPoints();
            FaceList = new Int32Array();
            GradientColors = null;
            obj.clearDeleted();
            obj.merge(added, ClippingOperations.DefaultEquality);
            obj.AddToPolyFace(this, ClippingOperations.DefaultEquality);
            if (GradientColors.Count == 0 || !GradientColors.IsIndexed)
            {
                ClearUnusedVerticies();
            }
            Transformby(ecs);
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(false);

            if (Document != null)
                Document.MeterProgress.stop();
            return true;
        }

        /// <summary>
        /// Generates 3d Path section
        /// </summary>
        public bool Generate3dPathSection(gPoints path, vdArray<gPoints> section2d, gPoint sectionBasePoint2d, double SectionAngle, double SectionScale, Vector StartVector, Vector EndVector,
            bool TopBottomFaces, bool ClearVerts)
        {
            MiviTro.Geometry.GpcWrapper.ClippingPolyFace tmpcontour = Globals.Generate3dPathSection(section2d, sectionBasePoint2d, path, SectionAngle, SectionScale, StartVector, EndVector, 
                TopBottomFaces);
            if (tmpcontour == null || tmpcontour.vertices.Count == 0 || tmpcontour.facelist.Count == 0)
                return false;
            gPoints vertexlist = new gPoints();
            foreach (Vertex fVertex in tmpcontour.vertices)
            {
                vertexlist.Add(new gPoint(fVertex.VertexPoint));
            }

            this.FaceList = tmpcontour.facelist;
            this.VertexList = vertexlist;
            if (ClearVerts)
                ClearVerticies();
            return true;
        }


        /// <summary>
        /// Creates a 3D object by sweeping along a path
        /// </summary>
        /// <param name="path">Sweep along path curve.</param>
        /// <param name="section">Section that swept along the path</param>
        /// <param name="sectionBase">The insertion point of the section</param>
        /// <param name="CurveResolution">Sample points based on curve resolution count.</param>
        /// <param name="sectionscale">Scale factor of the section</param>
        /// <param name="StartVector">The topcap section normal vector that closes the 3d path section operation</param>
        /// <param name="EndVector">The lowest cap section normal vector that closes the 3d path section operation</param>
        /// <returns>
        /// True if created a successful 3d object, false otherwise.
        /// </returns>
        /// <remarks>
        /// If the parameter <paramref name="EndVector"/> & <paramref name="StartVector"/> is null,
        /// there is no cap enclosing the 3d object
        /// </remarks>
        public bool Generate3dPathSection(vdCurve path, vdCurve section, gPoint sectionBase, int CurveResolution, double sectionscale,
            Vector StartVector, Vector EndVector)
        {
            return Generate3dPathSection(path, section, sectionBase, CurveResolution, sectionscale, StartVector, EndVector, true);
        }
        /// <summary>
        /// Creates a 3D object by sweeping along a path
        /// </summary>
        /// <param name="path">Sweep along path curve.</param>
        /// <param name="section">Section that swept along the path</param>
        /// <param name="sectionBase">The insertion point of the section</param>
        /// <param name="CurveResolution">Sample points based on curve resolution count.</param>
        /// <param name="sectionscale">Scale factor of the section</param>
        /// <returns>
        /// True if created a successful 3d object, false otherwise.
        /// </returns>
        public bool Generate3dPathSection(vdCurve path, vdCurve section, gPoint sectionBase, int CurveResolution, double sectionscale)
        {
            return Generate3dPathSection(path, section, sectionBase, CurveResolution, sectionscale, null, null);
        }
        /// <summary>
        /// Creates a 3D object by sweeping along a path
        /// </summary>
        /// <param name="path">Sweep along path curve.</param>
        /// <param name="section">Section that swept along the path</param>
        /// <param name="sectionBase">The insertion point of the section</param>
        /// <param name="CurveResolution">Sample points based on curve resolution count.</param>
        /// <param name="sectionscale">Scale factor of the section</param>
        /// <param name="StartVector">The topcap section normal vector that closes the 3d path section operation</param>
        /// <param name="EndVector">The lowest cap section normal vector that closes the 3d path section operation</param>
        /// <param name="ClearVerts">When generating a 3d object by sweeping a section along a path it is possible that
        /// there are some duplicated vertices. If you specified to true, these duplicated vertices will be removed.
        /// Remove duplicated vertices will redue memory consumption , however all edge visibility will be redused to on.</param>
        /// <returns>
        /// True if created a successful 3d object, false otherwise.
        /// </returns>
        /// <remarks>
        /// If the parameter <paramref name="EndVector"/> & <paramref name="StartVector"/> is null,
        /// there is no cap enclosing the 3d object
        /// </remarks>
        public bool Generate3dPathSection(vdCurve path, vdCurve section, gPoint sectionBase, int CurveResolution, double sectionscale,
            Vector StartVector, Vector EndVector, bool ClearVerts)
        {

            if (path == null || section == null)
                return false;
            gPoints section2d = section.GetSamplePoints(CurveResolution, 0);
            if (section2d.Count < 2)
                return false;

            gPoints pathPoints = path.GetSamplePoints(CurveResolution, 0);
            if (pathPoints.Length() == 0)
                return false;
            MiviTro.Geometry.GpcWrapper.ClippingPolyFace tmpcontour;
            bool TopBottomFaces = false;
            IvdHatchFigure polyHatch = section as IvdHatchFigure;
            if (polyHatch != null && polyHatch.HatchProperties != null && polyHatch.HatchProperties.FillMode != VdConstFill.VdFillModeNone)
                TopBottomFaces = true;
            // A 3D straight polyline path without bulges or splines is swept directly in world
            // space. Any other path is lathed in the curve's ECS, with the section base moved into
            // the section's ECS.
            if (path is vdPolyline && ((vdPolyline)path).SPlineFlag == VdConstSplineFlag.SFlagSTANDARD && !((vdPolyline)path).Is2D() &&
                !((vdPolyline)path).HasBulges())
            {
                vdArray<gPoints> tmpSections = new vdArray<gPoints>();
                section.ECSMatrix.Transform(section2d);
                tmpSections.AddItem(section2d);
                path.ECSMatrix.Transform(pathPoints);
                tmpcontour = Globals.Generate3dPathSection(tmpSections, sectionBase, pathPoints, 0, sectionscale, StartVector, EndVector, TopBottomFaces);
            }
            else
            {
                sectionBase = section.ECSMatrix.GetInvertion().Transform(sectionBase);
                tmpcontour = Globals.Lathe(section2d, sectionBase, pathPoints, path.ECSMatrix, sectionscale, TopBottomFaces, StartVector, EndVector);
            }
            if (tmpcontour == null || tmpcontour.vertices.Count == 0 || tmpcontour.facelist.Count == 0)
                return false;
            gPoints vertexlist = new gPoints();
            foreach (Vertex fVertex in tmpcontour.vertices)
            {
                vertexlist.Add(new gPoint(fVertex.VertexPoint));
            }

            this.FaceList = tmpcontour.facelist;
            this.VertexList = vertexlist;
            if (ClearVerts)
                ClearVerticies();
            return true;
        }

        /// <summary>
        /// Creates a 3D object by sweeping along a path
        /// </summary>
        /// <param name="path">Sweep along path curve.</param>
        /// <param name="section">Section hatch to use as a profile</param>
        /// <param name="sectionBase">The insertion point of the section</param>
        /// <param name="CurveResolution">Sample points based on curve resolution count.</param>
        /// <param name="sectionscale">Scale factor of the section</param>
        /// <param name="StartVector">The topcap section normal vector that closes the 3d path section operation</param>
        /// <param name="EndVector">The lowest cap section normal vector that closes the 3d path section operation</param>
        /// <returns>
        /// True if created a successful 3d object, false otherwise.
        /// </returns>
        /// <remarks>
        /// If the parameter <paramref name="EndVector"/> & <paramref name="StartVector"/> is null,
        /// there is no cap enclosing the 3d object
        /// </remarks>
        public bool Generate3dPathSection(vdCurve path, vdPolyhatch section, gPoint sectionBase, int CurveResolution, double sectionscale,
            Vector StartVector, Vector EndVector)
        {
            return Generate3dPathSection(path, section, sectionBase, CurveResolution, sectionscale, StartVector, EndVector, true);
        }
        /// <summary>
        /// Creates a 3D object by sweeping along a path
        /// </summary>
        /// <param name="path">Sweep along path curve.</param>
        /// <param name="section">Section hatch to use as a profile</param>
        /// <param name="sectionBase">The insertion point of the section</param>
        /// <param name="CurveResolution">Sample points based on curve resolution count.</param>
        /// <param name="sectionscale">Scale factor of the section</param>
        /// <returns>
        /// True if created a successful 3d object, false otherwise.
        /// </returns>
        public bool Generate3dPathSection(vdCurve path, vdPolyhatch section, gPoint sectionBase, int CurveResolution, double sectionscale)
        {
            return Generate3dPathSection(path, section, sectionBase, CurveResolution, sectionscale, null, null);
        }
        /// <summary>
        /// Creates a 3D object by sweeping along a path
        /// </summary>
        /// <param name="path">Sweep along path curve.</param>
        /// <param name="section">Section hatch to use as a profile</param>
        /// <param name="sectionBase">The insertion point of the section</param>
        /// <param name="CurveResolution">Sample points based on curve resolution count.</param>
        /// <param name="sectionscale">Scale factor of the section</param>
        /// <param name="StartVector">The topcap section normal vector that closes the 3d path section operation</param>
        /// <param name="EndVector">The lowest cap section normal vector that closes the 3d path section operation</param>
        /// <param name="ClearVerts">When generating a 3d object by sweeping a section along a path it is possible that
        /// there are some duplicated vertices. If you specified to true, these duplicated vertices will be removed.
        /// Remove duplicated vertices will redue memory consumption , however all edge visibility will be redused to on.</param>
        /// <returns>
        /// True if created a successful 3d object, false otherwise.
        /// </returns>
        /// <remarks>
        /// If the parameter <paramref name="EndVector"/> & <paramref name="StartVector"/> is null,
        /// there is no cap enclosing the 3d object
        /// </remarks>
        public bool Generate3dPathSection(vdCurve path, vdPolyhatch section, gPoint sectionBase, int CurveResolution, double sectionscale,
            Vector StartVector, Vector EndVector, bool ClearVerts)
        {
            if (path == null || section == null)
                return false;
            gPoints pathPoints = path.GetSamplePoints(CurveResolution, 0);
            if (pathPoints.Length() == 0)
                return false;
            MiviTro.Geometry.GpcWrapper.ClippingPolyFace tmpcontour;
            gPoints vertexlist;
            if (path is vdPolyline && ((vdPolyline)path).SPlineFlag == VdConstSplineFlag.SFlagSTANDARD && !((vdPolyline)path).Is2D() && !((vdPolyline)path).HasBulges())
            {
                vdArray<gPoints> section2d = section.HatchProperties.GetFilledPolygons(CurveResolution, 0);
                bool TopBottomFaces = section != null && section.HatchProperties != null && section.HatchProperties.FillMode != VdConstFill.VdFillModeNone;
                path.ECSMatrix.Transform(pathPoints);
                tmpcontour = Globals.Generate3dPathSection(section2d, sectionBase, pathPoints, 0, sectionscale, StartVector, EndVector, TopBottomFaces);
            }
            else
            {
                tmpcontour = new MiviTro.Geometry.GpcWrapper.ClippingPolyFace();
                Matrix mat = new Matrix();
                Matrix mat_face = new Matrix();
                // Each boundary curve of the hatch is swept separately. The filled regions are
                // triangulated and placed as end caps, using the first (mat) and last (mat_face)
                // section transforms.
                foreach (vdCollections.vdCurves curvesCol in section.PolyCurves)
                {
                    foreach (vdCurve curve in curvesCol)
                    {
                        gPoints section2d = curve.GetSamplePoints(CurveResolution, 0);
                        curve.ECSMatrix.Transform(section2d);
                        // sectionBase is transformed again for every curve, so with several curves
                        // the transform is applied repeatedly.
                        sectionBase = section.ECSMatrix.GetInvertion().Transform(sectionBase);
                        tmpcontour.Merge(Globals.Lathe(section2d, sectionBase, pathPoints, path.ECSMatrix, sectionscale, StartVector, EndVector, false, out mat, out mat_face), false);
                    }
                }
                vdArray<gPoints> polygons = null;
                if (section.HatchProperties != null)
                    polygons = section.HatchProperties.GetFilledPolygons(CurveResolution, 0);
                if (polygons != null)
                    foreach (gPoints polygon in polygons)
                    {
                        MiviTro.Geometry.GpcWrapper.ClippingPolyFace g = new MiviTro.Geometry.GpcWrapper.ClippingPolyFace();
                        g.Merge(polygon.Triangulate(null), true);
                        tmpcontour.Merge(g.GetTransformCopy(mat), true);
                        tmpcontour.Merge(g.GetTransformCopy(mat_face), true);
                    }
            }
            if (tmpcontour == null || tmpcontour.vertices.Count == 0 || tmpcontour.facelist.Count == 0)
                return false;
            vertexlist = new gPoints();
            foreach (Vertex fVertex in tmpcontour.vertices)
            {
                vertexlist.Add(new gPoint(fVertex.VertexPoint));
            }

            this.FaceList = tmpcontour.facelist;
            this.VertexList = vertexlist;
            if (ClearVerts)
                ClearVerticies();
            return true;

        }

        public bool CreateSphere(gPoint p1, double rad, int lon, int lat)
        {
            // The sphere is a grid of (lon + 1) × (lat + 1) vertices. Each meridian runs from the
            // south pole at -π/2 to the north pole at +π/2. For lon=4, lat=2 that gives 15
            // vertices, and each pole position is repeated once per meridian.
            double stepRho = Globals.VD_TWOPI / lon;
            double stepPhi = Globals.PI / lat;
            int currRho = 0;
            int currPhi = 0;
            int curPoint = 0;
            VertexList.RemoveAll();
            FaceList.RemoveAll();
            for (currRho = 0; currRho < lon + 1; currRho++)
            {
                double alfa = currRho * stepRho;
                double beta = -1.5707963267949;
                for (currPhi = 0; currPhi < lat + 1; currPhi++)
                {
                    double trho = beta + currPhi * stepPhi;
                    double r1 = rad * Math.Cos(trho);
                    double z = rad * Math.Sin(trho);
                    gPoint p2 = gPoint.Polar(p1, alfa, r1);
                    p2.z = p2.z + z;
                    VertexList.Add(p2);
                }
            }

            for (currRho = 0; currRho < lon; currRho++)
            {
                for (currPhi = 0; currPhi < lat; currPhi++)
                {
                    // Face corners are 1-based. Index = phi + rho * (lat + 1) + 1. On the last
                    // meridian the next column wraps to column 0, so the seam reuses the first
                    // meridian's vertices instead of the duplicated last column.
                    curPoint = currPhi + (currRho + 1) * (lat + 1);
                    curPoint = curPoint + 1;
                    if (currRho == lon - 1)
                    {
                        curPoint = currPhi;
                        curPoint = curPoint + 1;
                    }

                    FaceList.AddItem(curPoint);

                    curPoint = currPhi + 1 + (currRho + 1) * (lat + 1);
                    curPoint = curPoint + 1;
                    if (currRho == lon - 1)
                    {
                        curPoint = currPhi + 1;
                        curPoint = curPoint + 1;
                    }

                    FaceList.AddItem(curPoint);
                    curPoint = currPhi + 1 + currRho * (lat + 1);
                    curPoint = curPoint + 1;
                    FaceList.AddItem(curPoint);
                    curPoint = currPhi + currRho * (lat + 1);
                    curPoint = curPoint + 1;
                    FaceList.AddItem(curPoint);
                    curPoint = -1;
                    // Colour -1 gives each sphere face the pen colour.
                    FaceList.AddItem(curPoint);
                }
            }
            Update();
            return true;
        }

        public bool CreateTorus(gPoint center, double MainRad, double TorusRad, int CurveResolution, int SecondaryCurveResolution)
        {
            int ncurvres = 0;
            if (CurveResolution == 0)
            {
                ncurvres = 20;
            }
            else
            {
                ncurvres = CurveResolution;
            }
            // A tube radius larger than the main radius cannot form a ring. A sphere of the tube
            // radius is built instead, using 20 segments when CurveResolution is 0.
            if (MainRad < TorusRad)
            {
                return CreateSphere(center, TorusRad, ncurvres, ncurvres);
            }
            vdCircle path = new vdCircle();
            path.Center = center;
            path.Radius = MainRad;
            vdCircle ss = new vdCircle();
            ss.Center = new gPoint();
            ss.Radius = TorusRad;
            vdPolyline section = new vdPolyline();
            section.VertexList = new Vertexes(ss.GetSamplePoints(SecondaryCurveResolution, 0));
            // ClearVerts is false, so the sweep keeps duplicated seam vertices and their edge
            // visibility.
            return Generate3dPathSection(path, section,new gPoint(), CurveResolution, 1, null, null, false);
        }

        public bool CreateCone(gPoint p1, double BaseRadius, double TopRadius, double hei, int num)
        {
            VertexList.RemoveAll();
            FaceList.RemoveAll();
            int i;
            int curPoint;
            gPoint np, np2;
            np2 = new gPoint(p1);
            np2.z = np2.z + hei;
            for (i = 0; i < num; i++)
            {
                np = gPoint.Polar(p1, i * Globals.VD_TWOPI / num, BaseRadius);
                VertexList.Add(np);
            }

            for (i = 0; i < num; i++)
            {
                np = gPoint.Polar(np2, i * Globals.VD_TWOPI / num, TopRadius);
                VertexList.Add(np);
            }

            // The caps are triangle fans around vertex 1 (bottom) and vertex num+1 (top). All
            // indices are negative so the inner fan edges are hidden. The repeated fourth index
            // makes each face a triangle. num must be at least 3 for any cap to be built.
            for (i = 0; i < num - 2; i++)
            {

                curPoint = -1;
                FaceList.AddItem(curPoint);
                curPoint = -(i + 2);
                FaceList.AddItem(curPoint);
                curPoint = -(i + 3);
                FaceList.AddItem(curPoint);
                FaceList.AddItem(curPoint);
                curPoint = -1;
                FaceList.AddItem(curPoint);
                curPoint = -(1 + num);
                FaceList.AddItem(curPoint);
                curPoint = -(i + 2 + num);
                FaceList.AddItem(curPoint);
                curPoint = -(i + 3 + num);
                FaceList.AddItem(curPoint);
                FaceList.AddItem(curPoint);
                curPoint = -1;
                FaceList.AddItem(curPoint);
            }

            // The side quads join base vertex i to top vertex i + num. The last side wraps back to
            // vertices 1 and num+1.
            for (i = 0; i < num; i++)
            {
                curPoint = i + 1;
                FaceList.AddItem(curPoint);
                curPoint = i + 2;
                if (i == num - 1)
                {
                    curPoint = 1;
                }

                FaceList.AddItem(curPoint);
                curPoint = i + 2 + num;
                if (i == num - 1)
                {
                    curPoint = 1 + num;
                }

                FaceList.AddItem(curPoint);
                curPoint = i + 1 + num;
                FaceList.AddItem(curPoint);
                curPoint = -1;
                FaceList.AddItem(curPoint);
            }

            Update();
            return true;
        }

        public bool CreateBox(gPoint p1, double len, double wid, double hei, double rot)
        {
            // The box vertices are appended, not replacing existing ones. Faces use fixed indices
            // 1 to 8, so the box is only correct on an empty polyface. Bottom face is 1-4, top is
            // 5-8, then the four sides.
            VertexList.Add(p1);
            VertexList.Add(new gPoint(p1.x + len, p1.y, p1.z));
            VertexList.Add(new gPoint(p1.x + len, p1.y + wid, p1.z));
            VertexList.Add(new gPoint(p1.x, p1.y + wid, p1.z));
            VertexList.Add(new gPoint(p1.x, p1.y, p1.z + hei));
            VertexList.Add(new gPoint(p1.x + len, p1.y, p1.z + hei));
            VertexList.Add(new gPoint(p1.x + len, p1.y + wid, p1.z + hei));
            VertexList.Add(new gPoint(p1.x, p1.y + wid, p1.z + hei));
            FaceList.AddItem(1);
            FaceList.AddItem(2);
            FaceList.AddItem(3);
            FaceList.AddItem(4);
            FaceList.AddItem(-1);
            FaceList.AddItem(5);
            FaceList.AddItem(6);
            FaceList.AddItem(7);
            FaceList.AddItem(8);
            FaceList.AddItem(-1);
            FaceList.AddItem(1);
            FaceList.AddItem(2);
            FaceList.AddItem(6);
            FaceList.AddItem(5);
            FaceList.AddItem(-1);
            FaceList.AddItem(2);
            FaceList.AddItem(3);
            FaceList.AddItem(7);
            FaceList.AddItem(6);
            FaceList.AddItem(-1);
            FaceList.AddItem(3);
            FaceList.AddItem(4);
            FaceList.AddItem(8);
            FaceList.AddItem(7);
            FaceList.AddItem(-1);
            FaceList.AddItem(4);
            FaceList.AddItem(1);
            FaceList.AddItem(5);
            FaceList.AddItem(8);
            FaceList.AddItem(-1);
            Matrix mat = new Matrix();
            // Rotation is about the Z axis through p1, applied only above the angular tolerance.
            // An identity matrix makes Transformby return at once.
            if (rot > Globals.DefaultAngularEquality)
            {
                mat.TranslateMatrix(-p1.x, -p1.y, -p1.z);
                mat.RotateZMatrix(rot);
                mat.TranslateMatrix(p1.x, p1.y, p1.z);
            }
            Transformby(mat);
            return true;
        }

        public bool MergePolyface(vdPolyface polyface)
        {
            // Merging with itself is refused, because its lists would grow while being read.
            if (polyface == null || this == polyface ||
                   polyface.FaceList.Count == 0 || polyface.VertexList.Count == 0)
                return false;
            // The other polyface's indices are shifted by this list's vertex count, and the sign
            // (edge visibility) is kept. For example, with 8 existing vertices, -3 becomes -11 and
            // 4 becomes 12. Colours are copied unchanged.
            int lastIndex = VertexList.Count;
            gPoints vList = new gPoints();
            vList.AddRange(VertexList);
            Int32Array FaceList1 = new Int32Array();
            FaceList1.AddRange(FaceList);
            foreach (gPoint p in polyface.VertexList)
            {
                vList.Add(p);
            }
            for (int i = 0; i < polyface.FaceList.Count; i += 5)
            {
                int p = polyface.FaceList[i];
                FaceList1.AddItem((System.Math.Abs(p) + lastIndex) * (p < 0 ? -1 : 1));
                p = polyface.FaceList[i + 1];
                FaceList1.AddItem((System.Math.Abs(p) + lastIndex) * (p < 0 ? -1 : 1));
                p = polyface.FaceList[i + 2];
                FaceList1.AddItem((System.Math.Abs(p) + lastIndex) * (p < 0 ? -1 : 1));
                p = polyface.FaceList[i + 3];
                FaceList1.AddItem((System.Math.Abs(p) + lastIndex) * (p < 0 ? -1 : 1));
                FaceList1.AddItem(polyface.FaceList[i + 4]);
            }
            VertexList = vList;
            FaceList = FaceList1;
            return true;
        }

        private bool Is2dPlane()
        {
            return VertexList.Is2D(Globals.DefaultCompareZEquality);
        }

        /// <summary>
        /// Gets the polyline region if this polyface is on 2d plane and everything is correct.
        /// Faces with different color, or faces with already hidden edges or with not contiguous lines,
        /// or polyfaces with more than 4 vertexes per face or 2d polyfaces that overlapse, will return nullptr.
        /// </summary>
        /// <returns></returns>
        public vdPolyline GetPlineRegion()
        {
            if (!Is2dPlane())
                return null;

            vdArray<grLine> lines = new vdArray<grLine>();

            int i = 0, p1 = 0, p2 = 0, ColorIndex = -1;
            for (i = 0; i < FaceList.Count; i += 5)
            {
                int fc;
                int toput = 0;
                fc = FaceList[i];
                // toput builds the 3DFACE edge-visibility mask. Bit k is set when corner k's index
                // is negative, meaning the edge starting there is hidden. Hidden and zero-length
                // edges are left out of the outline.
                if (fc != 0)
                {
                    if (fc < 0)
                        toput++;
                    p1 = System.Math.Abs(fc);
                    if (p1 > VertexList.Count) continue;
                    gPoint p1p = VertexList[p1 - 1];
                    fc = FaceList[i + 1];
                    if (fc != 0)
                    {
                        if (fc < 0)
                            toput += 2;
                        p1 = System.Math.Abs(fc);
                        if (p1 > VertexList.Count) continue;
                        gPoint p2p = VertexList[p1 - 1];
                        fc = FaceList[i + 2];
                        if (fc != 0)
                        {
                            if (fc < 0)
                                toput += 4;
                            p1 = System.Math.Abs(fc);
                            if (p1 > VertexList.Count) continue;
                            gPoint p3p = VertexList[p1 - 1];
                            fc = FaceList[i + 3];
                            if (fc != 0)
                            {
                                if (fc < 0)
                                    toput += 8;
                                p1 = System.Math.Abs(fc);
                                if (p1 > VertexList.Count) continue;
                                gPoint p4p = VertexList[p1 - 1];
                                ColorIndex = FaceList[i + 4];
                                if (((toput & 1) != 1) && (!p1p.AreEqual(p2p, Globals.DefaultPointEquality)))
                                    lines.AddItem(new grLine(p1p, p2p));
                                if (((toput & 2) != 2) && (!p2p.AreEqual(p3p, Globals.DefaultPointEquality)))
                                    lines.AddItem(new grLine(p2p, p3p));
                                if (((toput & 4) != 4) && (!p3p.AreEqual(p4p, Globals.DefaultPointEquality)))
                                    lines.AddItem(new grLine(p3p, p4p));
                                if (((toput & 8) != 8) && (!p4p.AreEqual(p1p, Globals.DefaultPointEquality)))
                                    lines.AddItem(new grLine(p4p, p1p));
                            }

                        }

                    }
                }
            }
            // An outline is produced only if every collected edge chains into one continuous,
            // closed path.
            if (grLine.shortContinuousLines(lines) == lines.Count)
            {
                Vertexes vertexes = new Vertexes();
                foreach (grLine line in lines)
                {
                    vertexes.Add(line.StartPoint);
                }
                vertexes.Add(lines.last().EndPoint);
                if (vertexes.IsClosed())
                {
                    vdPolyline pline = new vdPolyline();
                    pline.SetUnRegisterDocument(Document);
                    pline.setDocumentDefaults();
                    pline.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeNone);
                    pline.VertexList = vertexes;
                    return pline;
                }
            }
            return null;
        }

        public void ClearVerticies()
        {
            if (FaceList.Count == 0 || VertexList.Count == 0)
                return;
            int prop = 0x00000100;
            int vlItemInOrginalList;
            int vlItemInClearedList;
            int p;
            int v = 0;
            int v2 = 0;
            int i = 0;
            gPoints npoints = new gPoints();
            Int32Array nflags = new Int32Array();
            bool hasGradientColors = GradientColors.Count > 0 && GradientColors.IsIndexed;
            ElevatedGradientColors nGradients = null;
            if (hasGradientColors)
            {
                nGradients = new ElevatedGradientColors();
                nGradients.IsIndexed = true;
            }
            if (Document != null)
                Document.MeterProgress.start("Clear Verticies Start", mVertexList.Count);
            for (v = 0; v < mVertexList.Count; v++)
            {
                gPoint pp = mVertexList[v];
                if (Document != null)
                    Document.MeterProgress.Progress();

                // Duplicates within DefaultPointEquality collapse to their first occurrence.
                // Indexed gradient colours are re-indexed to match. This is O(n²) because of
                // FindItem.
                if (npoints.FindItem(pp, Globals.DefaultPointEquality) < 0)
                {
                    if (hasGradientColors)
                        nGradients.SetAt(npoints.Count, GradientColors[v]);
                    npoints.Add(pp);
                }
            }
            if (Document != null)
                Document.MeterProgress.stop();
            if (Document != null)
                Document.MeterProgress.start("Clear Verticies Final", mFaceList.Count);
            gPoint[] fpoints = new gPoint[4];
            int[] indecies = new int[4];
            for (v2 = 0; v2 < mFaceList.Count; v2 += 5)
            {
                i = v2;
                for (i = v2; i < v2 + 4; i++)
                {
                    if (Document != null)
                        Document.MeterProgress.Progress();

                    p = mFaceList[i];
                    vlItemInOrginalList = System.Math.Abs(p);
                    // An out-of-range or missing index stops the method before anything is
                    // replaced, so the polyface keeps its original lists.
                    if (vlItemInOrginalList > mVertexList.Count)
                    {
                        // error index
                        return;
                    }
                    gPoint pp = mVertexList[vlItemInOrginalList - 1];
                    vlItemInClearedList = npoints.FindItem(pp, Globals.DefaultPointEquality);
                    if (vlItemInClearedList < 0)
                    {
                        // error point does not exist in the list
                        return;
                    }
                    fpoints[i - v2] = new gPoint(pp);
                    vlItemInClearedList++;
                    vlItemInClearedList *= (p < 0) ? -1 : 1;
                    indecies[i - v2] = vlItemInClearedList;
                }
                // Faces that collapse to a line after merging are dropped: two pairs of equal
                // corners, in either pairing.
                if (fpoints[0].AreEqual(fpoints[1], Globals.DefaultPointEquality) &&
                    fpoints[2].AreEqual(fpoints[3], Globals.DefaultPointEquality))
                    continue;
                if (fpoints[0].AreEqual(fpoints[3], Globals.DefaultPointEquality) &&
                    fpoints[1].AreEqual(fpoints[2], Globals.DefaultPointEquality))
                    continue;
                nflags.AddItem(indecies[0]);
                nflags.AddItem(indecies[1]);
                nflags.AddItem(indecies[2]);
                nflags.AddItem(indecies[3]);
                prop = mFaceList[v2 + 4];
                nflags.AddItem(prop);
            }
            mVertexList.RemoveAll();
            mFaceList.RemoveAll();
            VertexList = npoints;
            FaceList = nflags;
            if (hasGradientColors)
            {
                GradientColors = nGradients;
            }
            if (Document != null)
                Document.MeterProgress.stop();
        }

        /// <summary>
        /// Removes the unused vertexes that are not included in face indexes.
        /// </summary>
        public void ClearUnusedVerticies()
        {
            //Clear duplicated and unused vertices
            if (FaceList.Count == 0 || VertexList.Count == 0)
                return;
            gPoints normalizedVertexList = new gPoints();
            Int32Array npos = new Int32Array();
            bool hasGradientColors = GradientColors.Count > 0 && GradientColors.IsIndexed;
            ElevatedGradientColors nGradients = null;
            if (hasGradientColors)
            {
                nGradients = new ElevatedGradientColors();
                nGradients.IsIndexed = true;
            }
            // npos is the live FaceList, remapped in place. The FaceList setter then stores a
            // clone of it.
            npos = FaceList;
            for (int i = 0; i < npos.Count; i++)
            {
                // Every fifth item is the colour and is left untouched. Only the four index slots
                // are remapped.
                if ((i + 1) % 5 == 0)
                    continue;
                // New vertices are numbered by first use in face order. Vertices no face refers to
                // are dropped, and equal points are merged. The sign of each index is kept.
                int index = normalizedVertexList.FindItem(VertexList[System.Math.Abs(npos[i]) - 1],
                                     Globals.DefaultPointEquality);
                if (index == -1)
                {
                    if (hasGradientColors)
                        nGradients.SetAt(normalizedVertexList.Count, GradientColors[System.Math.Abs(npos[i]) - 1]);
                    normalizedVertexList.Add(VertexList[System.Math.Abs(npos[i]) - 1]);
                    if (npos[i] < 0)
                        npos[i] = -normalizedVertexList.Count;
                    else
                        npos[i] = normalizedVertexList.Count;
                }
                else if (npos[i] < 0)
                    npos[i] = -(index + 1);
                else
                    npos[i] = index + 1;
            }
            FaceList = npos;
            VertexList = normalizedVertexList;
            if (hasGradientColors)
            {
                GradientColors = nGradients;
            }
        }

        /// <summary>
        /// Explode an vdPolyFace keeping visibility and creating a list of polylines for current polyface
        /// </summary>
        /// <returns>Collection of polylines</returns>
        public override vdEntities Explode()
        {
            vdEntities entities = new vdEntities();
            entities.SetUnRegisterDocument(Document);
            if (Document != null)
            {
                Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
                Document.UndoHistory.PushEnable(false);
            }
            if (!ExplodeMultiTexture(entities))
            {
                int i = 0, p1 = 0, p2 = 0, ColorIndex = -1;
                for (i = 0; i < FaceList.Count; i += 5)
                {
                    int toput = 0;
                    p1 = FaceList[i];
                    // A zero index or an index beyond the vertex list skips that face, so
                    // malformed faces are silently left out of the explode.
                    if (p1 != 0)
                    {
                        if (p1 < 0)
                            toput++;
                        p1 = System.Math.Abs(p1);
                        if (p1 > VertexList.Count) continue;
                        gPoint p1p = VertexList[p1 - 1];
                        p1 = FaceList[i + 1];
                        if (p1 != 0)
                        {
                            if (p1 < 0)
                                toput += 2;
                            p1 = System.Math.Abs(p1);
                            if (p1 > VertexList.Count) continue;
                            gPoint p2p = VertexList[p1 - 1];
                            p1 = FaceList[i + 2];
                            if (p1 != 0)
                            {
                                if (p1 < 0)
                                    toput += 4;
                                p1 = System.Math.Abs(p1);
                                if (p1 > VertexList.Count) continue;
                                gPoint p3p = VertexList[p1 - 1];
                                p1 = FaceList[i + 3];
                                if (p1 != 0)
                                {
                                    if (p1 < 0)
                                        toput += 8;
                                    p1 = System.Math.Abs(p1);
                                    if (p1 > VertexList.Count) continue;
                                    gPoint p4p = VertexList[p1 - 1];
                                    ColorIndex = FaceList[i + 4];
                                    vd3DFace face = new vd3DFace();
                                    face.MatchProperties(this, null);
                                    gPoints vert = new gPoints();
                                    vert.Add(new gPoint(p1p));
                                    vert.Add(new gPoint(p2p));
                                    vert.Add(new gPoint(p3p));
                                    vert.Add(new gPoint(p4p));
                                    face.VertexList = vert;
                                    face.EdgeVisibility = toput;
                                    // Colour -1 keeps the polyface pen colour. Any other index
                                    // becomes the face's colour index.
                                    if (ColorIndex != -1)
                                        face.PenColor.ColorIndex = (short)ColorIndex;
                                    else
                                        face.PenColor = PenColor;
                                    entities.AddItem(face);

                                }

                            }

                        }
                    }
                }
            }
            if (Document != null)
            {
                Document.PopMatchXproperties();
                Document.UndoHistory.PopEnable();
            }
            return entities;
        }

        /// <summary>
        /// Gets the <see cref="vdDictionaryRecord"/> table record objects dependencies of the current line object.
        /// </summary>
        /// <param name="args">The parameter arguments to specify what dependent objects to obtain.</param>
        /// <remarks>
        /// </remarks>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            if (args.IsObjectFound)
                return;
            if (Deleted)
                return;
            MappedImages.GetTableDependecies(args);
        }

        /// <summary>
        /// Match an vdPolyface properties with the provided one.
        /// </summary>
        /// <param name="_from"><see cref="vdPolyface"/> object.</param>
        /// <param name="thisdocument"><see cref="vdDocument"/> document object; it is possible is null if not need for the matching.</param>
        public override void MatchProperties(vdObjects.vdPrimary _from, vdObjects.vdDocument thisdocument)
        {
            // Copying from itself returns at once, because the setters would otherwise clone lists
            // onto themselves with history.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            vdPolyface ss = _from as vdPolyface;
            if (ss == null) return;
            VertexList = ss.VertexList;
            FaceList = ss.FaceList;
            mMappedImages.CopyFrom(ss.MappedImages);
            GradientColors = ss.GradientColors;
            mSmoothAngle = ss.mSmoothAngle;
            mMeshType = ss.mMeshType;
            TexCoords = ss.TexCoords;
            SectionClipCoverFacesColor = ss.SectionClipCoverFacesColor;
            Flag = ss.mFlag;
        }

        /// <summary>
        /// Move the specified grip points by the given ammount.
        /// </summary>
        /// <param name="Indexes">Grip point index.</param>
        /// <param name="dx">x translation factor.</param>
        /// <param name="dy">y translation factor.</param>
        /// <param name="dz">z translation factor.</param>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
                return;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
                return;
            // Cached grips are dropped when their count no longer matches the vertex count.
            if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
                mGipPoints = null;
            gPoints gp = GetGripPoints();
            // Moving every grip translates the whole object, which also moves mapped images and
            // materials. Otherwise only the selected vertices move, and indexes beyond the list
            // are ignored.
            if (Indexes.Count == gp.Count)
            {
                Matrix mat = new Matrix();
                mat.TranslateMatrix(dx, dy, dz);
                this.Transformby(mat);
            }
            else
            {
                gPoints pts = VertexList.Clone() as gPoints;
                foreach (int t in Indexes)
                {
                    if (t < pts.Count)
                    {
                        pts[t].x += dx;
                        pts[t].y += dy;
                        pts[t].z += dz;
                    }
                }
                VertexList = pts;
            }
            Update();
        }

        /// <summary>
        /// Gets a collection of grips points for the specified polyline.
        /// </summary>
        /// <returns>A collection of grips points</returns>
        public override gPoints GetGripPoints()
        {
            if (mGipPoints != null)
                return mGipPoints;
            mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(mGipPoints))
                return mGipPoints;
            // The grips are the live vertex list, not a copy.
            mGipPoints = VertexList;
            return mGipPoints;
        }
        /// <summary>
        /// Gets the count of the polyface's grip points that are belong to .
        /// </summary>
        /// <returns>The number of the polyface's vertexes.</returns>
        internal override int GetValidGripPointsItems()
        {
            return VertexList.Count;
        }

        public override void InitializeProperties()
        {
            mSelectingMode = PolyFaceSelectingMode.WireBase;
            VertexList.RemoveAll();
            FaceList.RemoveAll();
            mSmoothAngle = -1;
            mMeshType = MeshType.AUTO;
            mFlag = PolyFaceFlags.Default;
            base.InitializeProperties();
        }

        /// <summary>
        /// Adds an extra face item to the existing
        /// <see cref="vdPolyface.FaceList"/> property.
        /// </summary>
        /// <param name="Index1">The first vertex index ot the vertex list.</param>
        /// <param name="Index2">The second vertex index on the vertex list.</param>
        /// <param name="Index3">The third vertex index on the vertex list.</param>
        /// <param name="Index4">The fourth vertex index on the vertex list.</param>
        /// <param name="color">The color for the specified face.</param>
        /// <remarks>
        /// The color is a color index because the FaceList property is an <see cref="Int32Array"/>
        /// class that works only with integers. The range of color index is from [0-255] and -1
        /// When color - 1 then the face is not visible.
        /// The Indexes are vertex list indexes so the first vertex of <see cref="vdPolyface.VertexList"/> 
        /// has index [0]
        /// </remarks>
        public void AddFaceItem(int Index1, int Index2, int Index3, int Index4, int color)
        {
            FaceList.AddItem(Index1);
            FaceList.AddItem(Index2);
            FaceList.AddItem(Index3);
            FaceList.AddItem(Index4);
            FaceList.AddItem(color);
        }
        public void Add3dFace(vd3DFace face, bool CheckExistingVertex)
        {
            if (CheckExistingVertex)
            {
                int i = 1;
                int vis = 0;
                foreach (gPoint point in face.VertexList)
                {
                    int index = VertexList.FindItem(point, Globals.DefaultPointEquality);
                    if (i == 1)
                        vis = 0x00000001;
                    else if (i == 2)
                        vis = 0x00000002;
                    else if (i == 3)
                        vis = 0x00000004;
                    else if (i == 4)
                        vis = 0x00000008;
                    if (index == -1)
                    {
                        int nindex = VertexList.Count;
                        VertexList.Add(point);
                        // A set visibility bit stores the index as negative, which marks that edge
                        // hidden. Matching vertices are reused within DefaultPointEquality.
                        FaceList.AddItem((nindex + 1) * (((face.EdgeVisibility & vis) == vis) ? -1 : 1));
                    }
                    else
                    {
                        FaceList.AddItem((index + 1) * (((face.EdgeVisibility & vis) == vis) ? -1 : 1));
                    }
                    i++;
                }
                FaceList.AddItem(-1);
            }
            else
            {
                int nindex = VertexList.Count;
                VertexList.AddRange(face.VertexList);
                // Without a search, the four face vertices are appended and referred to by count,
                // so the face is assumed to have exactly four points.
                FaceList.AddItem((nindex + 1) * (((face.EdgeVisibility & 1) == 1) ? -1 : 1));
                FaceList.AddItem((nindex + 2) * (((face.EdgeVisibility & 2) == 2) ? -1 : 1));
                FaceList.AddItem((nindex + 3) * (((face.EdgeVisibility & 4) == 4) ? -1 : 1));
                FaceList.AddItem((nindex + 4) * (((face.EdgeVisibility & 8) == 8) ? -1 : 1));
                FaceList.AddItem(-1);
            }
        }

        Vector CommonNormal(double equality)
        {
            Vector v1 = new Vector();
            bool success = true;
            int ofator = 0;
            int nfactor = 0;
            Vector normal = new Vector();
            for (int i = 0; i < FaceList.Count; i += 5)
            {
                int i1 = Math.Abs(FaceList[i]) - 1;
                int i2 = Math.Abs(FaceList[i + 1]) - 1;
                int i3 = Math.Abs(FaceList[i + 2]) - 1;
                int i4 = Math.Abs(FaceList[i + 3]) - 1;
                // Returns null as soon as a face has no normal or differs from the first face's
                // normal, so a non-null result means all faces lie in one plane orientation.
                if (!vdRender.GetOrientedNormal(VertexList[i1], VertexList[i2], VertexList[i3], VertexList[i4], ref normal, ref ofator, ref nfactor))
                    return null;
                if ((vdRenderGlobalProperties.IsFrontFaceClockWise && (nfactor < 0)) ||
                  ((!vdRenderGlobalProperties.IsFrontFaceClockWise && (nfactor > 0))))
                    normal *= -1;
                if (i == 0)
                    v1.CopyFrom(normal);
                else if (!v1.Equals(normal, equality))
                {
                    success = false;
                    break;
                }
            }
            if (success)
                return v1;
            return null;
        }

        /// <summary>
        /// Transform the polyface using a <see cref="Matrix"/>.
        /// </summary>
        /// <param name="mat">The <see cref="Matrix"/> 4x4 to apply on object.</param>
        public override void Transformby(Matrix mat)
        {
            if (mat.IsUnitMatrix())
                return;
            // The material is transformed before the vertices, because CommonNormal reads the
            // untransformed geometry.
            if (PenColor.MaterialImage != null)
                PenColor.Transformby(mat, CommonNormal(0.001));
            gPoints points = (gPoints)VertexList.Clone();
            mat.Transform(points);
            VertexList = points;
            mMappedImages.Transformby(mat);
            base.Transformby(mat);
        }

        /// <summary>
        /// Clean all modifications that will be drawn after a call to <see cref="vdPolyline.Update"/>.
        /// </summary>
        /// <example>
        /// This polyline translates all vertexes of a polyline.
        /// <code>
        /// void Translate(vdPolyline pLine)
        /// {
        ///   int i;
        ///   for(i = 0;i &lt; pLine.VertexList.count; i++)
        ///   {
        ///     pLine.VertexList.GetAt[i].x += 500;
        ///     pLine.VertexList.GetAt[i].y += 500;
        ///   }
        ///  pLine.Update();
        /// }
        /// </code>
        /// </example>
        /// <remarks>
        /// Changes on <see cref="vdPolyline.VertexList"/> property
        /// or changes on a <see cref="vdProperty"/> of the polyline are not imidiately
        /// drawn on the device. All changes are drawn when called the <see cref="vdPolyline.Update"/> method.
        /// </remarks>
        public override void Update()
        {
            base.Update();
            mMappedImages.Update();
            // Cached normals, validation and mesh buffers are all cleared, so the next draw
            // rebuilds them from the current lists.
            mVertexNormals = null;
            mFaceNormals = null;
            mOrientedFaceList = null;
            mNeedValidation = true;
            mIsvalid = -1;
            ClearMeshObject();
        }

        /// <summary>
        /// This is an interanal call that it should not called. 
        /// </summary>
        /// <param name="owner"></param>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Mapped images are owned by this polyface only while it has an owner. Without one,
            // they are detached.
            vdBaseObject bas = (owner == null ? null : this);
            mMappedImages.InternalSetOwner(bas);
        }
        /// <summary>
        /// Gets a vertexes for a specific segment index of the mesh
        /// </summary>
        /// <param name="SegCount">The vertex index count.</param>
        /// <param name="isEdgeSegmentIndex">If this parameter is true the SegCount represent edge index</param>
        /// <returns></returns>
        internal gPoints getSegmentPoints(int SegCount, bool isEdgeSegmentIndex = false)
        {
            if (SegCount < 0)
                return null;
            // A face segment starts at 5 * SegCount. An edge index picks edge (SegCount % 4) of
            // face SegCount / 4. For example, SegCount 7 gives face 1 edge 3: corners at slots 8
            // and 5, closing back to the face's first vertex.
            int reqpos = 5 * SegCount;
            if (isEdgeSegmentIndex)
                reqpos = 5 * (SegCount / 4) + (SegCount % 4);
            if (reqpos > FaceList.Count - 5)
                return null;
            gPoints pnew = new gPoints();
            if (isEdgeSegmentIndex)
            {
                pnew.Add(new gPoint(VertexList[Math.Abs(FaceList[reqpos]) - 1]));
                if ((SegCount % 4) == 3)
                    pnew.Add(new gPoint(VertexList[Math.Abs(FaceList[reqpos - 3]) - 1]));
                else
                    pnew.Add(new gPoint(VertexList[Math.Abs(FaceList[reqpos + 1]) - 1]));
            }
            else
            {
                pnew.Add(new gPoint(VertexList[Math.Abs(FaceList[reqpos]) - 1]));
                pnew.Add(new gPoint(VertexList[Math.Abs(FaceList[reqpos + 1]) - 1]));
                pnew.Add(new gPoint(VertexList[Math.Abs(FaceList[reqpos + 2]) - 1]));
                // A triangle stored with the fourth index equal to the first returns only three
                // points.
                if (FaceList[reqpos + 3] != FaceList[reqpos])
                    pnew.Add(new gPoint(VertexList[Math.Abs(FaceList[reqpos + 3]) - 1]));

            }
            return pnew;
        }
        /// <inheritdoc/>
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            if (mode == OsnapMode.NONE)
                return false;
            int counter = osnaps.Count;
            if (SegCount == -1)
                return false;
            var renderMode = SelectingMode;
            var renderer = osnaps.RenderingObject as vdRender;
            bool IsMeshActive = false;
            if (renderer != null)
            {
                if (renderer.IsWire2d || renderer.RenderMode == vdRender.Mode.Wire3d)
                    renderMode = PolyFaceSelectingMode.WireBase;
                else
                    IsMeshActive = true;
            }
            gPoints selPoints = null;
            // In shaded modes the picked segment counts four per face, so it is divided by 4 to
            // get the face. In wire modes it is used as an edge index.
            if (IsMeshActive)
                selPoints = getSegmentPoints(SegCount / 4);
            else
                selPoints = getSegmentPoints(SegCount, true);
            if (selPoints == null)
                return false;
            selPoints.RemoveEqualPoints();
            object2viewcs.Transform(selPoints);
            if (mode == OsnapMode.END)
            {
                foreach (gPoint point1 in selPoints)
                {
                    osnaps.AddItem(new OsnapPoint(point1, mode, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World,
                        this, osnaps.RenderingObject as IvdRenderViewProperties));
                }

            }
            else
            {
                gPoint selCross = new gPoint(pickPoi);
                double z = selCross.z;
                bool isWise = false;
                if ((mode & (OsnapMode.NEA | OsnapMode.NEA_3D)) != 0)
                {
                    // Only SolidBase picking snaps inside a face. The z is interpolated over one
                    // of the two triangles that split the quad. Otherwise the face's edges are
                    // snapped as lines.
                    if (renderMode == PolyFaceSelectingMode.SolidBase)
                    {
                        if ((selPoints.Count > 2) && Globals.PointInTriangle(pickPoi, selPoints[0], selPoints[1], selPoints[2]) &&
                          Globals.InterpolatePointInTriangle(pickPoi, selPoints[0], selPoints[1], selPoints[2], ref z))
                        {
                            isWise = true;
                            selCross.z = z;
                        }
                        else if ((selPoints.Count > 3) && Globals.PointInTriangle(pickPoi, selPoints[2], selPoints[3], selPoints[0]) &&
                          Globals.InterpolatePointInTriangle(pickPoi, selPoints[2], selPoints[3], selPoints[0], ref z))
                        {
                            isWise = true;
                            selCross.z = z;
                        }
                    }
                }
                if (isWise)
                {
                    osnaps.AddItem(new OsnapPoint(selCross, mode, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World,
                        this, osnaps.RenderingObject as IvdRenderViewProperties));
                }
                else
                {
                    if (selPoints.Count > 2)
                        selPoints.makeClosed();
                    vdLine line = new vdLine();
                    for (int i = 0; i < selPoints.Count - 1; i++)
                    {
                        line.StartPoint = selPoints[i];
                        line.EndPoint = selPoints[i + 1];
                        line.getOsnapPoints(Matrix.Identity, mode, pickPoi, LastPoi, -1, osnaps);

                    }
                }
            }
            if (osnaps.Count != counter)
                return true;
            return false;
        }
        /// <summary>
        /// Fills the draw parameters of the polyface; the material binding is cleared when the polyface has mapped images.
        /// </summary>
        /// <param name="rendPenStyle">The pen style to fill.</param>
        /// <param name="render">Renderer that has some information of the initial visual properties.</param>
        /// <param name="fig">The figure that is drawn.</param>
        internal override bool GetGdiPenStyle(vdGdiPenStyle rendPenStyle, vdRender render, vdFigure fig)
        {
            bool ret = base.GetGdiPenStyle(rendPenStyle, render, fig);
            // With mapped images the material binding is cleared, because the images are drawn in
            // a separate pass.
            if (GetNumMappedImages() > 0)
                rendPenStyle.MaterialBind = null;
            return ret;
        }

        /// <inheritdoc/>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                vdRender.DrawStatus result = render.StatusDraw;
                int valid = CheckValid(render);
                if (valid == -1)
                    return vdRender.DrawStatus.Successed;
                // The mesh path is tried first. The display-list path (ListStart/ListEnd) is used
                // only when mesh drawing is not possible, and ListStart returning true means a
                // cached list was already drawn.
                bool isMesh = CanDrawMeshes(render, (MeshType)valid);
                byte alpha = byte.MaxValue;
                if (isMesh)
                {
                    result = base.Draw(render);
                    alpha = render.PenStyle.AlphaBlending;
                    if (result == vdRender.DrawStatus.Successed)
                        result = ((IPolyface)this).DrawMeshes(render);
                    AfterDraw(render);
                }
                //Use old method
                else if (!ListStart(render))
                {
                    result = base.Draw(render);
                    alpha = render.PenStyle.AlphaBlending;
                    if (result == vdRender.DrawStatus.Successed)
                        result = render.DrawPolyface(this, FaceList, VertexList);
                    AfterDraw(render);
                    if (ListEnd(render))
                        result = render.StatusDraw;
                }
                //Draw the bound mapped images when the polyface is not multitexture
                if (result == vdRender.DrawStatus.Successed)
                {
                    // Mapped images are drawn as a separate overlay after the faces. With
                    // MultiTexture they are part of the faces themselves, so this pass is skipped.
                    if ((Flag & PolyFaceFlags.MultiTexture) == 0 && GetNumMappedImages() > 0)
                    {
                        IRenderList ir = render as IRenderList;
                        if (ir != null)
                        {
                            render.PushPenstyle(Color.White, false, alpha);
                            ir.DrawBindMappedImageList(this, this);
                            render.PopPenstyle();
                            result = render.StatusDraw;
                        }
                    }
                }
                return result;
            }
        }

        /// <summary>
        /// Calculate the Area of the VdPolyface
        /// <para>
        /// <see cref="CArea"/> Get the area of the polyface.
        /// </para>
        /// </summary>
        /// <example = "Calculate the area of the VdPolyface">
        /// <code lang="VB.Net">
        /// Dim VdPolyface1
        /// VdPolyface1.CArea()
        /// </code>
        /// </example>
        public double Area()
        {
            double sum = 0;
            int i = 0;
            Vector normal = new Vector();
            for (i = 0; i < FaceList.Count; i += 5)
            {
                gPoints points = new gPoints();
                points.Add(VertexList[System.Math.Abs(FaceList[i]) - 1]);
                points.Add(VertexList[System.Math.Abs(FaceList[i + 1]) - 1]);
                points.Add(VertexList[System.Math.Abs(FaceList[i + 2]) - 1]);
                points.Add(VertexList[System.Math.Abs(FaceList[i + 3]) - 1]);
                // Faces whose corners give no normal, such as degenerate ones, add no area. Each
                // face's area is taken as an absolute value, so winding does not matter.
                if (Vector.NormalVector(points[0], points[1], points[2], points[3], ref normal))
                {
                    sum += System.Math.Abs(points.Area3D(normal));
                }
            }
            return sum;
        }
        /// <summary>
        /// Determines if a point lies inside the polyface by counting the faces crossed by a ray from the point.
        /// </summary>
        /// <param name="point">The point to test.</param>
        /// <returns>True if the point is inside, false otherwise.</returns>
        public bool isPointInside(gPoint point)
        {
            if (Document == null)
                return false;
            // The ray is made five times the largest box size, so its far end lies outside the
            // mesh.
            double extend = System.Math.Max(BoundingBox.Width, BoundingBox.Height);
            extend = System.Math.Max(extend, BoundingBox.Thickness);
            extend *= 5;
            gPoint rayEnd = new gPoint();
            gPoint n1, n2, n3, n4, n5;
            gPoints pnts;
            Matrix ecs;
            foreach (gPoint p1 in VertexList)
            {
                // The ray direction comes from the last vertex that differs from the point in all
                // three coordinates. This avoids rays parallel to an axis-aligned face. If none
                // differs, the ray ends at the origin.
                if (!Globals.AreEqualLength(p1.z, point.z) && !Globals.AreEqualLength(p1.x, point.x) && !Globals.AreEqualLength(p1.y, point.y))
                    rayEnd = point + (gPoint)(new Vector(p1, point) * extend);
            }
            pnts = new gPoints();
            ecs = new Matrix();
            GetNormals(null, ref mVertexNormals, ref mFaceNormals, ref mOrientedFaceList);
            for (int i = 0; i < FaceList.Count; i += 5)
            {
                gPoint P1 = VertexList[System.Math.Abs(FaceList[i]) - 1];
                gPoint P2 = VertexList[System.Math.Abs(FaceList[i + 1]) - 1];
                gPoint P3 = VertexList[System.Math.Abs(FaceList[i + 2]) - 1];
                gPoint P4 = VertexList[System.Math.Abs(FaceList[i + 3]) - 1];
                int index = i / 5;
                Vector Normal = mFaceNormals[index];
                gPoint point1 = new gPoint();
                if (Globals.Intersection3DSegmentPlane(rayEnd, point, Normal, P1, out point1) != 0)
                {
                    if (point1 == null)
                        point1 = point;
                    ecs.IdentityMatrix();
                    ecs.ApplyWCS2ECS(Normal);
                    n1 = ecs.Transform(point1);
                    n2 = ecs.Transform(P1);
                    n3 = ecs.Transform(P2);
                    n4 = ecs.Transform(P3);
                    if (Globals.PointInTriangle(n1, n2, n3, n4))
                    {
                        pnts.Add(point1);
                    }
                    else
                    {
                        n5 = ecs.Transform(P4);
                        if (Globals.PointInTriangle(n1, n2, n4, n5))
                        {
                            pnts.Add(point1);
                        }
                    }
                }
            }
            // Hits are deduplicated so a ray through a shared edge counts once. An odd number of
            // crossings means inside.
            pnts.RemoveEqualPoints();
            if ((pnts.Count % 2) == 0)
                return false;
            return true;
        }
        /// <summary>
        /// Voxelize the polyface and return a collection of box polyfaces whose centers lie inside it.
        /// </summary>
        /// <returns>A collection of vdPfaces which are voxelised</returns>
        private vdEntities Voxelize(int VoxelsCount)
        {
            vdEntities ents = new vdEntities();
            Box bx = BoundingBox;

            // The box is split into VoxelsCount³ cells. Each cell whose centre tests inside
            // becomes a box of cell size. isPointInside is called for every cell, so the cost
            // grows with the cube of the count.
            double wid = bx.Width / VoxelsCount;
            double hei = bx.Height / VoxelsCount;
            double thi = System.Math.Abs((bx.ZMax - bx.ZMin) / VoxelsCount);

            Matrix mat = new Matrix();
            mat.TranslateMatrix(-bx.MidPoint.x, -bx.MidPoint.y, -bx.MidPoint.z);
            mat.TranslateMatrix(bx.Width / 2, bx.Height / 2, System.Math.Abs(bx.ZMax - bx.ZMin) / 2);
            mat.Invert();
            for (int i = 0; i < VoxelsCount; i++)
            {
                for (int j = 0; j < VoxelsCount; j++)
                {
                    for (int k = 0; k < VoxelsCount; k++)
                    {
                        gPoint midPoint = new gPoint(wid * i + (wid / 2), hei * j + (hei / 2), thi * k + (thi / 2));
                        midPoint = mat.Transform(midPoint);
                        if (isPointInside(midPoint))
                        {
                            vdPolyface vox = new vdPolyface(Document);
                            vox.CreateBox(midPoint, wid, hei, thi, 0);
                            ents.AddItem(vox);
                        }
                    }
                }
            }
            return ents;
        }
        /// <summary>
        /// Returns a specific polyline slice of the given vector and point in 3d.
        /// </summary>
        /// <param name="V">Vector that defines the plane direction</param>
        /// <param name="origin">Point in WCS that defines the plane position together with the vector.</param>
        /// <returns>Return polyline object that represents the specified slice. Null if fails to
        /// create polyline.
        /// </returns>
        public vdEntities GetPolylineSlice(Vector V, gPoint origin)
        {
            vdArray<gPoints> plines = GetPolylineSlices(0, 1, V, origin);
            if (plines == null || plines.Count < 1)
                return null;
            vdEntities entities = new vdEntities();
            foreach (gPoints pvert in plines)
            {
                vdPolyline pline = new vdPolyline(Document, pvert);
                pline.MatchProperties(this, Document);
                entities.AddItem(pline);
            }
            return entities;
        }

        #region Internal calls
        // Returns a 2d area that represent the outline after the Slicing process
        private vdArray<gPoints> GetPolylineSlices(double precision, int sectionvector, Vector V, gPoint origin)
        {
            // The precision and sectionvector arguments are not used here. The slice is taken with
            // a fixed tolerance of 1e-6.
            return ClippingOperations.GetSlicedPolygons(this, origin, V, null, 1e-06);
        }
        bool InternalVolume(double precision, int sectionvector, out double Volume,
                bool CalculateCenter, out gPoint CenterOfVolume)
        {
            return Pface3pt.frompolyface(this).Volume(precision, ClippingOperations.DefaultEquality, sectionvector, Document != null ? Document.MeterProgress : null, out Volume, CalculateCenter, out CenterOfVolume);
        }

        #endregion internal calls
        #region Polyface Public Calls
        /// <summary>
        /// Returns the Volume & center of Volume of the 3d polyface object
        /// </summary>
        /// <param name="precision">A value to define the accuracy to calculate Volume</param>
        /// <param name="volume">Specifies the volume of the specified polyface.</param>
        /// <param name="CenterOfVolume">Center point of volume that provides the center of gravity of the volume 
        /// of this polyface</param>
        /// <returns>True if success</returns>
        public bool Volume(double precision, out double volume, out gPoint CenterOfVolume)
        {
            return InternalVolume(precision, 0, out volume, true, out CenterOfVolume);
        }
        /// <summary>
        /// Returns the Volume of the 3d polyface object
        /// </summary>
        /// <param name="precision">A value to define the accuracy to calculate Volume</param>
        /// <param name="volume">Specifies the volume of the specified polyface.</param>
        /// <returns>True if success</returns>
        public bool Volume(double precision, out double volume)
        {
            gPoint CenterOfVolume = new gPoint();
            return InternalVolume(precision, 0, out volume, false, out  CenterOfVolume);
        }
        #endregion
        /// <summary>
        /// Check the validation of the object to draw.
        /// </summary>
        /// <param name="render"><see cref="vdRender"/> object.</param>
        /// /// <remarks>
        /// For internal use only.
        /// </remarks>
        internal int CheckValid(vdRender render)
        {
            // Without a renderer, only the list shape is checked and nothing is cached. Type 0
            // (COMPLEX) is returned as a neutral valid result.
            if (render == null)
            {
                if (FaceList.Count == 0 || FaceList.Count % 5 != 0)
                    return -1;
                return 0;
            }
            // The result is cached until a change sets mNeedValidation again. Later calls with a
            // different palette size reuse the earlier answer.
            if (!mNeedValidation)
                return mIsvalid;
            mNeedValidation = false;
            mIsvalid = -1;
            if (FaceList.Count == 0 || FaceList.Count % 5 != 0)
                return -1;
            int P1;
            int P2;
            int P3;
            int P4;
            int Color;
            bool hasColors = false;
            bool hasQuad = false;
            bool hasHiddenEdges = false;
            int cnt = render != null && render.Palette != null ? render.Palette.Count : 255;
            for (int i = 0; i < FaceList.Count; i += 5)
            {
                P1 = FaceList[i];
                if (P1 < 0)
                    hasHiddenEdges = true;
                P1 = System.Math.Abs(P1);
                if (P1 == 0 || P1 > VertexList.Count)
                    return -1;
                P2 = FaceList[i + 1];
                if (P2 < 0)
                    hasHiddenEdges = true;
                P2 = System.Math.Abs(P2);
                if (P2 == 0 || P2 > VertexList.Count)
                    return -1;
                P3 = FaceList[i + 2];
                if (P3 < 0)
                    hasHiddenEdges = true;
                P3 = System.Math.Abs(P3);
                if (P3 == 0 || P3 > VertexList.Count)
                    return -1;
                P4 = FaceList[i + 3];
                if (P4 < 0)
                    hasHiddenEdges = true;
                P4 = System.Math.Abs(P4);
                if (P4 == 0 || P4 > VertexList.Count)
                    return -1;
                Color = FaceList[i + 4];
                // A colour of -1 means "use the pen colour". Any other value must be a palette
                // index below the palette count, or 255 when there is no palette. Otherwise the
                // whole polyface is treated as undrawable.
                if (Color < -1 || Color >= cnt)
                    return -1;
                if (Color != -1)
                    hasColors = true;
                // A face counts as a real quad only when its fourth index differs from the third
                // and the first, and the first two differ. Triangles are stored with one index
                // repeated. A single real quad forces QUADS, because the triangle path would drop
                // the fourth vertex.
                if ((P4 != P3) && (P4 != P1) && (P1 != P2))
                    hasQuad = true;

            }
            mIsvalid = (int)GetValidMeshtype(hasColors, hasHiddenEdges, hasQuad, render);
            return mIsvalid;
        }
        /// <summary>
        /// Gets the normals for the specified collection of faces and vertexes.
        /// </summary>
        /// <param name="render">A <see cref="vdRender"/> object that works as renderer and calculate normals.</param>
        /// <param name="VertexNormals">The vertex normals on output </param>
        /// <param name="FaceNormals">The face normals on output</param>
        /// <param name="OrientedFaceList">The oriented face list.</param>
        public void GetNormals(vdRender render, ref Vector[] VertexNormals, ref Vector[] FaceNormals, ref Int32Array OrientedFaceList)
        {
            if (CheckValid(render) == -1)
                return;
            // Normals are recomputed only when missing or when the face count changed. Update
            // clears them after geometry edits.
            if (mVertexNormals == null || this.mVertexNormals == null || (this.mOrientedFaceList == null) || (this.mOrientedFaceList.Count != this.FaceList.Count))
            {
                double angle = 0;
                // A non-negative own SmoothAngle wins. Otherwise the document's smoothing angle is
                // used, and 0 applies when there is no document.
                if (SmoothAngle >= 0)
                    angle = SmoothAngle;
                else if (Document != null)
                    angle = Document.GlobalRenderProperties.SmoothAngle;
                mVertexNormals = vdRender.GetOrientedSmoothingNormals(angle, FaceList, VertexList,
                                 out mOrientedFaceList, out mFaceNormals);
            }
            VertexNormals = mVertexNormals;
            FaceNormals = mFaceNormals;
            OrientedFaceList = mOrientedFaceList;
        }

        /// <summary>
        /// Returns the number of the images that current polyface has registerd
        /// </summary>
        /// <returns>Current number of images</returns>
        public int GetNumMappedImages()
        {
            return mMappedImages.Count;
        }
        /// <summary>
        /// Get all mapped images as an array
        /// </summary>
        /// <returns>An array of IBindMappedImage</returns>
        public IBindMappedImage[] GetMappedImages()
        {
            int count = GetNumMappedImages();
            if (count == 0)
                return null;
            IBindMappedImage[] arr = new IBindMappedImage[count];
            for (int i = 0; i < mMappedImages.Count; i++)
                arr[i] = GetMappedImageAt(i);
            return arr;
        }

        /// <summary>
        /// Returns the mapped image given the specified index
        /// </summary>
        /// <param name="index">mapped image index</param>
        /// <returns>The mapped imge , null if fails</returns>
        public IBindMappedImage GetMappedImageAt(int index)
        {
            int count = GetNumMappedImages();
            if (count == 0)
                return null;
            if (index < 0 || index >= count)
                return null;
            return mMappedImages[index];
        }

        /// <summary>
        /// Changes the <seealso cref="vdDocument"/> object that belongs to the current <see cref="vdPolyface"/> entity.
        /// </summary>
        /// <param name="document"><see cref="vdDocument"/> new vdDocument object.</param>
        /// <param name="isDocumentUnregister">If it is true the object is not registering to the document.</param>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            mMappedImages.SetDocument(document, isDocumentUnregister);
            return true;
        }
        /// <summary>
        /// Processes a serializer to serialize object fields.
        /// </summary>
        /// <param name="serializer"> A <see cref="Serializer"/> object to write the object.</param>
        /// <remarks>
        /// For internal use only.
        /// </remarks>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Key names must match DeSerialize exactly, including "TexTexCoords" and "MeshType".
            // Optional fields are written only when they differ from their defaults.
            if (mSelectingMode != 0)
                serializer.Serialize(mSelectingMode, "SelectingMode");
            serializer.Serialize(mVertexList, "VertexList");
            serializer.Serialize(mFaceList, "FaceList");

            if (mMappedImages.Count > 0)
                serializer.Serialize(mMappedImages, "MappedImages");
            if (mGradientColors != null && mGradientColors.Count > 0)
                serializer.Serialize(mGradientColors, "GradientColors");
            if (SmoothAngle != -1)
                serializer.Serialize(SmoothAngle, "SmoothAngle");
            if (Flag != PolyFaceFlags.Default)
                serializer.Serialize(Flag, "Flag");
            serializer.Serialize(TexCoords, "TexTexCoords");
            serializer.Serialize(MeshDrawType, "MeshType");
            if (!vdRender.IsColorEmpty(mSectionClipCoverFacesColor))
            {
                serializer.Serialize(mSectionClipCoverFacesColor, "SectionClipCoverFacesColor");
            }
        }
        /// <summary>
        /// Processes and assigned a loaded field from a <see cref="DeSerializer"/> to an object value.
        /// This is an interanl call not inteaded to be use stand alone.
        /// </summary>
        /// <param name="deserializer">A <see cref="Serialize.DeSerializer"/> object that is used for reading the internal object data.</param>
        /// <param name="fieldname">The value field name to load.</param>
        /// <param name="value">The value of the field to load.</param>
        /// <returns>True if it is recognized the specified field and set succesifully the values to the object, false otherwise.</returns>
        /// <remarks>
        /// For internal use only.
        /// </remarks>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "SelectingMode")
                mSelectingMode = (PolyFaceSelectingMode)value;
            else if (fieldname == "VertexList")
                mVertexList = (gPoints)value;
            else if (fieldname == "FaceList")
                mFaceList = (Int32Array)value;
            else if (fieldname == "MappedImages")
                mMappedImages = (vdMappedImages)value;
            else if (fieldname == "GradientColors")
                mGradientColors = (ElevatedGradientColors)value;
            else if (fieldname == "SmoothAngle")
                mSmoothAngle = (double)value;
            else if (fieldname == "Flag")
                mFlag = (PolyFaceFlags)value;
            else if (fieldname == "TexTexCoords")
                mTexCoords = (DoubleArray)value;
            else if (fieldname == "MeshType")
                mMeshType = (MeshType)value;
            else if (fieldname == "SectionClipCoverFacesColor")
                mSectionClipCoverFacesColor = (Color)value;
            else return false;
            return true;

        }
        /// <summary>
        /// Gets an array of gPoints that represent the intersection of the given <paramref name="A"/> and <paramref name="B"/>
        /// polyfaces.
        /// </summary>
        /// <param name="A">An <see cref="vdPolyface"/> objecct</param>
        /// <param name="B">Another <see cref="vdPolyface"/> objecct</param>
        /// <returns>An array of points that represent the intersection area of the given <paramref name="A"/> and <paramref name="B"/>
        /// polyfaces.</returns>
        public gPoints[] GetIntersectionPoints(vdPolyface A, vdPolyface B)
        {
            Pface3pt thisface = Pface3pt.frompolyface(A);
            Pface3pt otherface = Pface3pt.frompolyface(B);
            vdArray<gPoints> points = thisface.intersectwith(otherface, Document != null ? Document.MeterProgress : null, ClippingOperations.DefaultEquality);
            if (points == null || points.Count == 0)
                return new gPoints[0];
            gPoints[] contourpoints = new gPoints[points.Count];
            for (int i = 0; i < points.Count; i++)
                contourpoints[i] = points[i];
            return contourpoints;
        }

        /// <summary>
        /// Creates a 3d polyface which it is a combination (union, subtraction, intersection) of two other polyfaces
        /// </summary>
        /// <param name="A">The first polyface</param>
        /// <param name="B">The second polyface</param>
        /// <param name="operation">The operation to perform between the two polyfaces</param>
        /// <returns>A 3d polyface that represent the combination</returns>
        public static gTriangles CombinePolyfaces(vdPolyface A, vdPolyface B, BooleanOperation operation)
        {
            vdPolyface C = new vdPolyface();
            ClippingOperations.Combine(C, A, B, operation, null, ClippingOperations.DefaultEquality, A.CombineCuttedEdgesVisibility);
            return C.GetTriangles();
        }
        /// <summary>
        /// Creates a 3d polyface which it is a combination (union, subtraction, intersection) of two other polyfaces
        /// </summary>
        /// <param name="A">The first polyface</param>
        /// <param name="B">The second polyface</param>
        /// <param name="operation">The operation to perform between the two polyfaces</param>
        public void CombinePolyfacesEx(vdPolyface A, vdPolyface B, BooleanOperation operation)
        {
            if (Document == null)
                return;
            vdPolyface Added = new vdPolyface(Document);
            ClippingOperations.Combine(Added, A, B, operation, Document != null ? Document.MeterProgress : null, ClippingOperations.DefaultEquality, CombineCuttedEdgesVisibility);
            MergePolyface(Added);
        }
        /// <summary>
        /// Creates a 3d polyface which it is a combination (union, subtraction, intersection) of two other polyfaces
        /// </summary>
        /// <param name="A">The first polyface</param>
        /// <param name="B">The second polyface</param>
        /// <param name="operation">The operation to perform between the two polyfaces</param>
        public vdPolyface CombinePolyfacesEx2(vdPolyface A, vdPolyface B, BooleanOperation operation)
        {
            if (Document == null)
                return null;
            vdPolyface Added = new vdPolyface(Document);
            ClippingOperations.Combine(Added, A, B, operation, Document != null ? Document.MeterProgress : null, ClippingOperations.DefaultEquality, CombineCuttedEdgesVisibility);
            return Added;
        }
        /// <summary>
        /// Enable or disable the option to keep the Visibility of edges that are Cutted
        /// </summary>
        [Browsable(false)]
        public bool CombineCuttedEdgesVisibility
        {
            get
            {
                return mCuttedEdgesVisibility;
            }
            set
            {
                mCuttedEdgesVisibility = value;
            }
        }

        /// <summary>
        /// Push or pull the polyface object
        /// </summary>
        /// <param name="curve">The curve defined the outline to add or extrude</param>
        /// <param name="Thickness">The thickness to define the push or pull</param>
        public bool PushPull(vdCurve curve, double Thickness)
        {
            //Group actions
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(true, "PushPull");
            double equal = 0.001;
            vdCurve curveThickness = curve.Clone(Document) as vdCurve;
            // The thickness is extended by 0.001 in its own direction so the extrusion overlaps
            // the surface, which keeps the boolean operation from touching coplanar faces. For
            // example, 5 becomes 5.001 and -5 becomes -5.001.
            curveThickness.Thickness = Thickness + (equal * ((System.Math.Abs(Thickness) / Thickness)));
            IvdHatchFigure hf = curveThickness as IvdHatchFigure;
            hf.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            hf.HatchProperties.FillColor = curve.PenColor;
            vdPolyface curvePolyface = null;
            curvePolyface = curveThickness.ToMesh(0);
            if (curvePolyface != null && curvePolyface.VertexList != null && curvePolyface.VertexList.Count > 4)
            {
                // Get 2 points from top of the mesh and compare with the polyface to push an to pull it
                Vector v = new Vector(curvePolyface.VertexList[0], curvePolyface.VertexList[curvePolyface.VertexList.Count / 2]);
                // A point just inside the extrusion from its first vertex is tested. If it is
                // already inside this solid, the extrusion is subtracted (push). Otherwise it is
                // added (pull).
                gPoint p = curvePolyface.VertexList[0] + (gPoint)(v * equal);
                bool ret = isPointInside(p);
                BooleanOperation op = BooleanOperation.Union;
                if (ret)
                    op = BooleanOperation.Substraction;
                // The extrusion is shifted back by the same small step before combining.
                foreach (gPoint memp in curvePolyface.VertexList)
                {
                    memp.x = memp.x - (v.x * equal);
                    memp.y = memp.y - (v.y * equal);
                    memp.z = memp.z - (v.z * equal);
                }
                ProgressMeter progress = null;
                if (Document != null)
                    progress = Document.MeterProgress;
                vdPolyface addition = new vdPolyface(Document);
                ClippingOperations.Combine(addition, this, curvePolyface, op, progress, ClippingOperations.DefaultEquality, CombineCuttedEdgesVisibility);
                // The result replaces this polyface's geometry. MergePolyface on the emptied lists
                // copies it in with no index offset.
                VertexList.RemoveAll();
                FaceList.RemoveAll();
                MergePolyface(addition);
                if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(false, "PushPull");
                return true;
            }
            //Save the group action
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(false, "PushPull");
            return false;
        }

        #region Render call
        #region Run-time variables and methods
        class ELEMENT_MESH
        {
            public int items;
            public double[] verts;
            public double[] normals;
            public double[] colors;
            public double[] textures;
            public byte[] edgeflags;
            public byte stride = 4;
        }
        class ELEMENT_MESH_ARRAY : vdArray<ELEMENT_MESH>
        {
            public gPoint midpoint;
        }

        ELEMENT_MESH_ARRAY _meshes;
        private void ClearMeshObject()
        {
            _meshes = null;
        }
        MeshType GetValidMeshtype(bool hascolors, bool hashidden, bool hasquad, vdRender render)
        {
            // The mesh path falls back to COMPLEX in several cases: when the face list is small
            // enough (MeshAutoSize), when any smoothing angle is in effect (own or the
            // document's), or when section-clip cover faces are active. The fast paths carry only
            // one flat normal per face and cannot smooth or cap.
            if (((GradientColors.Count == 0 || !GradientColors.IgnoreForWireEdges) && (FaceList.Count <= render.GlobalProperties.MeshAutoSize)) ||
                (Document != null && SmoothAngle == -1 && Document.GlobalRenderProperties.SmoothAngle != 0)
                || ((SmoothAngle != 0 && SmoothAngle != -1) || (render.GlobalProperties.SectionClipCoverFaces &&
                render.SectionClips != null && render.SectionClips.NumofValid > 0)))
                return MeshType.COMPLEX;
            //Check quads
            if (hasquad)
                return MeshType.QUADS;
            else return MeshType.TRIANGLES;
        }
        /// <summary>
        /// Returns the squared length of the cross product at p2, which equals (2 × triangle
        /// area)². For example, (1,0,0),(0,0,0),(0,1,0) gives 1.
        /// </summary>
        static double dot_triangle(gPoint p1, gPoint p2, gPoint p3)
        {
            double qax, qay, qaz, qbx, qby, qbz, vcx, vcy, vcz;

            qax = p1.x - p2.x;
            qay = p1.y - p2.y;
            qaz = p1.z - p2.z;
            qbx = p3.x - p2.x;
            qby = p3.y - p2.y;
            qbz = p3.z - p2.z;
            vcx = (qay * qbz) - (qby * qaz);
            vcy = (qaz * qbx) - (qbz * qax);
            vcz = (qax * qby) - (qbx * qay);
            return (vcx * vcx) + (vcy * vcy) + (vcz * vcz);
        }

        /// <summary>
        /// This returns the unit normal of p1,p2,p3, using p2 as the corner. For a degenerate
        /// triangle it returns 0 with normal (0,0,1). The sign of the return value is what
        /// fillnormal compares against IsFrontFaceClockWise to decide whether to flip a face.
        /// </summary>
        static int getnormal(double p1x, double p1y, double p1z, double p2x, double p2y, double p2z, double p3x, double p3y, double p3z, out double x, out double y, out double z)
        {
            double mag, qax, qay, qaz, qbx, qby, qbz, vcx, vcy, vcz, pcx, pcy, pcz;

            qax = p1x - p2x;
            qay = p1y - p2y;
            qaz = p1z - p2z;
            qbx = p3x - p2x;
            qby = p3y - p2y;
            qbz = p3z - p2z;
            vcx = (qay * qbz) - (qby * qaz);
            vcy = (qaz * qbx) - (qbz * qax);
            vcz = (qax * qby) - (qbx * qay);
            mag = Math.Sqrt((vcx * vcx) + (vcy * vcy) + (vcz * vcz));
            if (Globals.AreEqual(mag, 0, Globals.DefaultLinearEquality))
            {
                x = 0;
                y = 0;
                z = 1;
                return 0;
            }
            else
            {
                x = vcx / mag;
                y = vcy / mag;
                z = vcz / mag;
            }
            pcx = (qay * qbz) - (qby * qaz);
            pcy = (qaz * qbx) - (qbz * qax);
            pcz = (qax * qby) - (qbx * qay);

            double d = (pcx * pcx) + (pcy * pcy) + (pcz * pcz);
            if (-double.Epsilon < d && d < double.Epsilon)
                return 0;
            if (((pcx * x) + (pcy * y) + (pcz * z)) * 0.5 < 0)
                return -1;
            else
                return 1;
        }

        int fillnormal(vdGdiPenStyles palette, vdGdiPenStyle penstyle, int stride, gPoint midpoint, int offset, int packlen, out double[] normals, out double[] vertices2, out double[] colors, out double[] textures, out byte[] edgeflags)
        {
            int faces = (FaceList.Count - offset) / 5;
            // One batch holds at most packlen faces, so a large mesh is split into several
            // ELEMENT_MESH blocks. For example, 2500 faces with packlen 1000 give batches of 1000,
            // 1000 and 500 faces. The returned offset (ret) points at the next face to read,
            // counted in FaceList items.
            int length = (Math.Min(packlen, faces) * 5);

            byte alpha = penstyle.AlphaBlending;

            // Buffer sizes are per vertex slot, where slots = stride * faces. For a QUADS batch of
            // 10 faces there are 40 slots: 160 colour doubles, 120 normal and position doubles, 80
            // texture doubles and 40 edge flags.
            colors = new double[stride * length / 5 * 4];
            textures = null;
            DoubleArray texCoords = TexCoords;
            Matrix mat = null;
            bool worldNormalize = false;
            if (penstyle.MaterialBind != null)
            {
                mat = penstyle.MaterialMatrix;
                worldNormalize = (!Globals.AreEqual(mat.A22, 1, Globals.Default3DMatrixEquality) ||
                    !Globals.AreEqual(mat.A30, 0, Globals.Default3DMatrixEquality) &&
                    !Globals.AreEqual(mat.A31, 0, Globals.Default3DMatrixEquality) &&
                    !Globals.AreEqual(mat.A33, 1, Globals.Default3DMatrixEquality));
                textures = new double[stride * length / 5 * 2];
            }
            edgeflags = new byte[stride * length / 5];
            normals = new double[stride * length / 5 * 3];
            vertices2 = new double[stride * length / 5 * 3];

            int ret = offset + length;
            int[] pos = new int[4];
            int[] signArr = new int[4];
            int[] sign2Arr = new int[4];
            int ntexpos = 0;
            int nvertex = 0;
            bool hasColor = false;
            bool hasHiddenEdge = false;
            for (int i = offset; i < offset + length; i += 5)
            {
                int polPos = (i - offset) / 5;
                double nx = 0, ny = 0, nz = 1;
                for (int s = 0; s < 4; s++)
                    pos[s] = FaceList[i + s];
                int r = 0;
                bool is3 = false;
                bool isDif = false;
                gPoint p1, p2, p3, p4;
                if (stride == 3)
                {
                    if (Math.Abs(pos[0]) == Math.Abs(pos[1]))
                    {
                        p1 = VertexList[Math.Abs(pos[1]) - 1];
                        p2 = VertexList[Math.Abs(pos[2]) - 1];
                        p3 = VertexList[Math.Abs(pos[3]) - 1];
                        is3 = true;
                    }
                    else
                    {
                        p1 = VertexList[Math.Abs(pos[0]) - 1];
                        p2 = VertexList[Math.Abs(pos[1]) - 1];
                        p3 = VertexList[Math.Abs(pos[2]) - 1];
                    }
                    r = getnormal(p1.x, p1.y, p1.z, p2.x, p2.y, p2.z, p3.x, p3.y, p3.z, out nx, out ny, out nz);
                }
                else
                {
                    p1 = VertexList[Math.Abs(pos[0]) - 1];
                    p2 = VertexList[Math.Abs(pos[1]) - 1];
                    p3 = VertexList[Math.Abs(pos[2]) - 1];
                    p4 = VertexList[Math.Abs(pos[3]) - 1];
                    switch (Vector.OverlapVertex(p1, p2, p3, p4))
                    {
                        case 0:
                            r = getnormal(p1.x, p1.y, p1.z, p2.x, p2.y, p2.z, p3.x, p3.y, p3.z, out nx, out ny, out nz);
                            break;
                        case 1:
                            r = getnormal(p2.x, p2.y, p2.z, p3.x, p3.y, p3.z, p4.x, p4.y, p4.z, out nx, out ny, out nz);
                            break;
                        case 2:
                            r = getnormal(p1.x, p1.y, p1.z, p3.x, p3.y, p3.z, p4.x, p4.y, p4.z, out nx, out ny, out nz);
                            break;
                        case 3:
                            r = getnormal(p1.x, p1.y, p1.z, p2.x, p2.y, p2.z, p4.x, p4.y, p4.z, out nx, out ny, out nz);
                            break;
                        default:
                            r = getnormal(p1.x, p1.y, p1.z, p2.x, p2.y, p2.z, p3.x, p3.y, p3.z, out nx, out ny, out nz);
                            break;
                    }
                }
                // A face whose winding disagrees with the global front-face rule is reversed here.
                // Its index order and its normal are flipped, so every drawn face ends up facing
                // the same way.
                if ((vdRenderGlobalProperties.IsFrontFaceClockWise && (r < 0)) ||
                   ((!vdRenderGlobalProperties.IsFrontFaceClockWise && (r > 0))))
                {
                    isDif = true;
                    for (int s = 0; s < 4; s++)
                        signArr[s] = pos[s] < 0 ? -1 : 1;
                    //Arrange indexes in second array
                    for (int s = 3; s >= 0; s--)
                    {
                        int nt = signArr[s];
                        if (s != 0)
                            nt = signArr[s - 1];
                        else
                            nt = signArr[3];
                        sign2Arr[3 - s] = nt;
                    }
                    nx *= -1;
                    ny *= -1;
                    nz *= -1;
                    int conv = Math.Abs(pos[0]);
                    pos[0] = Math.Abs(pos[3]) * sign2Arr[0];
                    pos[3] = conv * sign2Arr[3];
                    conv = Math.Abs(pos[1]);
                    pos[1] = Math.Abs(pos[2]) * sign2Arr[1];
                    pos[2] = conv * sign2Arr[2];
                    // In triangle mode a collapsed face is stored with a repeated index. Once
                    // reversed, that repeat can land in the first two slots. Rotating the four
                    // slots left moves the three distinct vertices back into positions 0 to 2,
                    // which are the only ones read when stride is 3.
                    if (stride == 3 && Math.Abs(pos[0]) == Math.Abs(pos[1]))
                    {
                        is3 = true;
                        conv = pos[0];
                        pos[0] = pos[1];
                        pos[1] = pos[2];
                        pos[2] = pos[3];
                        pos[3] = conv;
                    }
                }
                if ((texCoords != null) && (textures != null))
                {
                    // TexCoords holds 8 doubles per face (4 corners times u,v), indexed by the
                    // absolute face number i / 5. It is not relative to the batch offset. The
                    // addTex tables pick corners in the same order that the index permutation
                    // above produced, so each texture coordinate stays on its own vertex.
                    int currentTexPos = (((i / 5) * 4) * 2);
                    int[] addTex = new int[4] { 0, 1, 2, 3 };
                    if (isDif)
                    {
                        if (!is3)
                        {
                            addTex = new int[4] { 3, 2, 1, 0 };
                        }
                        else
                        {
                            addTex = new int[4] { 2, 1, 0, 3 };
                        }
                    }
                    else
                    {
                        if (is3)
                        {
                            addTex = new int[4] { 1, 2, 3, 0 };
                        }
                    }
                    for (int j = 0; j < stride; j++)
                    {
                        textures[ntexpos++] = texCoords[currentTexPos + addTex[j] * 2];
                        textures[ntexpos++] = texCoords[currentTexPos + addTex[j] * 2 + 1];
                    }
                }
                int colIndex = FaceList[i + 4];
                int ntexpos2 = polPos * (stride * 4);
                for (int j = 0; j < stride; j++)
                {
                    Color col = penstyle.color;
                    // Gradient colours win over the face colour index. Indexed gradients are
                    // looked up by vertex number. Otherwise the colour is chosen by the vertex z
                    // elevation, and a missing entry gives Color.Empty.
                    if (GradientColors.Count > 0)
                    {
                        int index1 = System.Math.Abs(pos[j]) - 1;
                        if (GradientColors.IsIndexed)
                        {
                            col = GradientColors.GetAt(index1, col);
                        }
                        else
                        {
                            col = GradientColors.GetAt(VertexList[index1].z, System.Drawing.Color.Empty);
                        }
                        hasColor = true;
                        colors[ntexpos2] = col.R / 255.0;
                        colors[ntexpos2 + 1] = col.G / 255.0;
                        colors[ntexpos2 + 2] = col.B / 255.0;
                        colors[ntexpos2 + 3] = alpha / 255.0;
                    }
                    else
                        if (colIndex < 0)
                    {
                        colors[ntexpos2] = col.R / 255.0;
                        colors[ntexpos2 + 1] = col.G / 255.0;
                        colors[ntexpos2 + 2] = col.B / 255.0;
                        colors[ntexpos2 + 3] = col.A / 255.0;
                    }
                    else
                    {
                        hasColor = true;
                        // The colour index is clamped to 255 so it cannot read past a 256-entry
                        // palette. CheckValid has already rejected indexes at or above the palette
                        // count for the validated path.
                        colIndex = System.Math.Min(255, colIndex);
                        colors[ntexpos2] = palette[colIndex].color.R / 255.0;
                        colors[ntexpos2 + 1] = palette[colIndex].color.G / 255.0;
                        colors[ntexpos2 + 2] = palette[colIndex].color.B / 255.0;
                        colors[ntexpos2 + 3] = palette[colIndex].color.A / 255.0;
                    }
                    ntexpos2 += 4;
                }
                ntexpos2 = polPos * (stride);
                for (int j = 0; j < stride; j++)
                {
                    if (pos[j] < 0)
                    {
                        hasHiddenEdge = true;
                        edgeflags[ntexpos2++] = 0;
                    }
                    else
                        edgeflags[ntexpos2++] = 1;
                }
                ntexpos2 = polPos * (stride * 3);
                for (int j = 0; j < stride; j++)
                {
                    int poss = Math.Abs(pos[j]) - 1;
                    normals[ntexpos2] = nx;
                    // Positions are stored relative to the midpoint, and the renderer adds the
                    // midpoint back (see m8 in DrawMeshes). This keeps the values small for float
                    // precision when coordinates are large, for example survey coordinates in the
                    // hundreds of thousands.
                    vertices2[ntexpos2] = VertexList[poss].x - midpoint.x;
                    ntexpos2++;
                    normals[ntexpos2] = ny;
                    vertices2[ntexpos2] = VertexList[poss].y - midpoint.y;
                    ntexpos2++;
                    normals[ntexpos2] = nz;
                    vertices2[ntexpos2] = VertexList[poss].z - midpoint.z;
                    ntexpos2++;
                }
                // When a material is bound but no explicit TexCoords exist, texture coordinates
                // are generated by projecting each vertex onto the face plane. The projection
                // comes from the face normal, and the material matrix is then applied. Without
                // worldNormalize the result is a perspective divide by tz.
                if ((textures != null) && (texCoords == null))
                {
                    Matrix m = new Matrix();
                    m.ApplyECS2WCS(new Vector(nx, ny, nz));
                    ntexpos2 = polPos * (stride * 2);
                    for (int j = 0; j < stride; j++)
                    {
                        gPoint tp1 = VertexList[Math.Abs(pos[j]) - 1];
                        double px = m.A00 * tp1.x + m.A10 * tp1.y + m.A20 * tp1.z;
                        double py = m.A01 * tp1.x + m.A11 * tp1.y + m.A21 * tp1.z;
                        double pz = 0;
                        if (worldNormalize)
                            pz = m.A02 * tp1.x + m.A12 * tp1.y + m.A22 * tp1.z;
                        double tx = mat.A00 * px + mat.A01 * py + mat.A02 * pz + mat.A03;
                        double ty = mat.A10 * px + mat.A11 * py + mat.A12 * pz + mat.A13;
                        double tz = mat.A20 * px + mat.A21 * py + mat.A22 * pz + mat.A23;

                        if (!worldNormalize)
                        {
                            if (!Globals.AreEqual(tz, 0, Globals.DefaultVectorEquality))
                            {
                                tx /= tz;
                                ty /= tz;
                            }
                            tz = 1;
                        }
                        else
                        {
                            if (Globals.AreEqual(tz, 0, Globals.DefaultVectorEquality))
                                tz = 1;
                        }

                        textures[ntexpos2] = tx;
                        textures[ntexpos2 + 1] = ty;
                        ntexpos2 += 2;
                    }

                }
            }
            // Colour and edge-flag arrays are dropped when no face uses them. A null array tells
            // the native draw call to use the pen colour, or to draw all edges.
            if (!hasColor)
                colors = null;
            if (!hasHiddenEdge)
                edgeflags = null;
            return ret;
        }

        /// <summary>
        /// The mesh arrays are cached until ClearMeshObject runs. Update and the VertexList and
        /// FaceList setters call ClearMeshObject. Editing the lists in place without calling Update
        /// keeps drawing the old geometry.
        /// </summary>
        ELEMENT_MESH_ARRAY getMeshes(vdRender render, MeshType meshtype, gPoint coordcorrection, int MeshDrawFaces)
        {
            if (_meshes != null)
                return _meshes;
            _meshes = new ELEMENT_MESH_ARRAY();
            _meshes.midpoint = coordcorrection != null ? coordcorrection : new gPoint();
            vdGdiPenStyle pen = GetRenderPenStyle(render);
            int offset = 0;
            // The loop runs at least once and keeps going until every face has been packed. The
            // meshtype value (3 or 4) doubles as the stride, which is why the enum values
            // TRIANGLES=3 and QUADS=4 must not change.
            do
            {
                ELEMENT_MESH mesh = new ELEMENT_MESH();
                double[] normals, verts, colors, textures;
                byte[] edgeflags;
                offset = fillnormal(render.Palette, pen, (int)meshtype, _meshes.midpoint, offset, MeshDrawFaces, out normals, out verts, out  colors, out textures, out edgeflags);
                mesh.verts = verts;
                mesh.normals = normals;
                mesh.colors = colors;
                mesh.textures = textures;
                mesh.edgeflags = edgeflags;
                mesh.items = verts.Length / 3;
                mesh.stride = (byte)meshtype;
                _meshes.AddItem(mesh);
            } while (offset < FaceList.Count);
            return _meshes;
        }
        #endregion
        /// <inheritdoc/>
        gPoint Render.IPolyface.MeshOffset
        {
            get
            {
                if (_meshes != null)
                    return _meshes.midpoint;
                return new gPoint();
            }
        }

        /// <inheritdoc/>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SectionClipCoverFacesColor")]
        [GlobalizedDescription("Color that used to fill the Section clip faces.")]
        [ScriptSerialize()]
        public Color SectionClipCoverFacesColor
        {
            get { return mSectionClipCoverFacesColor; }
            set
            {
                if (!RaiseOnBeforeModify("SectionClipCoverFacesColor", value))
                    return;
                AddHistory("SectionClipCoverFacesColor", value);
                mSectionClipCoverFacesColor = value;
                RaiseOnAfterModify("SectionClipCoverFacesColor");
            }
        }

        /// <summary>
        /// Determines if the specified polyface can be drawn using the OpenGl method.
        /// </summary>
        /// <param name="render">The <see cref="vdRender"/></param>
        /// <returns>True if can , false otherwise</returns>
        bool Render.IPolyface.CanDrawMeshes(vdRender render)
        {
            int valid = CheckValid(render);
            if (valid == -1)
                return false;
            return CanDrawMeshes(render, (MeshType)valid);
        }
        /// <summary>
        /// Determines if the specified polyface can be drawn using the OpenGl method.
        /// </summary>
        /// <param name="render">The <see cref="vdRender"/></param>
        /// <param name="checkedmeshtype">The valid method to draw an polyface</param>
        /// <returns>True if can , false otherwise</returns>
        bool CanDrawMeshes(vdRender render, MeshType checkedmeshtype)
        {
            // An explicit MeshDrawType overrides the validated type, except COMPLEX. MeshDrawType
            // itself reports COMPLEX whenever the MultiTexture flag is set.
            MeshType meshtype = MeshDrawType;
            if (meshtype == MeshType.AUTO)
                meshtype = checkedmeshtype;
            if (meshtype == MeshType.COMPLEX)
                return false;
            if (render.IsCreatingList)
                return false;
            if (render == null || render is RenderSelect)
                return false;
            if (!(render.ActiveRender is vdrawglRender) || (render is RenderSelect))
                return false;
            if (render.IsOpenGLRender && render.GlobalProperties.EdgeEffect != vdRenderGlobalProperties.EdgeEffectFlag.UserDefine)
                return false;
            // Near the origin the midpoint correction is skipped (midp = null makes getMeshes use
            // 0,0,0). Beyond OpenglCoordCorrectionLimit the vertices are shifted by the
            // bounding-box midpoint.
            gPoint midp = BoundingBox.MidPoint;
            if (render.GlobalProperties.OpenglCoordCorrectionLimit != 0 &&
                  midp.Distance3D(new gPoint()) < render.GlobalProperties.OpenglCoordCorrectionLimit)
                midp = null;
            // Building the mesh arrays here is a side effect of the test. DrawMeshes only reads
            // _meshes and fails when it is null, so this call must come first.
            if (getMeshes(render, meshtype, midp, (int)render.GlobalProperties.MeshDrawFaces) == null)
                return false;
            return true;
        }
        /// <summary>
        /// Renders an polyface using the OpenGL method.
        /// </summary>
        /// <param name="render">The <see cref="vdRender"/> renderer.</param>
        /// <returns>Repeat the draw after the unmanaged call.</returns>
        unsafe vdRender.DrawStatus Render.IPolyface.DrawMeshes(vdRender render)
        {
            if (MeshDrawType == MeshType.COMPLEX)
                return vdRender.DrawStatus.Failed;
            if (render.IsCreatingList)
                return vdRender.DrawStatus.Failed;
            if (render == null || render is RenderSelect)
                return vdRender.DrawStatus.Failed;
            vdrawglRender glenderer = render.ActiveRender as vdrawglRender;
            if ((glenderer == null) || (render is RenderSelect))
                return vdRender.DrawStatus.Failed;
            if (_meshes == null)
                return vdRender.DrawStatus.Failed;
            // The polygon-mode overwrite forces wire (1) or gradient (2) fill for this polyface
            // only. It is reset to -1 after the loop, so it does not carry over to later entities.
            if ((Draw3DFlag & Draw3DFlagEnum.DrawWire) != 0)
                vdgl.PolygonModeOverWrite(glenderer.vdContext, 1);
            else
            {
                if (GradientColors.Count > 0)
                    vdgl.PolygonModeOverWrite(glenderer.vdContext, 2);
            }
            foreach(ELEMENT_MESH mesh in _meshes)
            {
                // The arrays are pinned only for the duration of the native call. A null colour,
                // texture or edge-flag array gives a zero pointer, which means the data is absent.
                fixed(double *m1=mesh.verts,m2=mesh.normals,m3=mesh.colors,m4=mesh.textures)
                {
                    IntPtr ptr = new IntPtr(m1);
                    IntPtr ptr1 = new IntPtr(m2);
                    IntPtr ptr2 = new IntPtr(m3);
                    // When IgnoreForWireEdges is set, gradient colours are not passed for edge or
                    // wire drawing, so edges use the pen colour.
                    if (ptr2 != IntPtr.Zero && GradientColors.IgnoreForWireEdges)
                    {
                        if (render.IsDrawEdgeOn || (render.RenderMode == vdRender.Mode.Wire3d))
                        {
                            ptr2 = IntPtr.Zero;
                        }
                    }
                    IntPtr ptr3 = new IntPtr(m4);
                    fixed (byte *m6=mesh.edgeflags)
                    {
                        IntPtr ptr4 = new IntPtr(m6);
                        double[] m8 = new double[] { _meshes.midpoint.x, _meshes.midpoint.y, _meshes.midpoint.z };
                        vdgl.ElementDrawMesh(glenderer.vdContext, mesh.items, mesh.stride, m8, ptr, ptr1, ptr2, ptr3, ptr4);
                    }
                }
                // Drawing stops between batches when user input is pending. The remaining batches
                // are drawn on the next redraw.
                if (!render.IsMessageQueEmpty())
                    break;
            }
            vdgl.PolygonModeOverWrite(glenderer.vdContext, -1);
            return render.StatusDraw;
        }
        /// <summary>
        /// Flags to control Polyface
        /// </summary>
        /// <remarks>
        /// Polyface can have extenal created vertex declaration data that controls the way Polyface is drawn.
        /// This flasg follow this declration. 
        /// The External variables are normals, colors, texture coordinates, etc.
        /// </remarks>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Flag")]
        [GlobalizedDescription("Get/Set extra flags that controls polyface representation.")]
        [ScriptSerialize]
        public PolyFaceFlags Flag
        {
            get
            {
                return mFlag;
            }
            set
            {
                if (Flag.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Flag", value))
                    return;
                AddHistory("Flag", value);
                mFlag = value;
                RaiseOnAfterModify("Flag");
            }
        }

        /// <summary>
        /// Gets the drawing attributes at specified index depending on the drawing flags.
        /// </summary>
        /// <param name="index">The Index</param>
        /// <param name="render">The current renderer.</param>
        /// <returns>
        /// A vdGdiPenStyle structure contains the information according to the drawing flag provided for PFACE drawing
        /// </returns>
        public vdGdiPenStyle GetPenStyleAtIndex(int index, vdRender render)
        {
            // With MultiTexture, the face colour index selects a mapped image. Otherwise it is a
            // palette index, and out-of-range values give a pen style built from the renderer.
            if ((Flag & PolyFaceFlags.MultiTexture) != 0 && (index >= 0) && (MappedImages.Count > index))
            {
                return new vdGdiPenStyle
                {
                    color = render.PenStyle.color,
                    AlphaBlending = render.PenStyle.AlphaBlending,
                    MaterialBind = MappedImages[index].ImageBind
                };
            }
            if (render != null && index >= 0 && index < render.Palette.Count)
                return render.Palette[index];
            return new vdGdiPenStyle(render);
        }
        /// <summary>
        /// Determinse an hachs has multtexture feature.
        /// </summary>
        private bool isMultiTexture
        {
            get
            {
                return ((Flag & PolyFaceFlags.MultiTexture) != 0) && TexCoords != null && TexCoords.Count != 0 && MappedImages.Count != 0;
            }
        }
        /// <summary>
        /// Sorts an facelist depending on the Material.
        /// </summary>
        public void SortFaceList()
        {
            if (!isMultiTexture)
                return;
            // Faces are reordered by colour index, which under MultiTexture is the material index.
            // Each face's 8 texture doubles travel with it, so FaceList and TexCoords stay
            // aligned. Array.Sort is not stable, so the order among equal indices may change.
            int l = FaceList.Count / 5;
            object[] ll = new object[l];
            int[] sorter = new int[l];
            for (int i = 0; i < FaceList.Count; i += 5)
            {
                int index1 = i / 5;
                object[] ojl = new object[8 + 5];
                for (int h = 0; h < 5; h++)
                    ojl[h] = FaceList[i + h];
                for (int h = 5; h < 5 + 8; h++)
                    ojl[h] = TexCoords[(index1 * 8) + (h - 5)];
                ll[i / 5] = ojl;
                sorter[i / 5] = (int)ojl[4];
            }
            Array.Sort(sorter, ll);
            Int32Array il = new Int32Array();
            DoubleArray dl = new DoubleArray();
            for (int i = 0; i < ll.Length; i++)
            {
                object[] mm = ll[i] as object[];
                for (int h = 0; h < 5; h++)
                    il.AddItem((int)mm[h]);
                for (int h = 5; h < 5 + 8; h++)
                    dl.Add((double)mm[h]);
            }
            FaceList = il;
            TexCoords = dl;
            return;
        }

        bool ExplodeMultiTexture(vdEntities entities)
        {
            if (!isMultiTexture)
                return false;
            bool hasColor = GradientColors.Count > 0;
            bool hasColorIndex = hasColor && GradientColors.IsIndexed && GradientColors.Count == VertexList.Count;
            vdPolyface curface = null;
            Dictionary<int, int> equate = null;
            DoubleArray ras = null;
            var col = PenColor.SystemColor;
            for (int i = 0; i < FaceList.Count; i += 5)
            {
                int ind1 = i / 5;
                int v = FaceList[i + 4];
                // Consecutive faces with the same material index go into one polyface. The group
                // ends at the first face whose index differs, and that face is skipped rather than
                // starting a new group. Each group uses a single material image, so colour -1 is
                // written back into its faces.
                if (curface == null || (curface.FaceList[curface.FaceList.Count - 1] == v))
                {
                    if (curface == null)
                    {
                        ras = new DoubleArray();
                        equate = new Dictionary<int, int>();
                        curface = new vdPolyface();
                        curface.MatchProperties_base(this, null);
                        entities.AddItem(curface);
                        vdColor cl = new vdColor(col);
                        if (v >= 0 && v < MappedImages.Count)
                            cl.MaterialImage =MappedImages[v].MaterialImage ;
                        curface.PenColor = cl;
                    }
                    for (int o = 0; o < 4; o++)
                    {
                        // equate maps each signed original index to its new 1-based index. The
                        // same vertex with a different sign therefore becomes two vertices.
                        if (!equate.ContainsKey(FaceList[i + o]))
                        {
                            int ind = Math.Abs(FaceList[i + o]) - 1;
                            
                            
                            curface.VertexList.Add(VertexList[ind]);
                            equate.Add(FaceList[i + o], curface.VertexList.Count);
                            if(hasColorIndex)
                            {
                                curface.GradientColors.SetAt(ind,GradientColors.GetAt(ind,col));
                            }
                        }
                        curface.FaceList.AddItem(equate[FaceList[i + o]]);
                    }
                    curface.FaceList.AddItem(v);
                    for (int n = 0; n < 8; n++)
                    {
                        ras.Add(TexCoords[ind1 * 8 + n]);
                    }
                }
                else
                {
                    if (curface != null)
                    {
                        for(int o=0;o<curface.FaceList.Count;o+=5)
                        {
                            curface.FaceList[o + 4] = -1;
                        }
                        curface.TexCoords = ras;
                        if (hasColor && curface.GradientColors.Count == 0)
                            curface.GradientColors = GradientColors;
                    }
                    curface = null;
                }
            }
            if (curface != null)
            {
                for (int o = 0; o < curface.FaceList.Count; o += 5)
                {
                    curface.FaceList[o + 4] = -1;
                }
                curface.TexCoords = ras;
                if (hasColor && curface.GradientColors.Count == 0)
                    curface.GradientColors = GradientColors;
            }
            return true;
        }
        #endregion

        /// <summary>
        /// Returns a hash code for the current <see cref="vdFigure"/> compare with other
        /// figure instances. Compares that VertexList and FaceList are equal.
        /// </summary>
        /// <returns>An integer that represents te object as a hash.</returns>
        /// <remarks>
        /// Since this function is not unqiue enough it is used in conjuction with <see cref="vdFigure.CompareValues"/> 
        /// to calculate if an object achieves uniquneess.
        /// </remarks>
        public override int GetCompareHash()
        {
            int hash = 17;
            hash = hash * 23 + base.GetType().GetHashCode();
            var hashv = VertexList.GetCompareHashCode();
            // A zero sub-hash returns 0 for the whole object, so hash comparison is not used for
            // it.
            if (hashv == 0)
                return 0;
            hash = hash * 23 + hashv;
            hashv = FaceList.GetCompareHashCode();
            if (hashv == 0)
                return 0;
            hash = hash * 23 + hashv;

            return hash;
        }
    }
}
