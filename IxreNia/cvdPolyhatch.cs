/*
 * Presents a polyhatch's boundaries to COM callers as polylines, one per vdCurves entry in
 * PolyCurves. The indexer, Count and enumeration first call ConvertCurvesToPolylines, which runs
 * PolyCurves.MakeHatchValid when any boundary is not a single vdPolyline, so reading them can
 * rework the hatch. AddPolyPath appends a one-polyline boundary with a union or difference
 * operation. CombineList reads or rewrites those operations as integer codes, one per boundary in
 * PolyCurves order.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.Exceptions;
using MiviTro.Geometry.GpcWrapper;

namespace IxreNia
{
    /// <summary>
    /// IvdPolyhatch2 Wrapper Object
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [System.Runtime.InteropServices.GuidAttribute("563188D5-2FD1-4c99-87A0-879C2134F62C")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdPolyhatch))]
    public class cvdPolyhatch : cvdFillFigure, IxveVo.vdPolyhatch, IEnumerable
    {
        internal MiviTro.Professional.vdFigures.vdPolyhatch Wrapper
        {
            get { return (MiviTro.Professional.vdFigures.vdPolyhatch)this.mObj; }
        }
        internal cvdPolyhatch(vdPolyhatch wrapObj)
        {
            this.mObj = wrapObj;
        }
        /// <summary>
        /// Gets or sets the extrusion vector.
        /// </summary>
        /// <value>The extrusion vector.</value>
        public override object ExtrusionVector
        {
            get { return Variants.GPoint2Variant(this.Wrapper.ExtrusionVector); }
            set { this.Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value)); }
        }
        /// <summary>
        /// Gets or sets the thickness of a figure.
        /// </summary>
        /// <value>The thickness.</value>
        public override double Thickness
        {
            get { return this.Wrapper.Thickness; }
            set { this.Wrapper.Thickness = value; }
        }

        /// <summary>
        /// Scans every boundary and sets doDrift when one holds more or fewer than one curve, or
        /// when its first curve is not a vdPolyline, such as a boundary built from an arc and a
        /// line. MakeHatchValid then runs once for the whole collection. Callers afterwards read
        /// curves[0] as a vdPolyline.
        /// </summary>
        void ConvertCurvesToPolylines()
        {
            bool doDrift = false;
            foreach (vdCurves curves in this.Wrapper.PolyCurves)
            {
                if (curves.Count != 1 || !(curves[0] is vdPolyline)) doDrift = true;
            }
            if (doDrift) this.Wrapper.PolyCurves.MakeHatchValid();
        }
        /// <summary>
        /// External Boundaries and islands as polylines
        /// </summary>
        public IxveVo.vdPolyline this[int Index]
        {
            get
            {
                ConvertCurvesToPolylines();
                // A new wrapper is created on every access, around the first curve of boundary
                // Index.
                return new cvdPolyline(this.Wrapper.PolyCurves[Index][0] as vdPolyline);
            }
        }


        public int Count
        {
            get
            {
                ConvertCurvesToPolylines();
                return this.Wrapper.PolyCurves.Count;
            }
        }

        /// <summary>
        /// A CombineMode of 0 gives Union and any other value gives Difference. The returned
        /// wrapper holds the same vdPolyline that was added to the hatch, so later edits through it
        /// change this boundary.
        /// </summary>
        public IxveVo.vdPolyline AddPolyPath(int CombineMode, object VertexArray)
        {
            vdCurves curvePath = new vdCurves();
            this.Wrapper.PolyCurves.AddItem(curvePath);
            vdPolyline polyline = new vdPolyline();
            polyline.VertexList.AddRange(Variants.Variant2GPoints(VertexArray));
            curvePath.AddItem(polyline);
            curvePath.Operation = CombineMode == 0 ? ClippingOperation.Union : ClippingOperation.Difference;
            return new cvdPolyline(polyline) as IxveVo.vdPolyline;
        }
        /// <summary>
        /// Deletes all boundaries
        /// </summary>
        public void EraseAll()
        {
            this.Wrapper.PolyCurves.RemoveAll();
        }

        public object CombineList
        {
            get
            {
                Int32Array list = new Int32Array();
                int combineMode = 1;
                foreach (vdCurves boundary in this.Wrapper.PolyCurves)
                {
                    // Union is reported as 1 and any other operation as 16. The setter maps only 1
                    // back to Union, so a list read here and written back keeps every operation.
                    // For example, an outer boundary with one island reads as [1, 16].
                    combineMode = (boundary.Operation == ClippingOperation.Union) ? 1 : 16;
                    list.AddItem(combineMode);
                }
                return Variants.Int32Array2Variant(list);
            }
            set
            {
                Int32Array list = Variants.Variant2Int32Array(value);
                // Codes are applied by position, so the array must hold exactly one entry per
                // boundary.
                if (list.Count != this.Wrapper.PolyCurves.Count)
                    throw new Exception("Wrong Number of ellemts in array.");
                int i = 0;
                foreach (vdCurves boundary in this.Wrapper.PolyCurves)
                {
                    boundary.Operation = (list[i] == 1) ? ClippingOperation.Union : ClippingOperation.Difference;
                    i++;
                }
            }
        }

        /// <summary>
        /// The enumerator.
        /// </summary>
        /// <returns></returns>
        public IEnumerator GetEnumerator()
        {
            ConvertCurvesToPolylines();
            int i = 0;
            // The wrappers are built into a snapshot array up front, so boundaries added or
            // removed after this call do not appear in the returned enumerator.
            Array obj = Array.CreateInstance(typeof(object), this.Wrapper.PolyCurves.Count);
            foreach (vdCurves curves in this.Wrapper.PolyCurves)
            {
                object newPoly = new cvdPolyline(curves[0] as vdPolyline);
                obj.SetValue(newPoly, i);
                i++;
            }
            return obj.GetEnumerator();
        }
    }
}
