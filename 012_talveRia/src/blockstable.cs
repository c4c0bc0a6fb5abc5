/*
 * Supplies lookup helpers: a case-insensitive string comparer for hashed collections, block
 * records that map a name to a handle, and image records that can be searched by handle or by
 * definition name. Each list search scans in insertion order and returns the first match. When
 * nothing matches it returns an empty string, false or null.
 */
using System;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ComponentModel;
using MiviTro.Render;
using MiviTro.Generics;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Serialize.Dxf;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;

namespace talveRia
{
    class vdStringEqualityComparer : IEqualityComparer<string>
    {
        #region ICaseInsensitiveComparer Members

        public bool Equals(string x, string y)
        {
            // Passing true ignores case, so "Layer0" and "LAYER0" compare equal.
            return string.Compare(  x, y, true) == 0;
        }

        public int GetHashCode(string obj)
        {
            // Lowercasing before hashing keeps the hash consistent with Equals, so "ABC" and "abc"
            // fall into the same bucket.
            return obj.ToLower().GetHashCode();
        }

        #endregion
    }

    class BlkRecord : System.Object
    {
        public string name = "";
        public string handle = "";
        public BlkRecord(string _name, string _handle)
        {
            name = _name;
            handle = _handle;
        }
    }

    class RecordList : vdArray<BlkRecord>
    {
        public string FindHandleFromBlockTable(string name)
        {
            foreach (BlkRecord item in this)
            {
                // This match is exact and case-sensitive, unlike vdStringEqualityComparer. If two
                // records share a name, the one added first wins.
                if (item.name == name)
                    return item.handle;
            }
            // An empty string means that no record has the given name.
            return "";
        }
    }

    class ImageRecord : System.Object
    {
        public string Handle = "";
        public string ImageHandle = "";
        public string  DefName = "";
        public string ImageFilename = "";
        public ImageRecord(string _Handle,string _ImageHandle, string _DefName,string _ImageFilename)
        {
            Handle = _Handle; 
            ImageHandle = _ImageHandle;
            DefName = _DefName;
            ImageFilename = _ImageFilename;
        }
    }

    class ImageRecordList : vdArray<ImageRecord>
    {
        public bool FindHandle(string handle)
        {
            foreach (ImageRecord item in this)
            {
                // The first record whose Handle matches exactly ends the scan.
                if (item.Handle == handle )
                    return true;
            }
            
            return false;
        }
        public ImageRecord FindDefName(string name)
        {
            foreach (ImageRecord item in this)
            {
                if (item.DefName == name)
                    return item;
            }

            // Returns null when no DefName matches, so callers must check the result before using
            // it.
            return null ;
        }
    }
}
