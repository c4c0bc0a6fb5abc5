/*
 * A three-dimensional point with double coordinates, exposed to COM and usable from code through
 * its members and operators. The arithmetic operators and static helpers build new points and
 * leave their operands unchanged, while SetValue, Offset, CopyFrom and SetOffsetFrom change this
 * instance in place. Text round-trips as comma-separated "x,y,z" through ToString and FromString,
 * and field storage goes through Serialize and DeSerialize under the names X, Y and Z. Equality is
 * exact; the AreEqual overloads compare with a tolerance or by rounding, and Compare orders points
 * by their distance from the origin.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections.Generic;
namespace MiviTro.Geometry
{
  [ClassInterface(ClassInterfaceType.None)]
  [GuidAttribute("63AFA2D7-E1E7-43b2-896D-840D558D0FAD")]
  [ComVisible(true)]
  [ComDefaultInterface(typeof(IgPoint))]
  [System.ComponentModel.TypeConverterAttribute(typeof(gPointTypeConverter))]
  [Serializable]
  public class gPoint : Serialize.IVDSerialise, Serialize.IFromString, ICloneable, IgPoint, IDisposable, IComparer<gPoint>
  {
      public const string classname = "gPoint";
    private double _x;
    private double _y;
    private double _z;
    public virtual void Dispose()
    {
    }
    /// <summary>
    /// Builds a new point from x and y with z set to 0, so changes to the result never reach this
    /// point.
    /// </summary>
    public gPoint Point2d
    {
        get
        {
            return new gPoint(this.x,this.y);
        }
    }
    #region Public Properties
    public double x
    {
      get
      {
        return this._x;
      }
      set
      {
        this._x = value;
      }
    }
    public double y
    {
      get
      {
        return this._y;
      }
      set
      {
        this._y = value;
      }
    }
    public double z
    {
      get
      {
        return this._z;
      }
      set
      {
        this._z = value;
      }
    }
    /// <summary>
    /// Maps index 0, 1 and 2 to x, y and z; any other index throws ArgumentOutOfRangeException.
    /// </summary>
    public double this[int index]
    {
      get
      {
        switch (index)
        {
          case 0:
            return this.x;
          case 1:
            return this.y;
          case 2:
            return this.z;
          default:
            throw new ArgumentOutOfRangeException("gPoint:(index < 0 || index >= 3)");
        }
      }
      set
      {
        switch (index)
        {
          case 0:
            this.x = value;
            return;
          case 1:
            this.y = value;
            return;
          case 2:
            this.z = value;
            return;
          default:
            throw new ArgumentOutOfRangeException("gPoint:(index < 0 || index >= 3)");
        }
      }
    }
    #endregion
    #region Constructors
    public gPoint()
    {
      this.x= 0;
      this.y = 0;
      this.z = 0;
    }
    public gPoint(double X)
    {
      this.x = X;
      this.y = 0;
      this.z = 0;
    }
    public gPoint(double X, double Y)
    {
      this.x = X;
      this.y = Y;
      this.z = 0;
    }
    public gPoint(double X, double Y, double Z)
    {
      this.x = X;
      this.y = Y;
      this.z = Z;
    }
    public gPoint(gPoint pt)
    {
      this.x = pt.x;
      this.y = pt.y;
      this.z = pt.z;
    }
    /// <summary>
    /// Z is added to pt.z rather than replacing it: pt (1,2,3) with Z = 4 gives (1,2,7).
    /// </summary>
    public gPoint(gPoint pt,double Z)
    {
      this.x = pt.x;
      this.y = pt.y;
      this.z = pt.z+Z;
    }
    #endregion
    #region IFromString Members
    /// <summary>
    /// A null string leaves the point unchanged. Missing trailing fields keep their current values,
    /// so "5" changes only x, and fields after the third are ignored. A piece that is not a number
    /// in the Activator number format makes double.Parse throw.
    /// </summary>
    public virtual void FromString(string str)
    {
      if (str==null) return;
      string[] subitems=str.Split(new char[] {','});
      if (subitems.Length!=0) this.x=double.Parse(subitems[0],MiviTro.Serialize.Activator.GetNumberFormat());
      if (subitems.Length>1) this.y=double.Parse(subitems[1],MiviTro.Serialize.Activator.GetNumberFormat());
      if (subitems.Length>2) this.z=double.Parse(subitems[2],MiviTro.Serialize.Activator.GetNumberFormat());
    }
    #endregion
    #region String representation
    public virtual string ToString(MiviTro.Serialize.Serializer serializer)
    {
      return ToString(serializer.DoublePrecisionFormat);
    }
    /// <summary>
    /// Uses eight decimal places, in the same comma layout that FromString reads back.
    /// </summary>
    public override string ToString()
    {
      return ToString("0.00000000");
    }
    public virtual string ToString(string format)
    {
      return MiviTro.Serialize.Serializer.DoubleToString(x, format) + "," +
        MiviTro.Serialize.Serializer.DoubleToString(y, format) + "," + 
        MiviTro.Serialize.Serializer.DoubleToString(z, format);
    }
    #endregion
    #region Object Specifics
    /// <summary>
    /// Combines the three coordinate hashes with the multipliers 17 and 23, so points equal under
    /// Equals hash alike; unchecked lets the arithmetic wrap instead of throwing.
    /// </summary>
    public override int GetHashCode()
    {
      unchecked
      {
        int hash = 17;
        hash = hash * 23 + x.GetHashCode();
        hash = hash * 23 + y.GetHashCode();
        hash = hash * 23 + z.GetHashCode();
        return hash;
      }
    }
    public override bool Equals(object obj)
    {
      if (obj == null)
        return false;

      gPoint gObj = obj as gPoint;
      return Equals(gObj);
    }
    /// <summary>
    /// Compares coordinates with exact ==, so values that differ only by rounding noise, and any
    /// NaN coordinate, are not equal; use AreEqual for tolerance.
    /// </summary>
    public virtual bool Equals(gPoint p)
    {
      if ((object)p == null)
        return false;
      return ((this.x == p.x) && (this.y == p.y) && (this.z == p.z));
    }
    /// <summary>
    /// The casts to object compare references, so the null checks do not call this operator again.
    /// The same reference, or two nulls, gives true.
    /// </summary>
    public static bool operator == (gPoint a, gPoint b)
    {
      if ((object)a == (object)b)
      {
        return true;
      }
      if ((object)a == null || (object)b == null)
        return false;
      return a.Equals(b);
    }
    public static bool operator != (gPoint obj1, gPoint obj2)
    {
      return (!(obj1 == obj2));
    }
    #endregion
    #region ICloneable Members
    /// <summary>
    /// Returns a new gPoint holding this point's three coordinates, filled in by CopyFrom.
    /// </summary>
    public virtual object Clone()
    {
      gPoint p = new gPoint();
      p.CopyFrom(this);
      return p;
    }
    #endregion
    /// <summary>
    /// Each axis is checked on its own with Globals.AreEqual, so the tolerance region is a box
    /// around the point, not a sphere.
    /// </summary>
    public bool AreEqual(gPoint pt,double Equality)
    {
      if (pt==null) return false;
      return AreEqual(pt.x,pt.y,pt.z,Equality);
    }
    public bool AreEqual(double ptx,double pty,double ptz,double Equality)
    {
      if (Globals.AreEqual(this.x,ptx,Equality) && Globals.AreEqual(this.y,pty,Equality)  && Globals.AreEqual(this.z,ptz,Equality)) return true;
      return false;
    }
    public bool AreEqual(gPoint pt)
    {
      if (pt == null) return false;
      return Globals.AreEqualPoint(this, pt);
    }
    /// <summary>
    /// Rounds each coordinate to decimalprecision digits before comparing: with 2, 1.234 and 1.2349
    /// both become 1.23 and match. Math.Round here rounds midpoints to the even digit.
    /// </summary>
    internal virtual bool  AreEqual(gPoint pt, int decimalprecision)
    {
      if (pt == null) return false;
      if (Math.Round(this.x, decimalprecision) == Math.Round(pt.x, decimalprecision) &&
          Math.Round(this.y, decimalprecision) == Math.Round(pt.y, decimalprecision) &&
          Math.Round(this.z, decimalprecision) == Math.Round(pt.z, decimalprecision)) 
          return true;
      return false;
    }
    public void SetValue(double Xvalue, double Yvalue, double Zvalue)
    {
      this.x = Xvalue;
      this.y = Yvalue;
      this.z = Zvalue;
    }
    /// <summary>
    /// A null source leaves this point unchanged.
    /// </summary>
    public void CopyFrom(gPoint p1)
    {
      if (p1 == null) return;
      this.x=p1.x;
      this.y=p1.y;
      this.z=p1.z;
    }
    #region Operators
    /// <summary>
    /// Takes the remainder axis by axis on a copy of p. An axis whose divisor
    /// Globals.AreEqualLength treats as zero keeps p's value: (7,5,3) % (2,0,2) gives (1,5,1). The
    /// remainder keeps the sign of the dividend.
    /// </summary>
    public static gPoint operator %(gPoint p,gPoint value)
    {
      gPoint pt=new gPoint(p);
      if (!Globals.AreEqualLength(value.x,0))
        pt.x%=value.x;
      if (!Globals.AreEqualLength(value.y,0))
        pt.y%=value.y;
      if (!Globals.AreEqualLength(value.z,0))
        pt.z%=value.z;
      return pt;
    }
    /// <summary>
    /// Dividing by 0 raises no exception; the coordinates become infinity or NaN as double
    /// arithmetic gives.
    /// </summary>
    public static gPoint operator / (gPoint p, double value)
    {
      gPoint pt=new gPoint();
      pt.x=p.x/value;
      pt.y=p.y/value;
      pt.z=p.z/value;
      return pt;
    }
    public static gPoint operator *(gPoint p, double value)
    {
      gPoint pt=new gPoint();
      pt.x=p.x*value;
      pt.y=p.y*value;
      pt.z=p.z*value;
      return pt;
    }
    public static gPoint operator +(gPoint p, gPoint pt)
    {
      gPoint pr=new gPoint();
      pr.x=p.x+pt.x;
      pr.y=p.y+pt.y;
      pr.z=p.z+pt.z;
      return pr;
    }
    public static gPoint operator -(gPoint p, gPoint pt)
    {
      gPoint pr=new gPoint();
      pr.x=p.x-pt.x;
      pr.y=p.y-pt.y;
      pr.z=p.z-pt.z;
      return pr;
    }
    public static gPoint operator *(double value, gPoint p)
    {
      gPoint pt=new gPoint();
      pt.x=p.x*value;
      pt.y=p.y*value;
      pt.z=p.z*value;
      return pt;
    }
    #endregion
    #region Points Utilities
    /// <summary>
    /// Sets this point to origin plus vec scaled by length. vec is used as given, so length is a
    /// true distance only when vec has unit length.
    /// </summary>
    public void SetOffsetFrom(gPoint origin, Vector vec, double length )
    {
      this.x=origin.x+vec.x*length;
      this.y=origin.y+vec.y*length;
      this.z=origin.z+vec.z*length;
    }
    public void Offset(double offx,double offy,double offz)
    {
      this.x+=offx;
      this.y+=offy;
      this.z+=offz;
    }
    /// <summary>
    /// Subtracts this point from other and normalizes the result, giving a unit vector pointing
    /// from this point toward other.
    /// </summary>
    public Vector Direction(gPoint other)
    {
      Vector vec=new Vector(other-this);
      vec.Normalize();
      return vec;
    }
    public virtual double DistanceSquared( gPoint other )
    {
      double dx=other.x-this.x;
      double dy=other.y-this.y;
      double dz=other.z-this.z;
      return dx*dx+dy*dy+dz*dz;
    }
    public virtual double Distance3D( gPoint other)
    {
      return Math.Sqrt(this.DistanceSquared(other));
    }
    /// <summary>
    /// Uses only x and y; z is ignored.
    /// </summary>
    public virtual double Distance2D(gPoint pt)
    {
        return Math.Sqrt((this.x - pt.x) * (this.x - pt.x) + (this.y - pt.y) * (this.y - pt.y));
    }
    /// <summary>
    /// Normalizes the angle with Globals.FixAngle, then steps dst along it in the XY plane. A new
    /// point is returned, z is copied, and this point is not changed.
    /// </summary>
    public gPoint Polar(double ang, double dst)
    {
      ang=MiviTro.Geometry.Globals.FixAngle(ang);
      return new gPoint(Globals.Cos(ang)*dst+this.x,Globals.Sin(ang)*dst+this.y,this.z);
    }
    public double GetAngle(gPoint pt)
    {
      return  MiviTro.Geometry.Globals.GetAngle(this,pt);
    }
    public static gPoint Translate(gPoint pt,double dx,double dy,double dz)
    {
      return new gPoint(pt.x+dx,pt.y+dy,pt.z+dz);
    }
    public double DistanceFromLine(gPoint p1, gPoint p2)
    {
      return Globals.distPointFromLine(this, p1, p2);
    }
    public static gPoint Polar(gPoint pt, double ang, double dst)
    {
      ang = Globals.FixAngle(ang);
      return new gPoint(Globals.Cos(ang) * dst + pt.x, 
                        Globals.Sin(ang) * dst + pt.y,
                        pt.z);
    }
    public static double DistanceSquared(gPoint fromThis, gPoint toThis)
    {
      double dx=toThis.x-fromThis.x;
      double dy=toThis.y-fromThis.y;
      double dz=toThis.z-fromThis.z;
      return dx*dx+dy*dy+dz*dz;
    }
    public static double Distance3D(gPoint fromThis, gPoint toThis)
    {
      return Math.Sqrt(DistanceSquared(fromThis,toThis));
    }
    public static double Distance2D(gPoint fromThis, gPoint toThis)
    {
        return Math.Sqrt((fromThis.x - toThis.x) * (fromThis.x - toThis.x) + (fromThis.y - toThis.y) * (fromThis.y - toThis.y));
    }
    /// <summary>
    ///  (p1.x+p2.x)/2.0,(p1.y+p2.y)/2.0,(p1.z+p2.z)/2.0
    /// </summary>
    public static gPoint MidPoint(gPoint p1, gPoint p2)
    {
      return new gPoint((p1.x+p2.x)/2.0,(p1.y+p2.y)/2.0,(p1.z+p2.z)/2.0);
    }
    #endregion
    #region IVDSerialise Members
    /// <summary>
    /// Writes the coordinates under the names X, Y and Z, which DeSerialize matches.
    /// </summary>
    public virtual void Serialize(Serialize.Serializer serializer)
    {
      serializer.Serialize(this.x,"X");
      serializer.Serialize(this.y,"Y");
      serializer.Serialize(this.z,"Z");
    }
    /// <summary>
    /// Each recognized name casts value to double and returns true; an unknown name returns false
    /// and changes nothing.
    /// </summary>
    public virtual bool DeSerialize(Serialize.DeSerializer deserializer,string fieldname,object value)
    {
      switch(fieldname)
      {
        case "X":this.x=(double)value;return true;
        case "Y":this.y=(double)value;return true;
        case "Z":this.z=(double)value;return true;
      }
      return false;
    }
    #endregion
    #region IComparer<gPoint> Members
    /// <summary>
    /// Shared origin used only as the reference point in Compare; it is never modified here.
    /// </summary>
    private static readonly gPoint zero=new gPoint();
    /// <summary>
    /// Orders points by distance from the origin, so different points at the same distance, such as
    /// (1,0,0) and (0,1,0), compare as 0. Identical references, including two nulls, return 0
    /// before any distance is computed.
    /// </summary>
    public int Compare(gPoint x, gPoint y)
    {
      if ((object)x == (object)y) return 0;
      double dst=x.Distance3D(zero)-y.Distance3D(zero);
      if (dst == 0) return 0;
      if (dst > 0) return 1;
      return -1;
    }
    #endregion
  }
}
