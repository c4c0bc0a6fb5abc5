/*
 * Maps drawing (world) coordinates to latitude/longitude and back, and reads GPS receiver fixes
 * from NMEA text. A GPS_MAP parses a projection text into an ELLIPSOID. Through two delegates it
 * picks either transverse Mercator (UTM-zone) or spherical Mercator formulas, and it fits a
 * similarity matrix from two world points with known positions. Conversions run world → matrix →
 * inverse projection, or forward projection → inverse matrix → world. The ellipsoid's zcm is
 * shared state: the fit writes the mean reference longitude into it, and later conversions read it
 * to choose the zone. GEO_MAP_DICT loads named projections from a file when the GPS class is
 * initialized, and Receiver parses buffered serial text and raises an event when the fix moves.
 */
using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using System.IO;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Serialize;
using System.Windows.Forms.Design;
using System.ComponentModel;
namespace MiviTro.Geometry
{
	#region GPS class
	/// <summary>
	/// Provide GPS utilities realted to Latitude,Longitude.
	/// The main usage relates to the interopeability of the miviTro
	/// rendering engines.
	/// </summary>
	public static class GPS
	{
		#region delegates definitions
		/// <summary>
		/// Both delegate types share the (ellipsoid, position) signature, so a GPS_MAP can hold
		/// either the ellipsoidal or the spherical formulas and swap them in Init without changing
		/// its callers.
		/// </summary>
		private delegate GPS_UTM_POSITION LatitudeLongitudeToNorthingEastingDelegate(ELLIPSOID ellipsoid, GPS_POSITION pos);
		private delegate GPS_POSITION NorthingEastingToLatitudeLongitudeDelegate(ELLIPSOID ellipsoid, GPS_UTM_POSITION pos);
		#endregion
		#region static variables
		/// <summary>
		/// The predefined geomap collection.
		/// </summary>
		public static GEO_MAP_DICT GeoMapDictionary = new GEO_MAP_DICT();
		#endregion
		#region private classes
		/// <summary>
		/// Holds the ellipsoid and projection parameters a GPS_MAP converts with. flat is the
		/// inverse flattening (1/f), and a value near zero marks a sphere. zcm is the working
		/// central meridian in degrees, which GPS_MAP overwrites whenever it fits reference points.
		/// </summary>
		class ELLIPSOID:IFromString
		{
			#region static variablkes
			/// <summary>
			/// GPS_MAP assigns this shared instance only as a placeholder, because Init then
			/// replaces it with a new instance from FromStringEX, so the zcm writes in GPS_MAP land
			/// on that per-map instance.
			/// </summary>
			internal static ELLIPSOID WGS_84=new ELLIPSOID() ;//static WGS-84 ellipsoid implemenation.
			#endregion variablkes
			#region implementation members
			internal double axis = 6378137;
			internal double flat = 298.25722356300003;
			internal double ScaleFactorK0 = 1;
			internal double  zcm;
			internal double LatitudeOrigin, FalseEastingAtOrigin, FalseNorthingAtOrigin;
			#endregion implementation members
			#region public and internal methods
			/// <summary>
			/// Semi-minor axis b = a(1 − 1/flat). Example: a = 6378137 with the default flat gives
			/// b ≈ 6356752. A flat within 1e-8 of zero is treated as a sphere, with b = a.
			/// </summary>
			internal double axis_b
			{
				get
				{
					if (Globals.AreEqual(flat, 0, 1.0E-8))
						return axis;
					return (axis * (1.0 - 1.0 / flat));
				}
			}
			/// <summary>
			/// Returns the ratio b²/a²; the conversions use 1 − eccent as e², the first
			/// eccentricity squared. A sphere gives exactly 1.
			/// </summary>
			internal double eccent
			{
				get
				{
					if (Globals.AreEqual(flat, 0, 1.0E-8))
						return 1;
					return (Math.Pow(axis_b, 2) / Math.Pow(axis, 2));
				}
			}
			/// <summary>
			/// Exact comparison with 1, which the flat≈0 branch of eccent produces; a usual inverse
			/// flattening gives a ratio below 1 and selects the ellipsoidal formulas.
			/// </summary>
			internal bool IsSpherical
			{
				get
				{
					return eccent == 1;
				}
			}
			#endregion

			#region internal static methods
			/// <summary>
			/// Parses PROJCS-style text. The three comma tokens inside the first SPHEROID[...] give
			/// name, semi-major axis and inverse flattening, and each two-token PARAMETER[...]
			/// supplies one value, matched case-insensitively. Defaults are axis 6378137 and flat
			/// 0, so a null, empty or SPHEROID-less string yields a sphere. So does a spheroid
			/// bracket that does not split into exactly three tokens, and in that case no
			/// parameters are read.
			/// </summary>
			internal static ELLIPSOID FromStringEX(string str)
			{
				if (str == null) str = "";
				double axis = 6378137;
				double flat = 0;
				double ScaleFactorK0 = 1;
				double LatitudeOrigin=0, FalseEastingAtOrigin=0, FalseNorthingAtOrigin=0;
				double Central_Meridian=0;

				int i=str.IndexOf("SPHEROID");
				if (i>=0)
				{
					i=str.IndexOf("[",i);
					if (i>=0)
					{
						int j=str.IndexOf("]",i);
						if (j>=0)
						{
							// Example: SPHEROID["GRS80", 6378137, 298.257222101] splits into three
							// tokens. Token 0, the quoted name, is ignored, and double.Parse
							// accepts the leading spaces on the numbers.
							string[] tokens=str.Substring(i+1,j-i-1).Split(new char[]{','});
							if (tokens!=null && tokens.Length==3)//spheroid
							{
								axis=double.Parse(tokens[1],Activator.GetNumberFormat());
								flat=double.Parse(tokens[2],Activator.GetNumberFormat());

								//find the rest
								MiviTro.Generics.vdArray<string[]> tokenArray=new MiviTro.Generics.vdArray<string[]>();
								// The PARAMETER scan restarts at the start of the whole text.
								// After each match i sits on the bracket, so the next IndexOf
								// finds the following PARAMETER, and the loop ends when none
								// remain.
								i=0;
								while (i>=0)
								{
									i=str.IndexOf("PARAMETER",i);
									if (i<0)
										break;
									i=str.IndexOf("[",i);
									if (i<0)
										break;

									j=str.IndexOf("]",i);
									if (j<0)
										break;
						
									// Quotes are removed before splitting, so
									// PARAMETER["False_Easting",500000] becomes the pair
									// False_Easting / 500000; entries that do not split into
									// exactly two tokens are skipped.
									tokens=str.Substring(i+1,j-i-1).Replace("\"","").Split(new char[]{','});
									if (tokens!=null && tokens.Length==2)
									{
										tokenArray.AddItem(tokens);
									}
								}

								// Unknown names are ignored. If a name repeats, the later value
								// wins, because each match overwrites the local.
								foreach(string[] t in tokenArray)
								{
									string tt=t[0].Trim();
									if (String.Compare(tt,"False_Easting",true)==0)
									{
										FalseEastingAtOrigin=double.Parse(t[1],Activator.GetNumberFormat());
										continue;
									}
									if (String.Compare(tt,"False_Northing",true)==0)
									{
										FalseNorthingAtOrigin=double.Parse(t[1],Activator.GetNumberFormat());
										continue;
									}
									if (String.Compare(tt,"Scale_Factor",true)==0)
									{
										ScaleFactorK0=double.Parse(t[1],Activator.GetNumberFormat());
										continue;
									}
									if (String.Compare(tt,"Latitude_Of_Origin",true)==0)
									{
										LatitudeOrigin=double.Parse(t[1],Activator.GetNumberFormat());
										continue;
									}
									// Central_Meridian becomes the ellipsoid's zcm, which the UTM
									// formulas round to a zone when no reference points replace
									// it.
									if (String.Compare(tt,"Central_Meridian",true)==0)
									{
										Central_Meridian=double.Parse(t[1],Activator.GetNumberFormat());
										continue;
									}

								}

							}
						}
					}
				}

				return new ELLIPSOID(axis,flat,ScaleFactorK0,LatitudeOrigin,FalseEastingAtOrigin,FalseNorthingAtOrigin,Central_Meridian);
			}
			#endregion

			#region constructors
			/// <summary>
			/// Keeps the field defaults: axis 6378137, the preset inverse flattening, scale 1, and
			/// zero offsets and zcm.
			/// </summary>
			internal ELLIPSOID ()
			{
			}

			/// <summary>
			/// Expects the six-value comma list written by ToString, not the PROJCS text that
			/// FromStringEX reads.
			/// </summary>
			internal ELLIPSOID (string from)
			{
				this.FromString(from);
			}


			/// <summary>
			/// Unlike FromString, this constructor also sets zcm; FromStringEX passes the parsed
			/// Central_Meridian here.
			/// </summary>
			public ELLIPSOID (double _axis,double _flat,double _ScaleFactorK0, double _LatitudeOrigin,double _FalseEastingAtOrigin,double _FalseNorthingAtOrigin,double _zcm)
			{
				this.axis=_axis;
				this.zcm=_zcm;
				this.flat=_flat;
				this.ScaleFactorK0=_ScaleFactorK0;
				this.LatitudeOrigin=_LatitudeOrigin;
				this.FalseEastingAtOrigin=_FalseEastingAtOrigin;
				this.FalseNorthingAtOrigin=_FalseNorthingAtOrigin;
			}

			#endregion
			#region helper_methods
			/// <summary>
			/// Writes axis, flat, scale factor, latitude origin, false easting and false northing
			/// in the order FromString reads them; zcm is not part of the text.
			/// </summary>
			string ToString(string format)
			{
				return Serializer.DoubleToString(axis,format)+","+ Serializer.DoubleToString(flat,format)+","+
					Serializer.DoubleToString(ScaleFactorK0,format) +","+ Serializer.DoubleToString(LatitudeOrigin,format)+","+
					Serializer.DoubleToString(FalseEastingAtOrigin,format)+","+ Serializer.DoubleToString(FalseNorthingAtOrigin,format);
			}			
			#endregion
			#region IFromString Members
			/// <summary>
			/// Fields with no matching token keep their current values, so a two-value string
			/// changes only axis and flat. A non-numeric token makes double.Parse throw after the
			/// earlier fields were already assigned.
			/// </summary>
			public void FromString(string str)
			{
				if (str == null) return ;
				string[] s = str.Split(new char[]{','});

				if (s.Length > 0)
					axis = Double.Parse(s[0],Activator.GetNumberFormat());
				if (s.Length > 1)//flat
					flat = Double.Parse(s[1],Activator.GetNumberFormat());
				if (s.Length > 2)
					ScaleFactorK0 = Double.Parse(s[2],Activator.GetNumberFormat());
				if (s.Length > 3)
					LatitudeOrigin = Double.Parse(s[3],Activator.GetNumberFormat());
				if (s.Length > 4)
					FalseEastingAtOrigin = Double.Parse(s[4],Activator.GetNumberFormat());
				if (s.Length > 5)
					FalseNorthingAtOrigin = Double.Parse(s[5],Activator.GetNumberFormat());
			}
			public override string ToString()
			{
				return ToString("0.0000000000");
			}
			public string ToString(Serializer serializer)
			{
				return ToString();
			}
			#endregion
		}
		/// <summary>
		/// Projected pair kept in the inherited x (easting) and y (northing), including any false
		/// easting and northing.
		/// </summary>
		class GPS_UTM_POSITION:gPoint
		{
			public GPS_UTM_POSITION(gPoint pt):this(pt.x,pt.y) {}
			public GPS_UTM_POSITION(double easting, double northing)
			{ 
				x = easting; 
				y = northing; 
			}
			public double Easting{get{return(x);}}
			public double Northing{get{return(y);}}
		}
		#endregion
		#region public classes
		#region GPS_POSITION
		/// <summary>
		/// Mutable latitude/longitude pair in decimal degrees, with south and west negative as
		/// Receiver produces them. Its text form is "lat,lon" at eight decimals.
		/// </summary>
		[ComVisible(true),
		ClassInterface(ClassInterfaceType.None),
		Guid("3A59CC0B-B670-44ef-92E6-E090B379FC7E"),
		ComDefaultInterface(typeof(IGPS_POSITION))]
		[TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
		public class GPS_POSITION:IGPS_POSITION,IFromString
		{
		    public const string classname = "GPS_POSITION";
			double _lat;
			double _lon;

			public GPS_POSITION()
			{
			}
			public GPS_POSITION(double latitude, double longitude)
			{_lat=latitude;_lon=longitude;}

			public GPS_POSITION(string from)
			{
				FromString(from);
			}

			/// <summary>
			/// GPS_MAP stores reference positions through this copy, so later edits to the caller's
			/// objects do not move the map's reference points.
			/// </summary>
			internal GPS_POSITION (GPS_POSITION from)
			{
				this._lat=from.Latitude;
				this._lon=from.Longitude;
			}

			public double Latitude
			{
				get{return _lat;}
				set{_lat=value;}
			}

			public double Longitude
			{
				get{return _lon;}
				set{_lon=value;}
			}

			/// <summary>
			/// Produces the "lat,lon" text that FromString parses back.
			/// </summary>
			string ToString(string format)
			{
				return Serializer.DoubleToString(_lat,format)+","+ Serializer.DoubleToString(_lon,format);
			}
			public override string ToString()
			{
				return ToString("0.00000000");
			}

			#region IFromString Members
			/// <summary>
			/// A single value sets only the latitude; parts after the second comma are ignored.
			/// </summary>
			public void FromString(string str)
			{
				if (str == null) return ;
				string[] s = str.Split(new char[]{','});

				if (s.Length > 0)
					_lat = double.Parse(s[0],Activator.GetNumberFormat());
				if (s.Length > 1)
					_lon = double.Parse(s[1],Activator.GetNumberFormat());
			}
			public string ToString(Serializer serializer)
			{
				return ToString();
			}
			#endregion
		}
		#endregion

		#region GEO_MAP_DICTIONARY
		/// <summary>
		/// Named projections loaded once from a text file and looked up by name without regard to
		/// case.
		/// </summary>
		public class GEO_MAP_DICT 
		{
			/// <summary>
			/// Equals and GetHashCode both ignore case, so keys that differ only in case land in
			/// the same bucket and compare equal.
			/// </summary>
			internal class vdStringEqualityComparer : IEqualityComparer<string>
			{
				#region IEqualityComparer<string> Members

				public bool Equals(string x, string y)
				{
					return(String.Compare(x,y,true)==0);
				}

				public int GetHashCode(string obj)
				{
					// Lowering before hashing makes "utm" and "UTM" hash alike; a null key throws
					// here.
					return(obj.ToLower().GetHashCode());
				}

				#endregion
			}

			/// <summary>
			/// gps_maps is an array copy of the values for the type converter's list, and it stays
			/// null when the file is absent.
			/// </summary>
			Dictionary <string , GPS_MAP> mdictionary=new Dictionary<string, GPS_MAP>(new vdStringEqualityComparer());
			GPS_MAP[] gps_maps;
			/// <summary>
			/// Reads &lt;installation path&gt;CSDicts\GEOPROJCS.txt, one projection per line as
			/// name#projection text. Lines with fewer than two non-empty '#' parts are skipped,
			/// parts after the second are ignored, and the first line for a name wins. Each
			/// projection text is parsed immediately by the GPS_MAP constructor.
			/// </summary>
			internal GEO_MAP_DICT()
			{
                
				string folder = MiviTro.Serialize.Activator.GetInstallationPath() + "CSDicts";
				// Publishes the dictionary folder to this process through the CS_MAP_DIR
				// environment variable before any map is built.
				System.Environment.SetEnvironmentVariable("CS_MAP_DIR", MiviTro.Serialize.Activator.GetInstallationPath() + "CSDicts");
				string fileName=folder + "\\GEOPROJCS.txt" ;
				if (File.Exists(fileName))
				{
					TextReader tread=new StreamReader(fileName);
					string str=tread.ReadLine();
					while (str!=null)
					{
						// Example: "UTM 34N#PROJCS[...]" gives the key "UTM 34N" and the PROJCS
						// text. RemoveEmptyEntries also drops a leading '#', so "#a#b" yields a
						// and b.
						string[] names=str.Split(new char[]{'#'},StringSplitOptions.RemoveEmptyEntries);
						if(names.Length>1)
						{
							string name=names[0];
							string val =names[1];
							if(!mdictionary.ContainsKey(name))
							{
								mdictionary.Add(name,new MiviTro.Geometry.GPS.GPS_MAP(val));
							}
						}
						str=tread.ReadLine();
					}

					gps_maps=new GPS_MAP[mdictionary.Values.Count];				
					mdictionary.Values.CopyTo(gps_maps,0);
				}						
			}
			public GPS_MAP[] GeoMapProjections
			{
				get{return(gps_maps);}
			}
			/// <summary>
			/// Returns null for an unknown name instead of throwing; a null name throws from
			/// ContainsKey.
			/// </summary>
			public GPS_MAP this[string name]
			{
				get
				{
					if(mdictionary.ContainsKey(name))
						return(mdictionary[name]);
					else
						return(null);
				}								
			}			
		}
		#endregion
		#region GeoMapDictionaryConverter
		/// <summary>
		/// Lets a property grid offer GPS_MAP values as a list of the dictionary's maps, and turns
		/// a typed name back into a map by dictionary lookup.
		/// </summary>
		class GeoMapDictionaryConverter : vdBaseObjectExpandableObjectConverter
		{
			public override bool GetStandardValuesSupported (ITypeDescriptorContext context)
			{
				return true;
			}

			public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
			{
				// String input is accepted only when a descriptor context is present.
				if (context==null)
					return(false);
				if (sourceType == typeof(string))
					return(true);
				return base.CanConvertFrom (context, sourceType);
			}

			public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
			{
				// An unknown name returns null rather than throwing, because the indexer returns
				// null; only an exception raised by the lookup itself becomes
				// NotSupportedException.
				if (value is string)
				{
					string name;
					GPS_MAP map;
					try
					{
						name=(string)value;
						map=GeoMapDictionary[name];
					}
					catch
					{
						throw new NotSupportedException("Can not convert '" + (string)value  + "' to GPS_MAP type");
					}

					return(map);
				}
				return base.ConvertFrom(context, culture, value);
			}

			/// <summary>
			/// Offers every loaded map. The entries display through GPS_MAP.ToString, which shows
			/// the dictionary name for PROJCS maps, so a picked entry converts back by the same
			/// name.
			/// </summary>
			public override TypeConverter.StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
			{
				return(new TypeConverter.StandardValuesCollection(GeoMapDictionary.GeoMapProjections));
			}	
		}
		#endregion
		#region GPS_MAP
		/// <summary>
		/// A projection text chooses the ellipsoid and formula set, and two world points with known
		/// positions fix a similarity matrix from world to projected coordinates. Without all four
		/// reference values the matrix stays at identity, so world x,y are taken directly as
		/// easting and northing.
		/// </summary>
		[TypeConverter(typeof(GeoMapDictionaryConverter)),
		ComVisible(true),
		Guid("82F5985C-B108-44ac-847A-EB3FF3483109"),
		ClassInterface(ClassInterfaceType.None),
		ComDefaultInterface(typeof(IGPS_MAP))]
		public class GPS_MAP:IGPS_MAP,IFromString
		{
		    public const string classname = "GPS_MAP";
			
			#region Init methods
			/// <summary>
			/// Builds a PROJCS text with Scale_Factor 1 and Latitude_Of_Origin 0 and initializes
			/// from it with no reference points, so earlier reference points are dropped. A
			/// spheroid name containing a comma breaks the three-token SPHEROID split and yields a
			/// sphere.
			/// </summary>
			public void Init(string ProjectedCoordinateSystemName, string GeographicCoordinateSystemName,
				string DatumName,string SpheroidName,
				double SemimajorAxis,double InverseFlattening,
				double False_Easting, double False_Northing, double Central_Meridian)
			{
				LUnits lu=new LUnits(LUnits.LUnitType.lu_Decimal,15,LUnits.LZeroSuppression.DecimalTrailing);
				
				double Scale_Factor=1;
				double Latitude_Of_Origin=0;

				string projStr=
					string.Format("PROJCS[\"{0}\",GEOGCS[\"{1}\",DATUM[\"{2}\",SPHEROID[\"{3}\", {4}, {5}]],PARAMETER[\"Scale_Factor\",{6}],PARAMETER[\"False_Easting\",{7}],PARAMETER[\"False_Northing\",{8}],PARAMETER[\"Latitude_Of_Origin\",{9}],PARAMETER[\"Central_Meridian\",{10}]]",
					ProjectedCoordinateSystemName,GeographicCoordinateSystemName,DatumName,SpheroidName,
					lu.FormatLength(SemimajorAxis),lu.FormatLength(InverseFlattening),
					lu.FormatLength( Scale_Factor),
					lu.FormatLength( False_Easting),lu.FormatLength( False_Northing),
					lu.FormatLength( Latitude_Of_Origin),
					lu.FormatLength( Central_Meridian));

				Init(projStr,null,null,null,null);
			}
			#endregion init methods

			#region implementationMembers
			/// <summary>
			/// Raw projection text, kept so ToString and Clone can rebuild the map.
			/// </summary>
			private string ellString;
			/// <summary>
			/// Reference pairs: mg1 and mg2 are the known positions of world points mp1 and mp2.
			/// All four stay null unless Init received all four.
			/// </summary>
			private GPS_POSITION mg1;
			private GPS_POSITION mg2;
			private gPoint mp1;
			private gPoint mp2;
			private ELLIPSOID ell=ELLIPSOID.WGS_84;//the default ellipsoid.
			/// <summary>
			/// world2NE maps world points to projected easting/northing, and NE2world is its
			/// inverse; UpdateMatrixes rebuilds them together.
			/// </summary>
			private Matrix world2NE=new Matrix();
			private Matrix NE2world=new Matrix();
			NorthingEastingToLatitudeLongitudeDelegate NorthingEastingToLatitudeLongitudeFunc 
				=new NorthingEastingToLatitudeLongitudeDelegate(WGS84_Conversion.NorthingEastingToLatitudeLongitude);
			LatitudeLongitudeToNorthingEastingDelegate LatitudeLongitudeToNorthingEastingFunc
				=new LatitudeLongitudeToNorthingEastingDelegate(WGS84_Conversion.LatitudeLongitudeToNorthingEasting);
			#endregion
			#region constructors
			public GPS_MAP()
			{
				Init(null,null,null,null,null);
			}
			public GPS_MAP(string ellipsoid)
			{
				Init(ellipsoid,null,null,null,null);
			}
			public GPS_MAP(string ellipsoid, GPS_POSITION g1, GPS_POSITION g2 ,gPoint p1,gPoint p2)
			{
				Init(ellipsoid,g1,g2,p1,p2);
			}
			/// <summary>
			/// Resets every member and copies the reference pairs only when all four are non-null.
			/// It then parses the projection, picks the formula set and refits the matrices, so
			/// calling it again fully replaces the earlier state.
			/// </summary>
			public void Init(string ellipsoid, GPS_POSITION g1, GPS_POSITION g2 ,gPoint p1,gPoint p2)
			{
				mg1=null;
				mg2=null;
				mp1=null;
				mp2=null;

				ell=ELLIPSOID.WGS_84;//the default ellipsoid.
				world2NE=new Matrix();
				NE2world=new Matrix();

				if (g1!=null && g2!=null && p1!=null && p2!=null)
				{
					mg1=new GPS_POSITION(g1);
					mg2=new GPS_POSITION(g2);
					mp1=new gPoint(p1);
					mp2=new gPoint(p2);
				}

				ellString=ellipsoid;
				// A null or empty string parses to a sphere, so a map built without a projection
				// uses spherical Mercator.
				ell=ELLIPSOID.FromStringEX(ellString);
				// Matrices are built after the conversion delegates are set, so the fit uses the
				// conversion of this projection type.
				if (!ell.IsSpherical)
				{
					NorthingEastingToLatitudeLongitudeFunc 
						=new NorthingEastingToLatitudeLongitudeDelegate(WGS84_Conversion.NorthingEastingToLatitudeLongitude);
					LatitudeLongitudeToNorthingEastingFunc
						=new LatitudeLongitudeToNorthingEastingDelegate(WGS84_Conversion.LatitudeLongitudeToNorthingEasting);
				}
				else
				{
					NorthingEastingToLatitudeLongitudeFunc 
						=new NorthingEastingToLatitudeLongitudeDelegate(Spherical_Conversion.NorthingEastingToLatitudeLongitude);
					LatitudeLongitudeToNorthingEastingFunc
						=new LatitudeLongitudeToNorthingEastingDelegate(Spherical_Conversion.LatitudeLongitudeToNorthingEasting);
				}
				// The fit writes the mean of the two reference longitudes into ell.zcm, and that
				// value stays in use for later conversions. Without reference points, zcm keeps
				// the parsed Central_Meridian.
				UpdateMatrixes();
			}
			#endregion

			#region public methods

			/// <summary>
			/// Copies through the text form, so the copy gets its own ellipsoid and matrices.
			/// Positions pass through GPS_POSITION.ToString at eight decimals, while world points
			/// use ten.
			/// </summary>
			public GPS_MAP Clone()
			{
				GPS_MAP gm=new GPS_MAP();
				gm.FromString(this.ToString("0.0000000000"));
				return(gm);
			}
			[ScriptSerialize,Browsable(false)]
			public Matrix NorthEastToWorld
			{
				get{return(NE2world);}		
			}
			/// <summary>
			/// Gets the projection ellipsoid. It's internaly used.
			/// </summary>
			public string ProjectionString
			{
				get {return(ellString);}
			}
			/// <summary>
			/// Transforms a point from WCS to a valid GPS_POSITION.
			/// </summary>
			/// <param name="pt"></param>
			/// <returns></returns>
			public GPS_POSITION GPS_AtPoint(gPoint pt)
			{
				if (ell==null)
					return(null);
				if (world2NE==null)
					return(null);
				// World point to projected coordinates through world2NE, then the inverse
				// projection with the map's current zcm.
				GPS_UTM_POSITION gutm=new GPS_UTM_POSITION(world2NE.projectTransform(pt));
				return(NorthingEastingToLatitudeLongitudeFunc(ell,gutm));
			}
			/// <summary>
			/// Transforms a point from GPS_POSITION to WCS.
			/// </summary>
			/// <param name="gps"></param>
			/// <returns></returns>
			public gPoint PointAt_GPS(GPS_POSITION gps)
			{
				if (ell==null)
					return(null);
				if (NE2world==null)
					return(null);
					
				// Forward projection with the map's current zcm, then NE2world back to world
				// space; the projected point enters with z set to 0.
				GPS_UTM_POSITION gutm=LatitudeLongitudeToNorthingEastingFunc(ell,gps);
				return(NE2world.projectTransform(gutm.x,gutm.y,0)); 
			}

			/// <summary>
			/// Gets the polar vector between two GPS_POSITIONs.
			/// </summary>
			/// <param name="gps1"></param>
			/// <param name="gps2"></param>
			/// <returns>A Vector object with the distance between the points as
			/// Xcomponent, the angle (degrees) as the Ycomponet and 0 as the z.</returns>
			public Vector GetPolar(GPS_POSITION gps1, GPS_POSITION gps2)
			{
				// Bearing and distance always come from the great-circle helpers on a sphere of
				// radius axis, whatever formula set the map uses.
				double angle= Spherical_Conversion.GetAngle(ell,gps1,gps2);
				double dist=Spherical_Conversion.Distance(ell,gps1,gps2);
				// GetAngle returns a counter-clockwise angle from east, and these steps turn it
				// back into a clockwise bearing from north. Example: a due-east target gives 0;
				// minus π/2 is −π/2; 2π − (−π/2) normalizes to π/2, which is 90 degrees.
				angle-=Globals.HALF_PI;
				angle=Globals.FixAngle(Globals.VD_TWOPI-angle);
				angle=Globals.RadiansToDegrees(angle);
				return(new Vector(dist,angle,0));
			}
			/// <summary>
			/// Gets the spatial transformation Matrix between a world coordinate and a GPS coordinate.
			/// </summary>
			/// <param name="p1">A point in world coordinate system.</param>
			/// <param name="p2">A point in world coordinate system.</param>
			/// <param name="gp1">A valid GPS_POSITION mapping to p1, or null.</param>
			/// <param name="gp2">A valid GPS_POSITION mapping to p2, or null.</param>
			/// <returns>A new Matrix object.</returns>
			public Matrix CreateMatrixTransformation(gPoint p1, gPoint p2, GPS_POSITION gp1, GPS_POSITION gp2)
			{
				// Fitting overwrites ell.zcm with the mean longitude of gp1 and gp2, so saving and
				// restoring it keeps this map's own conversions on their zone. The result combines
				// the new world-to-projected fit with this map's NE2world.
				double zcm=ell.zcm;
				Matrix ret=this.GPS_MatrixMap_WorldDUToNorthingEasting(ell,gp1,gp2,p1,p2)*NE2world;
				ell.zcm=zcm;
				return (ret);
			}
			/// <summary>
			/// Fits translate, rotate, uniform scale and translate so that p0 goes onto the
			/// projection of gp0 and p1 onto the projection of gp1, ignoring z. Any null argument
			/// yields identity.
			/// </summary>
			private Matrix GPS_MatrixMap_WorldDUToNorthingEasting(ELLIPSOID ellipsoid, GPS_POSITION gp0, GPS_POSITION gp1, gPoint p0, gPoint p1)
			{
				Matrix retmat=new Matrix();

				if (ellipsoid==null || gp0==null || gp1==null || p0==null || p1==null)
					return(retmat);

				// Both points are projected in the zone of their mean longitude, and the write to
				// the ellipsoid persists after return.
				ellipsoid.zcm=(gp0.Longitude+gp1.Longitude)/2;//zero central meridian

				GPS_UTM_POSITION GPS_P0=LatitudeLongitudeToNorthingEastingFunc(ellipsoid,gp0);
				GPS_UTM_POSITION GPS_P1=LatitudeLongitudeToNorthingEastingFunc(ellipsoid,gp1);


				// Example: world (0,0) and (10,0) with projected (500000,4000000) and
				// (500000,4000020) give scale 20/10 = 2, world angle 0 and projected angle π/2, so
				// the rotation is π/2. Through the steps in turn, (10,0) stays (10,0), rotates to
				// (0,10), scales to (0,20) and translates to (500000,4000020).
				double scaleFactor=(new gPoint(GPS_P0.x,GPS_P0.y).Distance2D(new gPoint(GPS_P1.x,GPS_P1.y)))/(new gPoint(p0.x,p0.y).Distance2D(new gPoint(p1.x,p1.y)));
				double angle1=p0.GetAngle(p1);
				double angle2=GPS_P0.GetAngle(GPS_P1);

				retmat.TranslateMatrix(-p0.x,-p0.y,0);//move rb to origin
				retmat.RotateZMatrix(angle2-angle1);
				retmat.ScaleMatrix(scaleFactor,scaleFactor,1);
				retmat.TranslateMatrix(GPS_P0.x,GPS_P0.y,0);//move in gps location
				
				return(retmat);
			}
			
			#endregion
			#region helper methods
			/// <summary>
			/// Must run after ell and the delegates are set, because the fit projects through
			/// LatitudeLongitudeToNorthingEastingFunc with ell.
			/// </summary>
			private void UpdateMatrixes()
			{
				world2NE=this.GPS_MatrixMap_WorldDUToNorthingEasting(ell,mg1,mg2,mp1,mp2);
				NE2world=world2NE.GetInvertion();				
			}

			
			#endregion
			#region IFromString Members
			/// <summary>
			/// Parses the '|'-separated text from ToString: projection, two positions, two world
			/// points. The first Init resets the map, so a null string leaves the default spherical
			/// map. With fewer than five parts some reference values stay null, and Init then
			/// ignores the partial set.
			/// </summary>
			public void FromString(string str)
			{
				Init(null,null,null,null,null);

				if (str == null) return ;

				string en="";
				GPS_POSITION g1=null;
				GPS_POSITION g2=null;
				gPoint p1=null;
				gPoint p2=null;
				
				string[] s = str.Split(new char[]{'|'});

				if (s.Length > 0)
					en=s[0];
				if (s.Length > 1)
					g1=new GPS_POSITION(s[1]);
				if (s.Length > 2)
					g2=new GPS_POSITION(s[2]);
				if (s.Length > 3)
				{
					p1=new gPoint();
					p1.FromString(s[3]);
				}

				if (s.Length > 4)
				{
					p2=new gPoint();
					p2.FromString(s[4]);
				}

				Init(en, g1,  g2 , p1, p2);
			}
			/// <summary>
			/// Appends the reference block only when all four values exist, which keeps the text
			/// consistent with what FromString and Init accept.
			/// </summary>
			string ToString(string format)
			{
				string str="";
				if (ellString!=null)
					str+=ellString;			

				if (mg1!=null && mg2!=null && mp1!=null && mp2!=null)
					str+="|"+mg1.ToString()+"|"+mg2.ToString()+"|"+mp1.ToString(format)+"|"+mp2.ToString(format);
				

				return(str);
			}
			public override string ToString()
			{
				string val =ToString("0.0000000000");
				// For named PROJCS strings only the quoted name is returned, which is also the
				// dictionary key. Clone and ToString(Serializer) use the full text.
				if(val.Length>=10 && string.Compare(val.Substring(0,6),"PROJCS")==0)
				{
					// Example: PROJCS["UTM 34N",GEOGCS[... has its first comma right after the
					// closing quote. Index 7 is the opening quote, so the substring is "UTM 34N"
					// with both quotes, and removing them leaves UTM 34N.
					int y=val.IndexOf(',',0);
					return(val.Substring(7,y-7).Replace("\"",""));							
				}
				return(val);								
			}
			public string ToString(Serializer serializer)
			{
				return ToString("0.0000000000");
			}
			#endregion
		}
		#endregion
		#endregion

		#region Class WGS84_Conversion
		/// <summary>
		/// Transverse Mercator series in UTM form with the fixed scale 0.9996. The central meridian
		/// comes from ellipsoid.zcm rounded to the middle of its six-degree zone, and the false
		/// easting and northing are added going forward and removed going back.
		/// </summary>
		static class WGS84_Conversion
		{
			static double toRadians(double grad)
			{
				return (grad * Math.PI / 180.0);
			}
			static double toDegrees(double rad)
			{
				return (rad / Math.PI * 180.0);
			}
			/// <summary>
			/// Translates WGS84 Latitude and Longitude in decimal degrees into UTM Easting and Northing.
			/// </summary>
			/// <param name="ellipsoid">Ellipsoid object</param>
			/// <param name="pos">GPS position object in decimal degrees</param>
			/// <returns></returns>
			internal static GPS_UTM_POSITION LatitudeLongitudeToNorthingEasting(ELLIPSOID ellipsoid,GPS_POSITION pos)
			{
				double Long = pos.Longitude;
				double Lat = toRadians(pos.Latitude);
				double _Long = toRadians(Long);
				double axis = ellipsoid.axis;
				// Example: zcm 23.7 gives 203.7/6 truncated to 33, and 33·6 − 180 + 3 = 21, so the
				// meridian is 21°.
				double zcm=toRadians( (Int32)((ellipsoid.zcm + 180) / 6) * 6 - 180 + 3);
				// 1 − b²/a² is e², and ecc2 is the second eccentricity squared, e²/(1 − e²).
				double eccent = (1 - ellipsoid.eccent);
				double ecc2 = eccent / (1 - eccent);
				// v is the prime-vertical radius of curvature at the latitude; M is the meridian
				// arc length from the equator.
				double v = axis / Math.Sqrt(1 - eccent * Math.Sin(Lat) * Math.Sin(Lat));
				double T = Math.Tan(Lat) * Math.Tan(Lat);
				double C = ecc2 * Math.Cos(Lat) * Math.Cos(Lat);
				double A = Math.Cos(Lat) * (_Long - zcm);
				double M = axis * ((1 - eccent / 4 - 3 * eccent * eccent / 64 - 5 * eccent * eccent * eccent / 256) * Lat - (3 * eccent / 8 + 3 * eccent * eccent / 32 + 45 * eccent * eccent * eccent / 1024) * Math.Sin(2 * Lat) + (15 * eccent * eccent / 256 + 45 * eccent * eccent * eccent / 1024) * Math.Sin(4 * Lat) - (35 * eccent * eccent * eccent / 3072) * Math.Sin(6 * Lat));

				double xutm = 0.9996 * v * ( A + ( 1 - T + C ) * A * A * A / 6 + (5 - 18 * T + T * T + 72 * C - 58 * ecc2) * A * A * A * A * A / 120) + ellipsoid.FalseEastingAtOrigin;
				double yutm = 0.9996 * (M + v * Math.Tan(Lat) * (A * A / 2 + (5 - T + 9 * C + 4 * C * C) * A * A * A * A / 24 + (61 - 58 * T + T * T + 600 * C - 330 * ecc2) * A * A * A * A * A * A / 720));
				// The false northing is added after the scale factor is applied.
				yutm+=ellipsoid.FalseNorthingAtOrigin;
				return(new GPS_UTM_POSITION(xutm,yutm));
			}
			/// <summary>
			/// Translates UTM to decimal degrees
			/// </summary>
			/// <param name="ellipsoid">Ellipsoid parameter</param>
			/// <param name="pos">GPS_UTM position</param>
			/// <returns>A new GPS_POSITION object.</returns>
			internal static GPS_POSITION NorthingEastingToLatitudeLongitude(ELLIPSOID ellipsoid, GPS_UTM_POSITION pos)
			{
 				// Removes the offsets, turns the northing into the footpoint latitude u1 by
 				// series, and corrects latitude and longitude from u1. It derives the same zone as
 				// the forward direction.
 				double eccent= (1 - ellipsoid.eccent);
				// e1 = (1 − √(1 − e²)) / (1 + √(1 − e²)), the coefficient of the footpoint series.
				double eccPrimeSquared = (1-Math.Sqrt(1-eccent))/(1+Math.Sqrt(1-eccent));
				double UTMEasting = pos.Easting;
				double UTMNorthing = pos.Northing;
				double axis = ellipsoid.axis;
				Int32 ZoneNumber=(Int32)((ellipsoid.zcm + 180) / 6) + 1;
				double xutm = (UTMEasting - ellipsoid.FalseEastingAtOrigin);
				double yutm = (UTMNorthing - ellipsoid.FalseNorthingAtOrigin);

				// Example: zcm 23.7 gives ZoneNumber 34 and 3 + 6·33 − 180 = 21, matching the
				// forward direction's meridian.
				Int32 zcm = 3 + 6 * (ZoneNumber - 1) - 180;	//Central meridian

				double ecc2 = eccent / (1 - eccent);
				double M = yutm / 0.9996 / (axis * (1 - eccent / 4 - 3 * eccent * eccent / 64 - 5 * eccent * eccent * eccent / 256));
				double u1 = M + (3 * eccPrimeSquared / 2 - 27 * eccPrimeSquared * eccPrimeSquared * eccPrimeSquared / 32) * Math.Sin(2 * M) + (21 * eccPrimeSquared * eccPrimeSquared / 16 - 55 * eccPrimeSquared * eccPrimeSquared * eccPrimeSquared * eccPrimeSquared / 32) * Math.Sin(4 * M) + (151 * eccPrimeSquared * eccPrimeSquared * eccPrimeSquared / 96) * Math.Sin(6 * M);
				double R1 = axis / Math.Sqrt(1 - eccent * Math.Sin(u1) * Math.Sin(u1));
				double T1 = Math.Tan(u1) * Math.Tan(u1);
				double C1 = ecc2 * Math.Cos(u1) * Math.Cos(u1);
				
				double R0 = axis * (1 - eccent) / Math.Pow((1 - eccent * Math.Sin(u1) * Math.Sin(u1)), 1.5);
				
				// D is the distance from the central meridian divided by the curvature radius and
				// the scale factor.
				double D = xutm / (R1 * 0.9996);
				double destLat = toDegrees(u1 - ((R1 * Math.Tan(u1)) / R0) * (((D * D) / 2) - ((5 + (3 * T1) + (10 * C1) - (4 * C1 * C1) - (9 * ecc2)) * D * D * D * D / 24) + ((61 + (90 * T1) + (298 * C1) + (45 * T1 * T1) - (252 * ecc2) - (3 * C1 * C1)) * D * D * D * D * D * D / 720)));
				double destLon = ((D - (1 + 2 * T1 + C1) * D * D * D / 6 + (5 - 2 * C1 + 28 * T1 - 3 * C1 * C1 + 8 * ecc2 + 24 * T1 * T1) * D * D * D * D * D / 120) / Math.Cos(u1));
				destLon = zcm + toDegrees(destLon);
				return(new GPS_POSITION(destLat,destLon));
			}
		}
		#endregion

		#region Class Spherical_Conversion
		/// <summary>
		/// Spherical Mercator and great-circle helpers that use ellipsoid.axis as the sphere radius
		/// and ignore flattening, zcm and the offsets.
		/// </summary>
		static class Spherical_Conversion
		{
			const double MAXEXTENT = 20037508.3427892439;

			/// <summary>
			/// Spherical Mercator a.k.a EPSG:900913
			/// </summary>
			/// <param name="ellipsoid"></param>
			/// <param name="pos"></param>
			/// <returns></returns>
			internal static GPS_UTM_POSITION LatitudeLongitudeToNorthingEasting(ELLIPSOID ellipsoid, GPS_POSITION pos)
			{
				// x = a·λ and y = a·ln tan(π/4 + φ/2), with angles in radians. Both are clamped to
				// ±MAXEXTENT, so latitudes near ±90, whose y grows without bound, land on the
				// limit.
				double x =ellipsoid.axis *  Globals.DegreesToRadians(pos.Longitude);
				double y = ellipsoid.axis * Math.Log(Math.Tan((Math.PI / 4) + (0.5 * Globals.DegreesToRadians(pos.Latitude))));

				// fix it if we are out of bounds
				x = Math.Min(MAXEXTENT, Math.Max(-MAXEXTENT, x));
				y = Math.Min(MAXEXTENT, Math.Max(-MAXEXTENT, y));

				return(new GPS_UTM_POSITION(x, y));
			}

			internal static GPS_POSITION NorthingEastingToLatitudeLongitude(ELLIPSOID ellipsoid, GPS_UTM_POSITION pos)
			{
				// Inverse formulas: λ = x/a and φ = π/2 − 2·atan(e^(−y/a)). No clamping is applied
				// here.
				double longitude = (pos.Easting / ellipsoid.axis);
				longitude=Globals.RadiansToDegrees(longitude);
				double latitude = (Math.PI / 2) - 2* Math.Atan(Math.Exp(-pos.Northing / ellipsoid.axis));

				return(new GPS_POSITION(Globals.RadiansToDegrees(latitude),longitude));
			}

			//returns the distance in meters
			internal static double Distance(ELLIPSOID ellipsoid, GPS_POSITION pos1, GPS_POSITION pos2)
			{
				// Haversine formula: the central angle c times axis gives the arc length in axis
				// units. Example: two equator points one degree apart give c = π/180 and, with
				// axis 6378137, about 111319.
				double dLat1InRad = Globals.DegreesToRadians(pos1.Latitude);
				double dLong1InRad = Globals.DegreesToRadians(pos1.Longitude);
				double dLat2InRad = Globals.DegreesToRadians(pos2.Latitude);
				double dLong2InRad = Globals.DegreesToRadians(pos2.Longitude);

				double dLongitude = dLong2InRad - dLong1InRad;
				double dLatitude = dLat2InRad - dLat1InRad;

				// Intermediate result a.
				double a = Math.Sin(dLatitude / 2.0) * Math.Sin(dLatitude / 2.0) +
						   Math.Cos(dLat1InRad) * Math.Cos(dLat2InRad) * Math.Sin(dLongitude / 2.0) * Math.Sin(dLongitude / 2.0);

				// Intermediate result c (great circle distance in Radians).
				double c = 2.0 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1.0 - a));

				return(ellipsoid.axis*c);
			}
			internal static double GetAngle(ELLIPSOID ellipsoid,GPS_POSITION pos1,GPS_POSITION pos2)
			{
				double p1Lat=Globals.DegreesToRadians(pos1.Latitude);
				double p2Lat=Globals.DegreesToRadians(pos2.Latitude);
				double p2pLong=Globals.DegreesToRadians(pos2.Longitude-pos1.Longitude);			

				double y=Math.Sin(p2pLong)*Math.Cos(p2Lat);
				double x=Math.Cos(p1Lat)*Math.Sin(p2Lat)-Math.Sin(p1Lat)*Math.Cos(p2Lat)*Math.Cos(p2pLong);

				// Initial bearing, clockwise from north, in (−π, π]. Example: due north gives 0,
				// becomes π/2 after the next step, and normalizes to π/2 counter-clockwise from
				// east.
				double theta=Math.Atan2(y,x);

				theta=Globals.HALF_PI-theta;//convert to ccw angle
				theta=theta-Globals.VD_TWOPI;//convert to cw angle
				theta=Globals.FixAngle(theta);//convert to ccw angle between 0 deg to 359 deg.

				return(theta);
			}
			/// <summary>
			/// Destination along a great circle from pos, given a bearing in degrees clockwise from
			/// north and a distance in axis units.
			/// </summary>
			internal static GPS_POSITION Polar(ELLIPSOID ellipsoid, GPS_POSITION pos, double bearing, double distance)
			{
				double angularDistance=distance/ellipsoid.axis;
				double theta=Globals.DegreesToRadians(bearing);

				double p1Lat=Globals.DegreesToRadians(pos.Latitude);
				double p1Lon=Globals.DegreesToRadians(pos.Longitude); 

				double p2Lat = Math.Asin( Math.Sin(p1Lat) * Math.Cos(angularDistance) + 
					Math.Cos(p1Lat) * Math.Sin(angularDistance) * Math.Cos(theta) );

				double x=Math.Cos(angularDistance) - Math.Sin(p1Lat) * Math.Sin(p2Lat);
				double y=Math.Sin(theta) * Math.Sin(angularDistance) * Math.Cos(p1Lat);

				double p2Lon=p1Lon + Math.Atan2(y, x);

				// (λ + 540) % 360 − 180 wraps the longitude. Example: 190 gives 730 % 360 = 10,
				// then −170.
				return(new GPS_POSITION(Globals.RadiansToDegrees(p2Lat),(Globals.RadiansToDegrees(p2Lon) + 540) % 360 - 180));
			}
		}
		#endregion

		#region GPS Receiver
		/// <summary>
		/// Callers feed an accumulating serial buffer to ParseComPortString, which checks each
		/// sentence's checksum and updates time, position, speed and heading from $GPRMC and $GPGGA
		/// sentences. ValidFields records which values have arrived since the last reset.
		/// OnPositionChanged fires synchronously on the parsing thread.
		/// </summary>
		public class Receiver : IDisposable
		{
			#region enums
			/// <summary>
			/// Bit flags combined into ValidFields. The position flag spans two bits (2 and 4), so
			/// tests check for any overlap, as ToString does with != 0.
			/// </summary>
			[Flags]
			public enum GPS_VALIDFIELDS 
			{ 
				GPS_VALID_NONE      = 0,
				GPS_VALID_UTC_TIME  = 1 << 0,
				GPS_VALID_POSITION  = 1 << 1 | 1 << 2,		
				GPS_VALID_SPEED     = 1 << 3,
				GPS_VALID_HEADING   = 1 << 4,
			};
			
			/// <summary>
			/// IsDataReceived is true only in the ON state, which Parse sets once a sentence passes
			/// its checksum.
			/// </summary>
			enum GPS_DATAFLAG 
			{
				GPS_DATA_FLAGS_HARDWARE_ON = (0),
				GPS_DATA_FLAGS_HARDWARE_OFF = (1),
			}
			#endregion

			#region events delegates
				public delegate void PositionChangedDelegate(Receiver sender);
				public event PositionChangedDelegate OnPositionChanged;
			#endregion

			/// <summary>
			/// Clears the fields in place; the position object keeps its identity, so references
			/// taken from Position now read 0,0.
			/// </summary>
			public void reset()
			{
				mValidFields = GPS_VALIDFIELDS.GPS_VALID_NONE;
				Flags = GPS_DATAFLAG.GPS_DATA_FLAGS_HARDWARE_OFF;
				mUTCTime = DateTime.MinValue;
				mposition.Latitude = 0;
				mposition.Longitude = 0;
				mSpeed = 0;
				mHeading = 0;
			}

			#region implementationMembers
			GPS_DATAFLAG Flags=GPS_DATAFLAG.GPS_DATA_FLAGS_HARDWARE_OFF;
			GPS_VALIDFIELDS mValidFields;
			DateTime mUTCTime=DateTime.MinValue;
			GPS_POSITION mposition=new GPS_POSITION();
			double mSpeed;
			double mHeading;
			#endregion
			#region public properties
			public GPS_VALIDFIELDS ValidFields{get{return(mValidFields);}}
			public bool IsDataReceived{get{return(Flags==GPS_DATAFLAG.GPS_DATA_FLAGS_HARDWARE_ON);}}
			public DateTime UTCTime{get{return(mUTCTime);}}
			public GPS_POSITION Position{get{return(mposition);}}
			public double Speed{get{return(mSpeed);}}
			public double Heading{get{return(mHeading);}}
			#endregion
			#region public methods
			/// <summary>
			/// Reads strings built by the sentence parsers in the form degrees°minutes"hemisphere.
			/// Example: 48°07.038"N gives 48 + 7.038/60 ≈ 48.1173. S or W negates the value, and
			/// any other letter leaves it positive.
			/// </summary>
			private double [] ParseLatitudeLongitude( string Latitude, string Longitude )
			{
				double latitude=0;
				double longitude=0;
				latitude = Convert.ToDouble( Latitude.Substring( 0, Latitude.IndexOf("°")),Activator.GetNumberFormat());
				longitude = Convert.ToDouble( Longitude.Substring( 0, Longitude.IndexOf("°") ),Activator.GetNumberFormat());
				Latitude = Latitude.Substring( Latitude.IndexOf("°") +1 );
				Longitude = Longitude.Substring( Longitude.IndexOf("°") +1 );
				latitude += Convert.ToDouble( Latitude.Substring( 0, Latitude.IndexOf("\"") ),Activator.GetNumberFormat())/60;
				longitude += Convert.ToDouble( Longitude.Substring( 0, Longitude.IndexOf("\"") ),Activator.GetNumberFormat())/60;
				Latitude = Latitude.Substring( Latitude.IndexOf("\"") + 1 );
				Longitude = Longitude.Substring( Longitude.IndexOf("\"") + 1 );
				if ( Latitude == "S" )	latitude = 0 - latitude;
				if ( Longitude == "W" ) longitude = 0 - longitude;
				return(new double[]{latitude,longitude});
			}
			/// <summary>
			/// Works on a buffer passed by reference: text before the first '$' is dropped, and
			/// each finished CR/LF-terminated line is parsed. The trailing piece is kept for the
			/// next call unless it already parses as a valid sentence. Example:
			/// "xx$GPRMC,...*hh\r\n$GPG" parses the RMC line and leaves "$GPG" in str.
			/// </summary>
			public void ParseComPortString(ref string str)
			{
				int t=str.IndexOf('$');
				if (t>=0)
					str=str.Substring(t);
				string[] strs=str.Split(new char[]{'\r','\n'});
				if (strs.Length>0)
				{
					// Every piece but the last is a finished line; empty pieces between \r and \n
					// are skipped.
					for(int i=0;i<strs.Length-1;i++)
					{
						string str2=strs[i];
						if (str2=="")
							continue;
						Parse(str2);
					}

					// Clearing the last piece after a successful parse keeps it from being parsed
					// again with the next call's data.
					str=strs[strs.Length-1];
					if (Parse(str))
						str="";					
				}

			}
			/// <summary>
			/// Returns true for any sentence whose checksum matches, including types it does not
			/// handle. A valid sentence switches the receiver to the data-received state before its
			/// type is examined.
			/// </summary>
			private bool Parse(string sentence)
			{
				if ( !IsValid( sentence ) )
				{
					return(false);
				}
				Flags=GPS_DATAFLAG.GPS_DATA_FLAGS_HARDWARE_ON;
	
				string[] words = GetWords( sentence );
				if ( words.Length == 0 )
					return( false );

				switch( words[0] )
				{
					case "$GPRMC":
						ParseGPRMC( words ); break;
					case "$GPGGA":
						ParseGPGGA( words ); break;
				}
				return( true );
			}
			/// <summary>
			/// Drops the '*' and checksum, then splits on commas, so words[0] is the tag such as
			/// $GPRMC and empty fields stay as empty strings.
			/// </summary>
			string[] GetWords( string sentence )
			{
				sentence = sentence.Substring( 0, sentence.IndexOf("*") );
				string[] words = sentence.Split(',');
				return( words ); 
			}
			// Time, date, position, course and speed data
			private bool ParseGPRMC(string[] Words)
			{
				double [] latitude_longitude=null;
				// RMC fields used: 1 time hhmmss, 2 status, 3–4 latitude and hemisphere, 5–6
				// longitude and hemisphere, 7 speed, 8 track. Fewer than 11 words rejects the
				// sentence with nothing changed.
				if ( Words.Length < 11 ) 
					return( false );
				if ( Words[1] != "" )
				{
					int hour = Convert.ToInt32( Words[1].Substring(0,2));
					int minute = Convert.ToInt32( Words[1].Substring(2,2) );
					int second = Convert.ToInt32( Words[1].Substring(4,2) );
					int millisecond=0;
					if (Words[1].Length>7)
						millisecond=Convert.ToInt32(Words[1].Substring(7));
					// The date comes from the system clock in UTC and is combined with the parsed
					// time of day.
					DateTime now=DateTime.Now.ToUniversalTime();
					DateTime time=new DateTime(now.Year,now.Month,now.Day,hour,minute,second,millisecond);
						mUTCTime=time;
					mValidFields |= GPS_VALIDFIELDS.GPS_VALID_UTC_TIME;
				}
				if ( Words[2] != "" )
				{
					string str=Words[2];
					// Status V stops parsing after the time was stored, so position, speed and
					// heading keep their earlier values. Any value other than V continues.
					switch ( str )//navigation receiver warning A = Yes, V = No 
					{
						case "A": break;
						case "V": return( false ); //Invalid Data
					}
				}
				if ( Words[3] !="" && Words[4] != "" && Words[5] != "" && Words[6] != "" ) 
				{
					// Latitude arrives as ddmm.mmmm and longitude as dddmm.mmmm. The first two or
					// three characters are degrees and the rest are minutes, rebuilt into the text
					// ParseLatitudeLongitude expects.
					string	lat = Words[3].Substring(0,2) + "°";
					lat = lat + Words[3].Substring(2) + "\"";
					lat = lat + Words[4];//ns indicator
					
					string	lon = Words[5].Substring(0,3) + "°";
					lon = lon + Words[5].Substring(3) + "\"";
					lon = lon + Words[6];//ew indicator

					latitude_longitude=ParseLatitudeLongitude(lat,lon);
				}
				if ( Words[7] != "" )
				{
					mSpeed=double.Parse(Words[7],Activator.GetNumberFormat());
					mValidFields |= GPS_VALIDFIELDS.GPS_VALID_SPEED;
				}
				if ( Words[8] != "" )
				{
					double track = double.Parse(Words[8],Activator.GetNumberFormat());
					mHeading=track;
					mValidFields |= GPS_VALIDFIELDS.GPS_VALID_HEADING;
				}
				if (latitude_longitude!=null)
				{
					this.mValidFields |= GPS_VALIDFIELDS.GPS_VALID_POSITION;		

					// The position flag is set for every parsed fix, but the stored value changes
					// and the event fires only when latitude or longitude differs beyond 1e-8
					// degrees.
					if (!Globals.AreEqual(latitude_longitude[0],this.mposition.Latitude,1.0E-8) 
						||
						!Globals.AreEqual(latitude_longitude[1],this.mposition.Longitude,1.0E-8))

					{
						mposition.Latitude = latitude_longitude[0];
						mposition.Longitude = latitude_longitude[1];

						if (OnPositionChanged!=null)
							OnPositionChanged(this);
					}
				}
				return(true);
			}
			// Time, Position and fix related data
			private bool ParseGPGGA(string[] Words)
			{
				int quality=0;
				int SVs=0;
				double[] latitude_longitude=null;

				// GGA fields used: 1 time, 2–5 position, 6 fix quality, 7 satellite count. Fewer
				// than 12 words rejects the sentence.
				if ( Words.Length < 12 )
					return(false);
				
				if ( Words[1] != "" )//time
				{
					int hour = Convert.ToInt32(Words[1].Substring(0,2));
					int minute = Convert.ToInt32(Words[1].Substring(2,2));
					int second = Convert.ToInt32(Words[1].Substring(4,2));
					int millisecond=0;
					if (Words[1].Length>7)
						millisecond=Convert.ToInt32(Words[1].Substring(7));
					DateTime now=DateTime.Now.ToUniversalTime();
					DateTime time=new DateTime(now.Year,now.Month,now.Day,hour,minute,second,millisecond);
					this.mUTCTime=time;
					this.mValidFields |= GPS_VALIDFIELDS.GPS_VALID_UTC_TIME;
				}
				if ( Words[2] != "" && Words[3] != "" && Words[4] != "" && Words[5] != "" ) 
				{
					string lat = Words[2].Substring(0,2) + "°";
					lat = lat + Words[2].Substring(2) + "\"";
					lat = lat + Words[3];	//ns indicator
					
					string lon = Words[4].Substring(0,3) + "°";
					lon = lon + Words[4].Substring(3) + "\"";
					lon = lon + Words[5];	//ew indicator

					latitude_longitude=ParseLatitudeLongitude(lat,lon);					
				}
				if ( Words[6] != "" )
				{
					quality = int.Parse(Words[6]);
				}
				if ( Words[7] != "" )
				{
					SVs = int.Parse(Words[7]);
				}
				// A position is accepted only with fix quality above 0 and at least three
				// satellites. Empty quality or count fields leave 0 and reject it, although the
				// time was already stored.
				if (latitude_longitude!=null && quality> 0 && SVs>=3)
				{
					this.mValidFields |= GPS_VALIDFIELDS.GPS_VALID_POSITION;
					
					if (!Globals.AreEqual(latitude_longitude[0],this.mposition.Latitude,1.0E-8) 
						||
						!Globals.AreEqual(latitude_longitude[1],this.mposition.Longitude,1.0E-8))
					
					{
						mposition.Latitude = latitude_longitude[0];
						mposition.Longitude = latitude_longitude[1];
						if (OnPositionChanged!=null)
							OnPositionChanged(this);
					}
				}
				return(true);
			}
			static bool IsValid( string sentence )
			{ 
				// Compares the text after '*' with the computed checksum as two uppercase hex
				// digits, so a lowercase checksum or trailing characters fail. Without '*',
				// IndexOf gives −1 and the whole sentence is compared.
				return( sentence.Substring(sentence.IndexOf("*")+1) == GetChecksum(sentence) ); 
			}
			static string GetChecksum( string sentence )
			{
				// XOR of every character between '$' and '*'; seeding with the first character
				// equals XOR-ing it into 0. Example: the body "AB" gives 0x41 ^ 0x42 = 0x03,
				// written "03". Convert.ToByte throws for characters above 255.
				int cksum = 0;
				foreach ( Char c in sentence )
				{
					// Ignore the dollar sign
					if ( c == '$' )
						continue;
					// Stop processing before the asterisk
					if ( c == '*' )
						break;
					// Is this the first value for the checksum?
					if (cksum == 0)
					{
						// Yes. Set the checksum to the value
						cksum = Convert.ToByte(c);
					}
					else
					{
						// No. XOR the checksum with this character's value
						cksum ^= Convert.ToByte(c);
					}
				}
				return( cksum.ToString("X2") );
			}
			public override string ToString()
			{
				// Lists only the values flagged in ValidFields, one per line after a leading
				// newline, with the time shown in local time.
				string str="\n";
				if ((this.ValidFields & GPS_VALIDFIELDS.GPS_VALID_POSITION)!=0)
					str+="POSITION: "+this.Position.ToString()+"\n";
				if ((this.ValidFields & GPS_VALIDFIELDS.GPS_VALID_HEADING)!=0)
					str+="HEADING : "+Serializer.DoubleToString(this.Heading,"0.0000")+"\n";
				if ((this.ValidFields & GPS_VALIDFIELDS.GPS_VALID_SPEED)!=0)
					str+="SPEED : "+Serializer.DoubleToString(this.Speed,"0.00")+"\n";
				if ((this.ValidFields & GPS_VALIDFIELDS.GPS_VALID_UTC_TIME)!=0)
					str+="TIME : "+this.UTCTime.ToLocalTime()+"\n";

				return(str);
			}
			#endregion

			#region IDisposable Members

			public void Dispose()
			{
			}

			#endregion
		}
		#endregion

		#region interfaces
		/// <summary>
		/// The required interface to implement a GPS_POSITION object.
		/// </summary>
		[ComVisible(true),
		Guid("67479E65-D564-47ff-9145-3008DF4C72C9")]
		public interface IGPS_POSITION
		{
			///<summary>
			/// Latitude degrees.
			///</summary>
			double Latitude{get;set;}
			///<summary>
			/// Lingitude degrees.
			///</summary>
			double Longitude{get;set;}
		}
		/// <summary>
		/// The required interface interface to implement a GPS_MAP object.
		/// </summary>
		[ComVisible(true),
		Guid("189629B4-38BD-4664-9C00-6467FAA70A19")]
		public interface IGPS_MAP
		{
			///<summary>
			/// Returns the map projection string in the miviTro supported format.
			///</summary>
			string ProjectionString{get;}
			///<summary>
			/// Return the equivelent gps location as a valid GPS_POSITION object.
			///</summary>
			GPS_POSITION GPS_AtPoint(gPoint pt);
			///<summary>
			/// Returns the equivelent world coordinates of the given GPS_POSITION.
			///</summary>
			gPoint PointAt_GPS(GPS_POSITION gps);
			///<summary>
			/// Create a Deep Copy of the GPS_MAP
			///</summary>
			GPS_MAP Clone();
			///<summary>
			/// Return the polar vector (face-north) between two gps locations.
			///</summary>
			Vector GetPolar(GPS_POSITION gps1,GPS_POSITION gps2);

			/// <summary>
			/// GPS_MAP.Init uses the reference positions and points only when all four are
			/// non-null, and fits the matrices from them.
			/// </summary>
			void Init(string ellipsoid, GPS_POSITION g1, GPS_POSITION g2 , gPoint p1 ,gPoint p2) ;
			/// <summary>
			/// GPS_MAP builds a PROJCS text from these values with scale 1 and origin latitude 0,
			/// then initializes from it without reference points.
			/// </summary>
			void Init(string ProjectedCoordinateSystemName, string GeographicCoordinateSystemName,
				string DatumName,string SpheroidName,double SemimajorAxis,double InverseFlattening,
				double False_Easting, double False_Northing, double Central_Meridian);
		}
		#endregion
	}
	#endregion
}
