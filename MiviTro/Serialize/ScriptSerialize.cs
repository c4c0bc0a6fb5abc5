using System;

namespace MiviTro.Serialize
{
    /// <summary>
    /// ScriptSerialize attribute
    /// </summary>
    /// <remarks>include also on runtime</remarks>
    [AttributeUsage(AttributeTargets.Property )]
    public sealed class ScriptSerialize : Attribute
    {
        int mSortId;
        object mDefaultvalue;
        bool mCharacterAnalyzer;
        bool mCanUseHandleRef = true;

        /// <summary>
        /// ScriptSerialize attribute
        /// </summary>
        public ScriptSerialize()
            : base()
        {
        }
        /// <summary>
        /// ScriptSerialize attribute
        /// </summary>
        public ScriptSerialize(object defaultvalue)
            : this()
        {
            mDefaultvalue = defaultvalue;
        }

        /// <remarks>include also on runtime</remarks>
        public object DefaultValue
        {
            get { return mDefaultvalue; }
            set { mDefaultvalue = value; }
        }


        /// <summary>
        /// describes if the writing of the object references can use a handle reference
        /// </summary>
        /// <remarks>include also on runtime</remarks>
        public bool CanUseHandleRef
        {
            get { return mCanUseHandleRef; }
            set { mCanUseHandleRef = value; }
        }
        /// <remarks>include also on runtime</remarks>
        public int SortId
        {
            get
            {
                return mSortId;
            }
            set
            {
                mSortId = value;
            }
        }
        /// <summary>
        ///Tells the serializer if this field values has to be analyzed and cut to smaller character strings.
        /// </summary>
        /// <remarks>include also on runtime</remarks>
        public bool CharacterAnalyzer
        {
            get
            {
                return mCharacterAnalyzer;
            }
            set
            {
                mCharacterAnalyzer = value;
            }
        }
    }

}
