/*
 * Gives COM clients a matrix object whose elements are read and written through a two-index short
 * indexer, exported as the parameterised Item property. The transform methods return void, so any
 * effect they have is on this matrix. Mult combines it with another vdmatrix, and TransformPt
 * applies it to a point passed as a VARIANT.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo;

/// <summary>
/// The automation interface of vdmatrix: the members its wrapper class cvdmatrix offers to COM clients.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface vdmatrix
{
    object WrapperObject { get; }
    int objectptr { get; }
    double this[short Index0, short Index1] { get; set; }
    void Init();
    void RotateX(double rotvalue);
    void RotateY(double rotvalue);
    void RotateZ(double rotvalue);
    void Translate(double dx, double dy, double dz);
    void ScaleMatrix(double xvalue, double yvalue, double zvalue);
    void Mult(IxveVo.vdmatrix mat);
    void Inverse();
    IxveVo.vdxyz Rotations { get; }
    void ExtrudeMatrix(double extrutionX, double extrutionY, double extrutionZ);
    object TransformPt(object point);
    object MatrixProperties { get; }
    System.Collections.IEnumerator GetEnumerator();
    string ObjectType { get; }
}
