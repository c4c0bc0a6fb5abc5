/*
 * Exposes a document's text style collection to COM clients. Each native text style is wrapped in
 * a new cvdTextstyle every time one is returned. Start, Last, Next and Previous move the native
 * list's shared cursor. The indexer, Count and the enumerator walk the whole collection instead.
 * When the shared cvdDocument.mIgnoreDeleted flag is set, every read path skips entries marked
 * Deleted, so indexes and counts refer only to live styles.
 */
using System;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Professional.Exceptions;
using System.Runtime.InteropServices;
using IxreNia;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("E9A64E7C-DF7B-4202-99A5-A7CFF3E4F687")]
	[ComVisible(true)]
    [ComDefaultInterface(typeof(IxveVo.vdTextstyles))]
    public class cvdTextstyles : IxreNia.cvdObject, IxveVo.vdTextstyles, System.Collections.IEnumerable
	{
		/// <summary>
		/// Typed view of the inherited mObj; the cast holds because the constructor stores a native
		/// vdTextstyles there.
		/// </summary>
		internal MiviTro.Professional.vdCollections.vdTextstyles Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdCollections.vdTextstyles)this.mObj;
			}
		}

		internal cvdTextstyles(MiviTro.Professional.vdCollections.vdTextstyles wrapObj)
		{
			mObj= wrapObj;
		}

		/// <summary>
		/// Read on every access rather than cached, so changing the document-wide flag affects
		/// existing wrappers immediately.
		/// </summary>
		private bool IgnoreDeleted
		{
			get
			{
                return cvdDocument.mIgnoreDeleted;
			}
		}
        public IxveVo.vdTextstyle Start
        {
            get
            {
                // Moves the native cursor to the first item. With deleted items ignored, the loop
                // keeps calling Next until it reaches a live style or the end (null), and it
                // leaves the cursor on the item returned.
                object obj = this.Wrapper.ListPosition.Start();
                if (this.IgnoreDeleted)
                {
                    vdTextstyle com2 = obj as vdTextstyle;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Next() as vdTextstyle;
                    obj = com2;
                }
                if (obj == null)return null;
                return new cvdTextstyle(obj as vdTextstyle);
            }
        }
        public IxveVo.vdTextstyle Last
        {
            get
            {
                // Mirrors Start but steps backwards with Previous, so the result is the last live
                // style.
                object obj = this.Wrapper.ListPosition.Last();
                if (this.IgnoreDeleted)
                {
                    vdTextstyle com2 = obj as vdTextstyle;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Previous() as vdTextstyle;
                    obj = com2;
                }
                if (obj == null)return null;
                return new cvdTextstyle(obj as vdTextstyle);
            }
        }

        public IxveVo.vdTextstyle Next
        {
            get
            {
                // Continues from wherever Start, Last, Previous or SetPosition left the shared
                // cursor; null marks the end of the list.
                object obj =this.Wrapper.ListPosition.Next();
                if (this.IgnoreDeleted)
                {
                    vdTextstyle com2 = obj as vdTextstyle;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Next() as vdTextstyle;
                    obj = com2;
                }
                if (obj == null)return null;
                return new cvdTextstyle(obj as vdTextstyle);
            }
        }

        public IxveVo.vdTextstyle Previous
        {
            get
            {
                object obj = this.Wrapper.ListPosition.Previous();
                if (this.IgnoreDeleted)
                {
                    vdTextstyle com2 = obj as vdTextstyle;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Previous() as vdTextstyle;
                    obj = com2;
                }
                if (obj == null)return null;
                return new cvdTextstyle(obj as vdTextstyle);
            }
        }

        public bool SetPosition(IxveVo.vdTextstyle entity)
        {
            // The argument must be a cvdTextstyle; any other implementation of the interface
            // throws InvalidCastException on this cast.
            return this.Wrapper.ListPosition.SetPosition(((cvdTextstyle)entity).Wrapper);
        }

		public IxveVo.vdTextstyle this[int Index]
		{
			get
			{
                // With deleted items ignored, Index counts only live styles: for items [A,
                // B(deleted), C], index 1 returns C. If the loop finds no match, control falls
                // through to the native indexer with the same Index.
                if (this.IgnoreDeleted)
                {
                    int localIndex = 0;
                    foreach (vdTextstyle ent in Wrapper)
                    {
                        if (ent.Deleted) continue;
                        if (localIndex == Index) return new cvdTextstyle(ent);
                        localIndex++;
                    }
                }
				return new cvdTextstyle(this.Wrapper[Index]);
			}
		}

		public int Count
		{
			get
			{
                // Counting live styles walks the entire collection on every call, so a loop that
                // tests Count each pass rescans the list each time.
                if (this.IgnoreDeleted)
                {
                    int count = 0;
                    foreach (vdTextstyle ent in Wrapper)
                    {
                        if (ent.Deleted) continue;
                        count++;
                    }
                    return count;
                }
                return Wrapper.Count;
            }

		}

		public IxveVo.vdTextstyle Add(string Name)
		{
			return new cvdTextstyle(this.Wrapper.Add(Name));
		}

		public IxveVo.vdTextstyle FindName(string Name)
		{
			MiviTro.Professional.vdPrimaries.vdTextstyle mytxt = this.Wrapper.FindName(Name);
			if (mytxt==null)
			{
				return null;
			}
			return new cvdTextstyle(mytxt);
		}

		public bool AddItem(IxveVo.vdTextstyle Object)
		{
			// Returns true unconditionally; the native AddItem gives no result that is checked
			// here.
			this.Wrapper.AddItem(((cvdTextstyle)Object).Wrapper);
			return true;
		}

		public bool RemoveItem(IxveVo.vdTextstyle Object)
		{
			return this.Wrapper.RemoveItem(((cvdTextstyle)Object).Wrapper);
		}

        public System.Collections.IEnumerator GetEnumerator()
        {
            int localIndex = 0;

            // Sized from Count, which already applies the deleted filter, so the array is filled
            // exactly: five styles with two deleted give three slots. Enumeration runs over this
            // snapshot, so changes to the collection during a loop do not affect it.
            Array array = Array.CreateInstance(typeof(object), Count);
            foreach (vdTextstyle ent in Wrapper)
            {
                if (this.IgnoreDeleted && ent.Deleted) continue;
                Object obj = new cvdTextstyle(ent);
                array.SetValue(obj, localIndex);
                localIndex++;
            }
            return array.GetEnumerator();
        }
	}

}
