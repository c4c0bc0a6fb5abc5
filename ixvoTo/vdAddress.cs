/*
 * Holds a postal address (internal location, address lines, box, town, region, postal code,
 * country) and a GPS position. Serialize writes each value under the name of its property and
 * DeSerialize maps those names back, returning false for others. Clone builds a new address,
 * copying the address lines and carrying the GPS position over through its text form. Address
 * lines are never null, because the setter turns null into an empty list and copies anything else.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Geometry.GPS;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
namespace ixvoTo
{
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdAddress))]
    [Guid("6310C4D0-A884-44D7-8619-A5B2EE1E56EA")]
    [ComVisible(true)]
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    public sealed class vdAddress : IvdProxySerializer, IVDSerialise, IvdAddress, IClonable, ICloneable
    {
        #region Serialize
        public void Serialize(Serializer serializer)
        {
            // The field names written here must match the names that DeSerialize tests.
            serializer.Serialize(InternalLocation, "InternalLocation");
            serializer.Serialize(AddressLines, "AddressLines");
            serializer.Serialize(PostalBox, "PostalBox");
            serializer.Serialize(Town, "Town");
            serializer.Serialize(Region, "Region");
            serializer.Serialize(PostalCode, "PostalCode");
            serializer.Serialize(Country, "Country");
            serializer.Serialize(GPSLocation, "GPSLocation");
        }
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Goes through the property setters, so the loaded address lines are cloned again and
            // a null list becomes empty.
            if (fieldname == "InternalLocation")  InternalLocation = (string)value;
            else if (fieldname == "AddressLines")  AddressLines = (StringArray)value;
            else if (fieldname == "PostalBox")  PostalBox = (string)value;
            else if (fieldname == "Town") Town = (string)value;
            else if (fieldname == "Region") Region = (string)value;
            else if (fieldname == "PostalCode")  PostalCode = (string)value;
            else if (fieldname == "Country")  Country = (string)value;
            else if (fieldname == "GPSLocation")  GPSLocation = (GPS_POSITION)value;
            else return false;
            return true;
        }
        /// <summary>
        /// Strings are shared as they are, since they are immutable. The address lines are cloned
        /// here and then cloned again by the setter.
        /// </summary>
        public object  Clone()
        {
           
                vdAddress from = this;
                vdAddress to = new vdAddress();
                to.InternalLocation = from.InternalLocation;
                to.AddressLines = from.AddressLines.Clone() as StringArray;
                to.PostalBox = from.PostalBox;
                to.Country = from.Country;
                to.PostalCode = from.PostalCode;
                to.Region = from.Region;
                to.Town = from.Town;
                // The GPS position is written into the new address's GPSLocation through a
                // ToString and FromString round trip, not assigned.
                to.GPSLocation.FromString(from.GPSLocation.ToString());
                return to;
        }
        #endregion

        #region Overridden properties
        /// <summary>
        /// Gets internal location of the object.
        /// </summary>
        /// <value></value>
        string mInternalLocation = "";
        public string InternalLocation
        {
            get
            {
                return mInternalLocation;
            }
            set
            {
                mInternalLocation = value;
            }
        }

        /// <summary>
        /// Gets all address lines.
        /// </summary>
        /// <value></value>
        StringArray mAddressLines = new StringArray();
        /// <summary>
        /// The getter returns the stored list itself, so changes made through it affect this
        /// address. The setter stores a copy.
        /// </summary>
        public StringArray AddressLines
        {
            get
            {
                return mAddressLines;
            }
            set
            {
                if (value == null)
                    mAddressLines = new StringArray();
                else
                    mAddressLines = value.Clone() as StringArray;

            }
        }

        /// <summary>
        /// Specifies the postal Box.
        /// </summary>
        /// <value></value>
        string mPostalBox = "";
        /// <summary>
        /// The string setters store whatever is given, null included; only AddressLines replaces
        /// null with a default.
        /// </summary>
        public string PostalBox
        {
            get
            {
                return mPostalBox;
            }
            set
            {
                mPostalBox = value;
            }
        }

        /// <summary>
        /// The town name.
        /// </summary>
        /// <value></value>
        string mTown = "";
        public string Town
        {
            get
            {
                return mTown;
            }
            set
            {
                mTown = value;
            }
        }

        /// <summary>
        /// Specfies the region.
        /// </summary>
        /// <value></value>
        string mRegion = "";
        public string Region
        {
            get
            {
                return mRegion;
            }
            set
            {
                mRegion = value;
            }
        }

        /// <summary>
        /// The postal Code.
        /// </summary>
        /// <value></value>
        string mPostalCode = "";
        public string PostalCode
        {
            get
            {
                return mPostalCode;
            }
            set
            {
                mPostalCode = value;
            }
        }

        /// <summary>
        /// The country.
        /// </summary>
        /// <value></value>
        string mCountry = "";
        public string Country
        {
            get
            {
                return mCountry;
            }
            set
            {
                mCountry = value;
            }
        }

        /// <summary>
        /// The gps location of the address.
        /// </summary>
        /// <value></value>
        GPS_POSITION mGPSLocation = new GPS_POSITION();
        /// <summary>
        /// Unlike AddressLines, the setter keeps the given position as it is, without copying it.
        /// </summary>
        public GPS_POSITION GPSLocation
        {
            get
            {
                return mGPSLocation;
            }
            set
            {
                mGPSLocation = value;
            }
        }
        #endregion


    }
}
