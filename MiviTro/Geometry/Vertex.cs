/*
 * Adds a bulge value to a gPoint so a polyline vertex can carry it, and lets property editors show
 * and edit a vertex as comma-separated text. The converter looks for IUnits on the edited
 * instance, or on the first element of an edited array, to format and parse x, y and z as lengths,
 * falling back to LUnits.DefaultTypeConverter. Vertex keeps the bulge in equality, hashing,
 * copying, text and serialization, so two vertices at one point with different bulges are
 * distinct.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;

namespace MiviTro.Geometry
{
	public class VertexTypeConverter : System.ComponentModel.TypeConverter
	{
		/// <summary>
		/// Hook for subclasses to swap in other length units; here the units pass through
		/// unchanged.
		/// </summary>
		protected virtual LUnits getLunits(LUnits inputUnits)
		{
			return inputUnits;
		}

		public override bool CanConvertTo(System.ComponentModel.ITypeDescriptorContext context, Type destinationType)
		{
			// Without a context, the converter declines string conversion in both directions.
			if (context == null)
				return false;

			if (destinationType == typeof(String))
			{
				return true;
			}

			return base.CanConvertTo(context, destinationType);
		}

		public override object ConvertTo(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, Object value, Type destinationType)
		{
			if (value is Vertex)
			{
				try
				{
					Vertex v = (Vertex)value;
					IUnits units = null;
					if (context != null)
					{
						// With several objects selected the instance is an array, and only its
						// first element supplies the units.
						if (context.Instance is Array)
						{
							units = (((object[])context.Instance)[0] as IUnits);
						}
						else
							units = (context.Instance as IUnits);
					}
					string str;
					if (units != null && units.lunits != null)
					{
						var lunits = getLunits(units.lunits);
						// The bulge follows z, separated by a comma. The
						// result is four fixed decimals of the bulge.
						str =
							 lunits.FormatLength(v.x) + "," +
							 lunits.FormatLength(v.y) + "," +
							 lunits.FormatLength(v.z) + "," + lunits.FormatDecimalPrecision(v.Bulge, 4);
					}
					else
					{
						// Without units on the instance, the default converter units format the
						// same four fields.
						var lunits = getLunits(LUnits.DefaultTypeConverter);
						str =
							lunits.FormatLength(v.x) + "," +
							lunits.FormatLength(v.y) + "," +
							lunits.FormatLength(v.z) + "," +
							lunits.FormatDecimalPrecision(v.Bulge, 4);
					}
					return str;
				}
				catch
				{
					throw new ArgumentException("Can not convert '" + (string)value + "' to type Vertex");
				}
			}
			return base.ConvertTo(context, culture, value, destinationType);
		}

		public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, Type sourceType)
		{
			if (context == null)
				return false;

			if (sourceType == typeof(String))
			{
				return true;
			}
			return base.CanConvertFrom(context, sourceType);
		}

		public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
		{
			if (value is String)
			{
				try
				{
					Vertex p = new Vertex();
					IUnits units = null;
					if (context != null)
					{
						if (context.Instance is Array)
						{
							units = (((object[])context.Instance)[0] as IUnits);
						}
						else
							units = (context.Instance as IUnits);
					}
					if (units != null && units.lunits != null)
					{
						var lunits = getLunits(units.lunits);
						// Fields map by position to x, y, z and bulge. Missing trailing fields
						// keep the new Vertex's values, so "1,2,3" gives bulge 0.
						string[] t = ((string)value).Split(new char[] { ',' });
						if (t.Length > 0)
							p.x = lunits.LengthFromString(t[0]);
						if (t.Length > 1)
							p.y = lunits.LengthFromString(t[1]);
						if (t.Length > 2)
							p.z = lunits.LengthFromString(t[2]);
						// The bulge is parsed as a plain number with the serializer's number
						// format, not through the length units.
						if (t.Length > 3)
							p.Bulge = double.Parse(t[3], MiviTro.Serialize.Activator.GetNumberFormat());
					}
					else
					{
						var lunits = getLunits(LUnits.DefaultTypeConverter);
						string[] t = ((string)value).Split(new char[] { ',' });
						if (t.Length > 0)
							p.x = lunits.LengthFromString(t[0]);
						if (t.Length > 1)
							p.y = lunits.LengthFromString(t[1]);
						if (t.Length > 2)
							p.z = lunits.LengthFromString(t[2]);
						if (t.Length > 3)
							p.Bulge = double.Parse(t[3], MiviTro.Serialize.Activator.GetNumberFormat());
					}
					return p;
				}
				catch
				{
					// Any parse failure surfaces as NotSupportedException naming the input text.
					throw new NotSupportedException("Can not convert '" + (string)value + "' to type Vertex");
				}
			}
			return base.ConvertFrom(context, culture, value);
		}




	}


	/// <summary>
	/// Implements the Vertex class. A vector with vertex Bulge coordinates
	/// To store values of a polyline
	/// </summary>
	[System.ComponentModel.TypeConverter(typeof(VertexTypeConverter))]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IVertex))]
	[ComVisible(true), Guid("A4E03632-33EE-4a58-A2EE-38CB09E269D6")]
	public class Vertex : gPoint, IVertex
	{
	    public const string classname = "Vertex";
		private double m_Bulge;

		/// <summary>
		/// Vertex constructor
		/// </summary>
		/// <param name="vertexpoint">gPoint:Coordinates of the vertex </param>
		/// <param name="bulge">double:Bulfge of the vertex</param>
		public Vertex(gPoint vertexpoint, double bulge)
			: base(vertexpoint)
		{
			m_Bulge = bulge;
		}

		/// <summary>
		/// Creates new Vertex from this point
		/// </summary>
		/// <param name="vertex"></param>
		public Vertex(Vertex vertex)
		{
			// Resolves to CopyFrom(Vertex), so the bulge is copied too; a null argument leaves the
			// defaults.
			this.CopyFrom(vertex);
		}

		/// <summary>
		/// Vertex constructor
		/// </summary>
		/// <param name="vertexpoint">gPoint:Coordinates of the vertex </param>
		public Vertex(gPoint vertexpoint)
			: base(vertexpoint)
		{
			m_Bulge = 0;
		}

		public Vertex(double x, double y, double z, double bulge)
			: base(x, y, z)
		{
			m_Bulge = bulge;
		}

		public Vertex(double x, double y, double z)
			: base(x, y, z)
		{
			m_Bulge = 0;
		}

		/// <summary>
		/// Deafult constructor for Vertex	
		/// </summary>
		public Vertex()
		{
			m_Bulge = 0;
		}


		/// <summary>
		/// Gets and sets the bulge of this vertex.
		/// </summary>
		[ScriptSerialize(0.0)]
		public double Bulge
		{
			get { return m_Bulge; }
			set { m_Bulge = value; }
		}


		/// <summary>
		/// Gets the vertex piont as gPoint.
		/// </summary>
		public gPoint VertexPoint
		{
			get
			{
				// Returns this same object, so changes made through it change the vertex; AsgPoint
				// gives an independent copy without the bulge.
				return this;
			}
		}

		public gPoint AsgPoint()
		{
			return new gPoint(this.VertexPoint);
		}

		/// <summary>
		/// Parses up to four comma-separated numbers in the serializer's number format. A null
		/// string changes nothing, and missing fields keep their current values.
		/// </summary>
		public override void FromString(string str)
		{
			if (str == null)
				return;
			string[] t = str.Split(new char[] { ',' });
			if (t.Length > 0)
				x = double.Parse(t[0], MiviTro.Serialize.Activator.GetNumberFormat());
			if (t.Length > 1)
				y = double.Parse(t[1], MiviTro.Serialize.Activator.GetNumberFormat());
			if (t.Length > 2)
				z = double.Parse(t[2], MiviTro.Serialize.Activator.GetNumberFormat());
			if (t.Length > 3)
				m_Bulge = double.Parse(t[3], MiviTro.Serialize.Activator.GetNumberFormat());
		}


		public override string ToString(string format)
		{
			return base.ToString(format) + " ," + MiviTro.Serialize.Serializer.DoubleToString(this.m_Bulge, format);
		}

		public override object Clone()
		{
			Vertex v = new Vertex();
			v.CopyFrom(this);
			return v;
		}

		public override int GetHashCode()
		{
			// Mixes the point hash with the bulge hash, in line with Equals comparing the bulge as
			// well.
			return (unchecked((17 * 23) + base.GetHashCode())) * 23 + this.m_Bulge.GetHashCode();
		}

		public override bool Equals(object obj)
		{
			if (obj == null)
				return false;
			// A non-Vertex argument becomes null through the as cast and compares unequal.
			Vertex p = obj as Vertex;
			return this.Equals(p);

		}

		public bool Equals(Vertex p)
		{
			if ((object)p == null)
				return false;
			// Exact comparison with no tolerance; the AreEqual overloads give tolerant checks.
			return (x == p.x) && (y == p.y) && (z == p.z) && (m_Bulge == p.m_Bulge);
		}

		public static bool operator ==(Vertex a, Vertex b)
		{
			// If both are null, or both are same instance, return true.
			if (System.Object.ReferenceEquals(a, b))
			{
				return true;
			}

			// If one is null, but not both, return false.
			if (((object)a == null) || ((object)b == null))
			{
				return false;
			}

			// Return true if the fields match:
			return a.Equals(b); ;
		}

		public static bool operator !=(Vertex obj1, Vertex obj2)
		{
			return (!(obj1 == obj2));
		}


		/// <summary>
		/// The same tolerance applies to the bulge as to the coordinates.
		/// </summary>
		public bool AreEqual(Vertex pt, double Equality)
		{
			return pt != (Vertex)null &&
				Globals.AreEqual(x, pt.x, Equality) &&
				Globals.AreEqual(y, pt.y, Equality) &&
				Globals.AreEqual(z, pt.z, Equality) &&
				Globals.AreEqual(m_Bulge, pt.Bulge, Equality);
		}

		/// <summary>
		/// Rounds each value to decimalprecision places before comparing. So 1.000 and 1.0049 match
		/// at two places, while 1.0049 and 1.0051 do not, since they round to 1.00 and 1.01.
		/// </summary>
		internal bool AreEqual(Vertex pt, int decimalprecision)
		{
			return pt != (Vertex)null &&
				Math.Round(x, decimalprecision) == Math.Round(pt.x, decimalprecision) &&
				Math.Round(y, decimalprecision) == Math.Round(pt.y, decimalprecision) &&
				Math.Round(z, decimalprecision) == Math.Round(pt.z, decimalprecision) &&
				Math.Round(m_Bulge, decimalprecision) == Math.Round(pt.m_Bulge, decimalprecision);
		}


		/// <summary>
		/// Check if this instance point is equal (absolute precision) to Parameter pt
		/// </summary>
		public bool AreEqual(Vertex pt)
		{
			// Coordinates use gPoint's own comparison, and the bulge uses
			// Globals.DefaultBulgeEquality.
			return pt != (Vertex)null &&
				base.AreEqual(pt) &&
				Globals.AreEqual(m_Bulge, pt.Bulge, Globals.DefaultBulgeEquality);
		}

		/// <summary>
		/// Sets the value of this vertex.
		/// </summary>
		public void SetValue(double Xvalue, double Yvalue, double Zvalue, double bulge)
		{
			x = Xvalue;
			y = Yvalue;
			z = Zvalue;
			m_Bulge = bulge;
		}

		/// <summary>
		/// Copy From
		/// </summary>
		public void CopyFrom(Vertex p1)
		{
			// A null source leaves this vertex unchanged.
			if (p1 == (Vertex)null)
				return;
			x = p1.x;
			y = p1.y;
			z = p1.z;
			m_Bulge = p1.Bulge;
		}

		#region IVDSerialise Members

		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			// A zero bulge is not written, so DeSerialize never sees the field and the bulge keeps
			// its value. That value is 0 for a new vertex, matching the ScriptSerialize(0.0)
			// default.
			if (m_Bulge != 0)
				serializer.Serialize(m_Bulge, "Bulge");
		}

		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			// The base class gets first claim on every field, so only a field it rejects can be
			// read as Bulge; any other unknown name returns false.
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			if (fieldname == "Bulge")
				m_Bulge = (double)value;
			else
				return false;
			return true;
		}
		#endregion

	}

}
