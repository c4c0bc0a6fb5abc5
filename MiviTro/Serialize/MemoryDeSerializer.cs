/*
 * Rebuilds objects from the XML written by MemorySerializer. Read drives readex, which consumes
 * nodes until the matching end tag and hands each element to readex1. Object elements recurse
 * through readex while a stack tracks the parent being filled, and each value reaches that parent
 * through IVDSerialise.DeSerialize with its F field name. Finished objects with handles go into
 * the base handle table so later H elements resolve to them, and top-level objects form Read's
 * result. Reading stops early at the end marker, on a requested type or on a parse error, which is
 * recorded in IncompleteOpenStatus.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Collections.Generic;
using System.Xml;
using System.Collections;
using ICSharpCode.SharpZipLib.GZip;

namespace MiviTro.Serialize
{
    public class MemoryDeSerializer : DeSerializer
    {
        #region Variables
        /// <summary>
        /// Null until CreateXml receives a stream; Close closes it and sets it back to null.
        /// </summary>
        internal XmlReader m_XmlReader;
        Type mReturnOnlyObjectOfType;
        /// <summary>
        /// Once set, XmlRead returns false, so every nested readex loop unwinds and Read returns
        /// the objects gathered so far.
        /// </summary>
        bool breakOpen;
        #endregion

        #region Properties
        Type ReturnOnlyObjectOfType
        {
            get { return mReturnOnlyObjectOfType; }
        }

        /// <summary>
        /// Objects whose elements are still open, innermost on top; the top is the parent of the
        /// element being read.
        /// </summary>
        Stack<object> mObjectStack = new Stack<object>();
        /// <summary>
        /// Objects read while the stack was empty, that is the top-level records returned by Read.
        /// </summary>
        List<object> mObjects = new List<object>();
        /// <summary>
        /// Cached type of the preset FirstObjectRecord. It is cleared once an O element has been
        /// matched to it, so at most one element reuses that object.
        /// </summary>
        Type mFirstObjectRecordType;
        string mIncompleteOpenStatus = "";
        /// <summary>
        /// Gets or sets the first object of thr object Stream .
        /// </summary>
        public override object FirstObjectRecord
        {
            get
            {
                return base.FirstObjectRecord;
            }
            set
            {
                base.FirstObjectRecord = value;
                if (FirstObjectRecord != null)
                    mFirstObjectRecordType = FirstObjectRecord.GetType();
                else
                    mFirstObjectRecordType = null;
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Sets the  ReturnOnlyObjectOfType property
        /// </summary>
        public void SetReturnOnlyObjectOfType(Type type)
        {
            // Read then stops after the Activator block when given the Activator type, or after
            // the first completed object of exactly this type; null reads everything.
            mReturnOnlyObjectOfType = type;
        }

        /// <summary>
        /// Constructor
        /// </summary>
        public MemoryDeSerializer(Serialize.Activator activator)
            : base(activator)
        {
        }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="stream">The stream to read from</param>
        public MemoryDeSerializer(Stream stream, Serialize.Activator activator)
            : base(activator)
        {
            CreateXml(stream);
        }

        /// <summary>
        /// Destructor
        /// </summary>
        public override void Close()
        {
            // XmlReaderSettings.CloseInput defaults to false, so closing the reader leaves the
            // underlying stream for the subclass to close.
            if(m_XmlReader != null)
              m_XmlReader.Close();
            m_XmlReader = null;
            base.Close();
        }

        /// <summary>
        /// Destructor
        /// </summary>
        public override void Dispose()
        {
            // base.Dispose calls the virtual Close, so the reader is closed before the lists are
            // cleared.
            base.Dispose();
            if (mObjects != null)
                mObjects.Clear();
            if(mObjectStack != null)
                mObjectStack.Clear();
        }
        internal void CreateXml(Stream stream)
        {
            m_XmlReader = null;
            if (stream != null)
            {
         
                // Reset restores defaults before CheckCharacters is turned off, as on the writer,
                // so text outside XML's allowed characters does not stop parsing.
                XmlReaderSettings readersettings = new XmlReaderSettings();
                readersettings.Reset();
		        readersettings.CheckCharacters=false; 
                m_XmlReader = XmlReader.Create(stream, readersettings);
                
            }
            
        }
      
        bool XmlRead()
        {
            // After breakOpen no further node is read, even inside nested calls.
            if (breakOpen)
                return false;
            bool xmlrread = false;
            try
            {
                xmlrread = m_XmlReader.Read();
                return xmlrread;
            }
            catch(Exception ex) 
            {
                // The message is followed by one '@TypeName' entry per open object, innermost
                // first. A vdLayout adds its ToString text, and a collection adds '(position =
                // non-null items, count = all items)'; for example, 3 items with 2 non-null give
                // '(position = 2, count = 3)'.
                mIncompleteOpenStatus = "Stream deserializing is not completed succesfully."+ex.Message;
                // The trail is skipped when END_DOC is set or no object is open.
                if (!END_DOC && mObjectStack.Count > 0)
                {
                    foreach (object o in mObjectStack.ToArray())
                    {
                        mIncompleteOpenStatus += "@";
                        if (o != null)
                        {
                            string type = o.GetType().Name;
                            mIncompleteOpenStatus += type;
                            if (type == "vdLayout")
                                mIncompleteOpenStatus += string.Format("({0})", o.ToString());
                            if (o is System.Collections.IEnumerable)
                            {
                                int size = 0;
                                int count = 0;
                                foreach (object a in o as System.Collections.IEnumerable)
                                {
                                    size++;
                                    if (a != null)
                                        count++;
                                }
                                mIncompleteOpenStatus += string.Format("(position = {1}, count = {0})", size, count);
                            }
                        }
                    }
                }
                xmlrread = false;
            }
            return xmlrread;
        }
 
        private void readex1()
        {
            string tag = m_XmlReader.Name;
            switch (tag)
            {
                // Begin is not descended into: its children are read by the same readex loop, and
                // its end tag ends that loop.
                case "Begin":
                    break;
                // The Activator block comes before any object, so the type table is filled before
                // later T attributes are resolved by CreateInstance.
                case "Activator":
                    if (actiVator == null)
                        actiVator = new MiviTro.Serialize.Activator();
                    ReadActivator();
                    if (ReturnOnlyObjectOfType != null && ReturnOnlyObjectOfType.Equals(typeof(MiviTro.Serialize.Activator)))
                        breakOpen = true;
                    break;
                default:
                    object prev = null;
                    if (mObjectStack.Count > 0)
                        prev = mObjectStack.Peek();
                    string field = m_XmlReader["F"];
                    string strType = m_XmlReader["T"];
                    string strvalue = m_XmlReader["V"];
                    // Captured before reading on: an empty O element has no children, and calling
                    // readex for it would consume the parent's following nodes.
                    bool lastElem = m_XmlReader.IsEmptyElement;
                    object objt = null;
                    switch (tag)
                    {
                        case "O":
                            // A preset FirstObjectRecord is reused for the first O element whose T
                            // is a suffix of its type name, so a caller can read into an existing
                            // object.
                            if (mFirstObjectRecordType != null && mFirstObjectRecordType.Name.EndsWith(strType))
                            {
                                objt = FirstObjectRecord;
                                mFirstObjectRecordType = null;
                            }
                            else objt = actiVator.CreateInstance(strType);
                            // Only objects read with an empty stack become top-level results;
                            // nested ones are delivered to their parent below.
                            if (mObjectStack.Count == 0)
                                mObjects.Add(objt);
                            mObjectStack.Push(objt);
                            if (!lastElem)
                                readex();
                            mObjectStack.Pop();
                            // The handle is registered only after the children are read, once the
                            // object is complete.
                            AddObjectHandleToTable(objt);
                            if (ReturnOnlyObjectOfType != null && ReturnOnlyObjectOfType.Equals(objt.GetType()))
                                breakOpen = true;
                            break;
                        case "H":
                            // V holds the decimal handle id; id 0 gives null, and an id not yet in
                            // the table also gives null.
                            objt = FindObjectHandle(ulong.Parse(strvalue), null);
                            break;
                        case "P":
                            objt = actiVator.ReadObjectFromString(strType, strvalue, ContainsLargeRangeCharacters);

                            break;
                    }
                    // MemorySerializer.WriteEnd writes this marker as a top-level P element. It
                    // has no parent, so it is delivered nowhere and only stops reading.
                    if (MemorySerializer.EndOfMiviTroStream.Equals(objt))
                        breakOpen = true;
                    
                    if (prev != null)
                        (prev as IVDSerialise).DeSerialize(this, field, objt);
                    break;
            }


        }
        void ReadActivator()
        {
            // Reads until the first end tag, which closes the Activator block because the writer
            // emits its T children as elements without content.
            bool ENDED = false;
            while (XmlRead())
            {
                XmlNodeType nType = m_XmlReader.NodeType;
                switch (nType)
                {
                    case XmlNodeType.Element: // The node is an element.
                        {
                            string field = m_XmlReader["F"];
                            string strType = m_XmlReader["T"];
                            string strvalue = m_XmlReader["V"];
                            string tag = m_XmlReader.Name;
                            switch (tag)
                            {
                                case "T":
                                    // Registers each written type name, full name and assembly so
                                    // the reader's type table matches the writer's.
                                    actiVator.AddType(m_XmlReader["type"], m_XmlReader["typefull"], m_XmlReader["dll"], "");
                                    break;
                                case "P":
                                    object objp = actiVator.ReadObjectFromString(strType, strvalue);
                                    // Property values of the activator itself go back to it by
                                    // field name.
                                    actiVator.DeSerialize(this, field, objp);
                                    break;
                            }
                            break;
                        }
                    case XmlNodeType.EndElement: //Display the end of the element.
                        ENDED = true;
                        break;
                }
                if (ENDED)
                    break;
            }
            // Builds the activator's lookup once all T entries have been added.
            actiVator.FillTypesDictionary();
        }

        void readex()
        {
            while (XmlRead())
            {
                XmlNodeType nType = m_XmlReader.NodeType;
                switch (nType)
                {
                    case XmlNodeType.Element: // The node is an element.
                        {
                            readex1();
                            break;
                        }
                    case XmlNodeType.EndElement: //Display the end of the element.
                        // An end tag closes the element whose children this call was reading,
                        // returning control to the readex1 call that pushed it.
                        return;
                }
            }
        }


        /// <summary>
        /// Gets the objects in the Stream
        /// </summary>
        /// <returns></returns>
        public override object[] Read()
        {
            // The status is cleared on each call and stays empty unless XmlRead hits an exception.
            mIncompleteOpenStatus = "";
            // No reader means no stream was given, for example GZIPDeSerializer with a missing
            // file.
            if (m_XmlReader == null)
                return null;
            readex();
            return mObjects.ToArray();
        }
     
        public override string IncompleteOpenStatus
        {
            get
            {
                return mIncompleteOpenStatus;
            }
        }

        #endregion
    }
}
