/*
 * Keeps an indexed list of vdColor and a separate background colour, and exports them as a
 * 256-entry GDI palette or as pen styles. The constructor loads a default 256-colour table: entry
 * 0 becomes the background and the rest become items, so item j stands for palette index j+1. Item
 * 6 is treated as the foreground. Setting the background or the foreground moves the other to
 * white or black when the two are closer than 35.0 by vdRender.ColorDistance. The background is
 * serialized as "(R,G,B)" text and items as "_Item1". DeSerialize also accepts string "_Item"
 * entries.
 */
namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Design;
    using System.Runtime.InteropServices;
    using MiviTro.Generics;
    using MiviTro.Professional.UndoRedo;
    using MiviTro.Render;
    using MiviTro.Serialize;

    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdPalette)), Guid("5E1A90DE-08B0-46BF-B181-79BEDC0A5959"), 
     Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor)), MiviTro.Serialize.GlobalizedCategory("Collections")]
    public sealed class vdPalette : vdBaseObject , System.Collections.IEnumerable, IvdPalette, IItemTypeCollection
    {
        public const string classname = "vdPalette";
        // Fields
        private Color mBackground;

        [Browsable(false)]
        public Type ItemType
        {
            get
            {
                return typeof(vdColor);
            }
        }

        private vdArray<vdColor> m_items = new vdArray<vdColor>();

        // Methods
        public vdPalette()
        {
            this.SetDefault();
        }

        public void AddItem(vdColor item)
        {
            if (item != null)
            {
                this.m_items.AddItem(item);
                item.InternalSetOwner(this);
                item.SetDocument(base.Document, !base.IsDocumentRegister);
            }
        }

        public void Add(object item)
        {
            this.AddItem(item as vdColor);
        }

        /// <summary>
        /// Builds an item from its string form and links it back to this palette before adding it.
        /// </summary>
        private void AddSystemColorItem(string value)
        {
            vdColor color = new vdColor();
            color.FromString(value);
            color.Palette = this;
            this.AddItem(color);
        }

        public void AddSystemColorItem(Color value)
        {
            vdColor color = new vdColor();
            color.FromRGB(value.R, value.G, value.B);
            color.Palette = this;
            this.AddItem(color);
        }

        /// <summary>
        /// Always returns 256 entries: index 0 is the background, item j goes to index j+1, and
        /// unused indexes hold the foreground. Example: with 10 items, indexes 1 to 10 come from
        /// the items and 11 to 255 are the foreground. Items past the 255th are dropped.
        /// </summary>
        public Color[] AsGdiPalette()
        {
            Color[] colorArray = new Color[0x100];
            for (int i = 0; i < colorArray.Length; i++)
            {
                colorArray[i] = this.Forground;
            }
            colorArray[0] = this.Background;
            for (int j = 0; j < this.Count; j++)
            {
                if ((j + 1) >= colorArray.Length)
                {
                    break;
                }
                colorArray[j + 1] = this[j].SystemColor;
            }
            return colorArray;
        }

        public vdGdiPenStyles AsSystemPalette()
        {
            // Unlike AsGdiPalette, this gives one pen style for every item, with no limit or
            // padding.
            vdGdiPenStyles styles = new vdGdiPenStyles();
            styles.Background = this.Background;
            foreach (vdColor color in this.m_items)
            {
                vdGdiPenStyle item = new vdGdiPenStyle();
                color.CopyToPenStyle(item);
                styles.AddItem(item);
            }
            return styles;
        }

        /// <summary>
        /// Copies only the items both palettes have, without adding or removing any. Example: 255
        /// items here and 10 in obj overwrites the first 10 and leaves the rest. Copying onto
        /// itself does nothing.
        /// </summary>
        public void CopyFrom(vdPalette obj)
        {
            if (!ReferenceEquals(obj, this))
            {
                int sharedCount = Math.Min(this.Count, obj.Count);
                for (int i = 0; i < sharedCount; i++)
                {
                    this[i].CopyFrom(obj[i]);
                }
                // Goes through the Background setter, so the foreground check runs afterwards.
                this.Background = obj.Background;
            }
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "Background")
            {
                // Trims the parentheses and splits on commas, so "(10,20,30)" yields three parts.
                // Any other part count leaves the background unchanged, but the field still counts
                // as handled.
                string[] strArray = value.ToString().Trim(new char[] { '(', ')' }).Split(new char[] { ',' });
                if (strArray.Length == 3)
                {
                    this.mBackground = vdGdiPenStyle.FromArgb((byte)int.Parse(strArray[0]), (byte)int.Parse(strArray[1]), (byte)int.Parse(strArray[2]));
                }
            }
            else if (fieldname == "_Count")
            {
                // Clears the default items added by the constructor, so that the items read next
                // replace them instead of being appended.
                this.m_items.RemoveAll();
            }
            else if ((fieldname == "_Item") && (value is string))
            {
                this.AddSystemColorItem((string)value);
                return true;
            }
            else
            {
                // Only "_Item1" with a vdColor value is added. Every other field name returns
                // false.
                if ((fieldname != "_Item1") || !(value is vdColor))
                {
                    return false;
                }
                this.AddItem((vdColor)value);
            }
            return true;
        }

        internal void Disconect()
        {
            // Detaches from the owner before disposing.
            this.InternalSetOwner(null);
            this.Dispose();
        }

        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            if (!args.IsObjectFound)
            {
                foreach (vdColor color in this.m_items)
                {
                    color.GetTableDependecies(args);
                    if (args.IsObjectFound)
                    {
                        break;
                    }
                }
            }
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            return this.m_items.GetEnumerator();
        }

        public void RemoveAll()
        {
            this.m_items.RemoveAll();
        }

        public override void Serialize(Serializer serializer)
        {
            // Writes only R, G and B in the "(R,G,B)" form that DeSerialize parses, so alpha is
            // not stored.
            string str = string.Format("({0},{1},{2})", this.mBackground.R.ToString(), this.mBackground.G.ToString(), this.mBackground.B.ToString());
            serializer.Serialize(str, "Background");
            serializer.Serialize(this.Count, "_Count");
            foreach (vdColor color in this.m_items)
            {
                serializer.Serialize(color, "_Item1");
            }
        }

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
            {
                return false;
            }
            foreach (vdColor color in this.m_items)
            {
                color.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }

        public void SetDefault()
        {
            // Existing items are cleared first, so calling this again restores exactly the default
            // set.
            this.RemoveAll();
            Color[] colorArray = ImageBind.ImagePalette.Default256ColorPallete();
            this.mBackground = colorArray[0];
            for (int i = 1; i < colorArray.Length; i++)
            {
                this.AddSystemColorItem(colorArray[i]);
            }
            // Applied after loading, in case the default foreground is too close to the default
            // background.
            this.SetBkColorFixForground(this.mBackground);
        }

        public void SetBkColorFixForground(Color incolor)
        {
            // The background is forced to full alpha. With fewer than 7 items there is no
            // foreground, so only the background changes.
            this.mBackground = vdGdiPenStyle.FromArgb(0xff, incolor.R, incolor.G, incolor.B);
            if (this.Count >= 7)
            {
                double whiteDistance = vdRender.ColorDistance(this.mBackground, Color.White);
                double blackDistance = vdRender.ColorDistance(this.mBackground, Color.Black);
                // When item 6 is within 35.0 of the background, it becomes whichever of white or
                // black lies farther from the background. Example: a black background is 0 from
                // black, so a near-black foreground turns white.
                if (vdRender.ColorDistance(this.mBackground, this.m_items[6].AsSystemColor()) < 35.0)
                {
                    this.m_items[6].FromSystemColor((whiteDistance > blackDistance) ? Color.White : Color.Black);
                }
            }
        }

        public void SetForgroundFixBkColor(Color incolor)
        {
            // With fewer than 7 items nothing happens, not even storing the colour.
            if (this.Count >= 7)
            {
                Color color = incolor;
                color = vdGdiPenStyle.FromArgb(0xff, incolor.R, incolor.G, incolor.B);
                this.m_items[6].FromSystemColor(color);
                double distToWhite = vdRender.ColorDistance(color, Color.White);
                double distToBlack = vdRender.ColorDistance(color, Color.Black);
                // Mirrors SetBkColorFixForground: item 6 is set first, then a background closer
                // than 35.0 becomes the farther of white or black.
                if (vdRender.ColorDistance(color, this.mBackground) < 35.0)
                {
                    this.mBackground = (distToWhite > distToBlack) ? Color.White : Color.Black;
                }
            }
        }

        public override string ToString()
        {
            return (this.Count.ToString() + " Items");
        }

        [Browsable(false)]
        public int Count
        {
            get
            {
                return this.m_items.Count;
            }
        }

        [GlobalizedCategory("Misc"), GlobalizedDescription("Get/Set the color used for background."), Editor(typeof(SystemColorEditorWithRedraw), typeof(UITypeEditor)), ScriptSerialize, GlobalizedDisplayName("Background")]
        public Color Background
        {
            get
            {
                return this.mBackground;
            }
            set
            {
                // Unchanged values and vetoed changes are ignored. After the change the foreground
                // check may alter item 6.
                if (!this.mBackground.Equals(value) && this.RaiseOnBeforeModify("Background", value))
                {
                    this.AddHistory("Background", value);
                    this.mBackground = vdGdiPenStyle.FromArgb(value.R, value.G, value.B);
                    this.RaiseOnAfterModify("Background");
                    this.SetBkColorFixForground(this.mBackground);
                }
            }
        }

        [GlobalizedDescription("Get/Set the Foreground color which is the color with index 6 as system color."), GlobalizedCategory("Misc"), GlobalizedDisplayName("Foreground")]
        public Color Forground
        {
            get
            {
                // With fewer than 7 items, the background is returned in place of a foreground.
                if (this.Count < 7)
                {
                    return this.mBackground;
                }
                return this.m_items[6].AsSystemColor();
            }
            set
            {
                // Ignored when there are fewer than 7 items.
                if ((this.Count >= 7) && (!this.m_items[6].Equals(value) && this.RaiseOnBeforeModify("Forground", value)))
                {
                    this.AddHistory("Forground", value);
                    this.m_items[6].FromSystemColor(value);
                    this.RaiseOnAfterModify("Forground");
                    // Re-reads the stored foreground and applies it through
                    // SetForgroundFixBkColor, which stores it opaque and moves a too-close
                    // background.
                    this.SetForgroundFixBkColor(this.Forground);
                }
            }
        }

        public vdColor this[int index]
        {
            get
            {
                return this.m_items[index];
            }
        }

        
    }

    /// <summary>
    /// Colour editor that asks for a redraw after a value is picked. An instance implementing
    /// IInvalidate invalidates itself; for a vdPalette with a document, that document's active
    /// render is invalidated. The edited value is returned as the base editor gave it.
    /// </summary>
    public class SystemColorEditorWithRedraw : ColorEditor
    {
        // Methods
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            object o = base.EditValue(context, provider, value);
            if((context!=null)&&(context.Instance !=null))
            {
                if(context.Instance is IInvalidate)
                {
                    ((IInvalidate)context.Instance).Invalidate();
                }
                else  if(context.Instance is vdPalette)
                {
                    if(((vdPalette)context.Instance).Document!= null)
                    {
                        ((vdPalette)context.Instance).Document.ActiveRender.Invalidate();
                        
                    }
                }
            }
            return o;
        }
    }
}
