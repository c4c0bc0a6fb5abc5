using System;
using System.Collections.Generic;
using System.Drawing;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Notes of a document: lines of text kept with the drawing and shown at the upper left of
    /// every view, over the figures.
    /// </summary>
    public class vds_notes : vdBaseObject
    {
        public const string classname = "vds_notes";

        readonly List<vds_note> mNotes = new List<vds_note>();
        Color mTextColor = Color.Gray;

        public vds_notes()
        {
        }

        public int Count { get { return mNotes.Count; } }

        public vds_note this[int index] { get { return mNotes[index]; } }

        public void Add(string note)
        {
            if (!string.IsNullOrEmpty(note))
                mNotes.Add(new vds_note(note));
        }

        public void Add(vds_note note)
        {
            if (note != null && !string.IsNullOrEmpty(note.Text))
                mNotes.Add(note);
        }

        public void RemoveAll()
        {
            mNotes.Clear();
        }

        /// <summary>The colour the notes are drawn with.</summary>
        public Color TextColor
        {
            get { return mTextColor; }
            set { mTextColor = value; }
        }

        /// <summary>Lets the notes go when the document is cleared.</summary>
        internal void Disconect()
        {
            RemoveAll();
            InternalSetOwner(null);
        }

        /// <summary>Draws the notes, one line each, at the upper left of the render's surface.</summary>
        public void Draw(vdRender render)
        {
            if (render == null || mNotes.Count == 0)
                return;
            Graphics g = render.graphics;
            if (g == null)
                return;
            using (Font font = new Font(FontFamily.GenericSansSerif, 9f))
            using (SolidBrush brush = new SolidBrush(mTextColor))
            {
                float y = 4f;
                foreach (vds_note note in mNotes)
                {
                    g.DrawString(note.Text, font, brush, 4f, y);
                    y += font.GetHeight(g) + 2f;
                }
            }
        }

        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mNotes.Count, "_Count");
            foreach (vds_note note in mNotes)
                serializer.Serialize(note, "_Item");
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "_Item")
            {
                if (value is vds_note)
                    Add((vds_note)value);
                else
                    Add(value as string);
                return true;
            }
            return fieldname == "_Count";
        }
    }

    /// <summary>One note of a document (a line of text).</summary>
    public class vds_note : IVDSerialise
    {
        public const string classname = "vds_note";

        string mText = "";

        public vds_note()
        {
        }

        public vds_note(string text)
        {
            mText = text ?? "";
        }

        public string Text
        {
            get { return mText; }
            set { mText = value ?? ""; }
        }

        public override string ToString()
        {
            return mText;
        }

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mText, "Text");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "Text")
            {
                mText = value as string ?? "";
                return true;
            }
            return false;
        }
    }

    /// <summary>
    /// An object of a stream whose fields are kept as they were read, and written back the same
    /// way, so a document keeps what it can not interpret.
    /// </summary>
    public partial class ReadProxy : IVDSerialise
    {
        public const string classname = "ReadProxy";

        readonly List<KeyValuePair<string, object>> mFields = new List<KeyValuePair<string, object>>();

        public ReadProxy()
        {
        }

        /// <summary>The fields read, in their order.</summary>
        public IList<KeyValuePair<string, object>> Fields
        {
            get { return mFields; }
        }

        public void Serialize(Serializer serializer)
        {
            foreach (KeyValuePair<string, object> f in mFields)
                serializer.Serialize(f.Value, f.Key);
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            mFields.Add(new KeyValuePair<string, object>(fieldname, value));
            return true;
        }
    }
}
