/*
 * Stores named string values in groups keyed by a path name, and keeps each group in an XML file
 * named values.xml under the user's home directory. UserPropertiesPaths loads a group the first
 * time it is asked for, either by deserializing its file through the shared activator or by
 * starting an empty set. It caches that group and writes every cached group back when Save is
 * called or when its finalizer runs. UserProperties keeps its entries in a dictionary keyed by
 * name, and UserProperty is one name/value pair written as the fields Name and Value.
 */
using System;
using System.Collections.Generic;

namespace MiviTro.Serialize
{
    public class UserProperty : IVDSerialise
    {
        public const string classname = "UserProperty";
        string _name;
        string _value;
        public UserProperty()
        { }

        #region IVDSerialise Members
        /// <summary>
        /// Unknown field names return false and are left unset; a null value throws on ToString.
        /// </summary>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "Name")
                Name = value.ToString();
            else if (fieldname == "Value")
                Value = value.ToString();
            else
            {
                return false;
            }
            return true;
        }

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(Name, "Name");
            serializer.Serialize(Value, "Value");

        }
        #endregion

        #region Properties
        internal string Name
        {
            set
            {
                _name = value;
            }
            get
            {
                return _name;
            }
        }
        internal string Value
        {
            set
            {
                _value = value;
            }
            get
            {
                return _value;
            }
        }
        #endregion

        public override string ToString()
        {
            return string.Format("{0} = {1}", Name, Value);
        }
    }

    public class UserProperties : IVDSerialise
    {
        public const string classname = "UserProperties";
        /// <summary>
        /// Keyed by each UserProperty's Name; only the indexer locks this dictionary, while
        /// Serialize and DeSerialize read and write it without a lock.
        /// </summary>
        Dictionary<string, UserProperty> mitems = new Dictionary<string, UserProperty>();
        string pathname;
        public UserProperties()
        {

        }

        public void Serialize(Serializer serializer)
        {
            foreach (var item in mitems)
            {
                // Every entry goes out under the same field name "_Item", which DeSerialize
                // matches to rebuild the dictionary.
                serializer.Serialize(item.Value, "_Item");
            }
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "_Item")
            {
                // A value that is not a UserProperty is ignored, and a duplicate name keeps the
                // first entry read; both cases still return true.
                UserProperty p = value as UserProperty;
                if (p != null)
                    if (!mitems.ContainsKey(p.Name))
                        mitems.Add(p.Name, p);
            }
            else
            {
                return false;
            }
            return true;

        }

        internal string Name
        {
            set
            {
                pathname = value;
            }
            get
            {
                return pathname;
            }
        }

        /// <summary>
        /// Reading a missing name gives null rather than throwing; writing either adds a new entry
        /// or overwrites the Value of the existing one in place.
        /// </summary>
        internal string this[string name]
        {
            get
            {
                lock (mitems)
                {
                    if (!mitems.ContainsKey(name))
                        return null;
                    return mitems[name].Value;
                }
            }
            set
            {
                lock (mitems)
                {
                    if (!mitems.ContainsKey(name))
                        mitems.Add(name, new UserProperty() { Name = name, Value = value });
                    else
                        mitems[name].Value = value;
                }
            }
        }

        /// <summary>
        /// Registers both types in one activator, which Save hands to the XML writer and
        /// UserPropertiesPaths hands to the XML reader.
        /// </summary>
        static Activator CreateActivator()
        {
            Activator activator = new Activator();
            activator.AddType(typeof(UserProperties));
            activator.AddType(typeof(UserProperty));
            return activator;
        }

        internal static Activator defaltactivator = CreateActivator();


        internal static string getfilename(string pathname)
        {
            string result = "";
            // HOME is used when it is set; otherwise the home directory is taken as /home/
            // followed by the user name.
            string home = System.Environment.GetEnvironmentVariable("HOME");
            if (string.IsNullOrEmpty(home))
                home = "/home/" + System.Environment.UserName;

            result = home + "/mivitro/registry/uservalues";
            // An empty path name stores values directly under uservalues, e.g.
            // "<home>/mivitro/registry/uservalues/values.xml", while "a/b" gives
            // ".../uservalues/a/b/values.xml".
            if (pathname != "")
            {
                result += "/" + pathname;
            }

            try
            {

                // A failure to create the directory is only written to the console; the file name
                // is still returned, so the later read or write handles the missing directory.
                if (!System.IO.Directory.Exists(result))
                    System.IO.Directory.CreateDirectory(result);
            }
            catch (Exception ex)
            {
                System.Console.WriteLine("UserPropertiesPaths error create dir {0} {1}", result, ex.Message);
            }

            result += "/values.xml";
            result = Activator.ValidateFilenamePath(result);
            return result;
        }

        internal void Save()
        {
            var filename = getfilename(Name);
            try
            {
                // The writer is driven in a fixed order: begin with the activator, serialize this
                // object as the root with no field name, end, then close; any exception is
                // swallowed.
                XMLSerializer xml = new XMLSerializer(filename);
                xml.WriteBegin(defaltactivator);
                xml.Serialize(this, null);
                xml.WriteEnd();
                xml.Close();
                xml.Dispose();
            }
            catch { }
        }
    }


    class UserPropertiesPaths
    {
        Dictionary<string, UserProperties> mitems = new Dictionary<string, UserProperties>();
        public UserPropertiesPaths()
        {


        }

        /// <summary>
        /// The finalizer writes every cached group back, so values set but never saved explicitly
        /// still reach disk if it runs.
        /// </summary>
        ~UserPropertiesPaths()
        {
            Save();
        }

        internal UserProperties this[string name]
        {
            get
            {
                return LoadOrGet(name);
            }
        }


        UserProperties LoadOrGet(string pathname)
        {

            lock (this)
            {
                // Repeated requests for one path return the same instance, so changes made through
                // its indexer are shared and saved together.
                if (mitems.ContainsKey(pathname)) return mitems[pathname];

                UserProperties result = null;
                var filename = UserProperties.getfilename(pathname);
                if (System.IO.File.Exists(filename))
                {
                    try
                    {
                        XMLDeSerializer deserializer = new XMLDeSerializer(filename, UserProperties.defaltactivator);
                        // The first object read becomes the group; a root of another type yields
                        // an empty set, and any exception leaves result null so a new empty set is
                        // made below.
                        result = deserializer.Read()[0] as UserProperties;
                        if (result == null)
                            result = new UserProperties();
                        deserializer.Close();
                        result.Name = pathname;
                    }
                    catch { }

                }

                if (result == null)
                    result = new UserProperties() { Name = pathname };
                // Cached under the path name that was set on the result, which is the requested
                // one.
                mitems.Add(result.Name, result);


                return result;
            }
        }

        internal void Save()
        {
            lock (this)
            {
                if (mitems.Count == 0) return;

                foreach (var item in mitems)
                {
                    item.Value.Save();
                }
                return;
            }

        }

    }
}
