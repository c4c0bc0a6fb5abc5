/*
 * Exposes a document's block collection to COM clients by wrapping a library vdBlocks collection
 * and handing out a new cvdBlock wrapper for every block it returns. Start, Next, Last, Previous
 * and SetPosition all move the wrapped collection's ListPosition, so Next walks forward from
 * wherever the last of these calls left it, and every caller on the same collection shares that
 * position. When the static cvdDocument.mIgnoreDeleted flag is set, navigation, indexing, counting
 * and enumeration skip blocks marked Deleted. Blocks can also be created by name, loaded from a
 * file, or read from a byte array or a Base64 string.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections;
using Microsoft.Win32;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
	/// <summary>
	/// vdBlocks object
	/// </summary>
    [global::System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [global::System.Runtime.InteropServices.GuidAttribute("A088E4C0-E6D3-4fe0-902A-266D79C194A9")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(global::IxveVo.vdBlocks))]
    public class cvdBlocks : cvdObject, IxveVo.vdBlocks, System.Collections.IEnumerable
	{ 
		/// <summary>
		/// Casts the base object stored by the constructor back to the library collection type.
		/// </summary>
		internal MiviTro.Professional.vdCollections.vdBlocks Wrapper
		{
			get
			{
                return (MiviTro.Professional.vdCollections.vdBlocks)base.mObj;
			}
		}
		internal cvdBlocks(MiviTro.Professional.vdCollections.vdBlocks wrapObj)
		{
            base.mObj = wrapObj;
		}

        /// <summary>
        /// Reads a static flag, so one setting governs every wrapper collection at once, not this
        /// instance alone.
        /// </summary>
        private bool IgnoreDeleted
        {
            get
            {
                return cvdDocument.mIgnoreDeleted;
            }
        }

		public IxveVo.vdBlock Start 
		{
			get 
			{
                // Moves the shared cursor to the first item; with deleted items hidden, it keeps
                // stepping forward until it reaches a live block or the end (null).
                vdBlock vdObj = Wrapper.ListPosition.Start() as vdBlock;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Next() as vdBlock;
                    }
                }

				return (vdObj==null)?null:new cvdBlock(vdObj);
			}
		}
		
		public IxveVo.vdBlock Last 
		{
			get 
			{
                // Mirrors Start from the other end: the loop steps backward, so with blocks A and
                // B, where B is deleted, it returns A and leaves the cursor there.
                vdBlock vdObj = Wrapper.ListPosition.Last() as vdBlock;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Previous() as vdBlock;
                    }
                }
                return (vdObj == null) ? null : new cvdBlock(vdObj);
			}
		}
		public IxveVo.vdBlock Next 
		{
			get 
			{
                // Advances from wherever the last Start, Next, Previous or SetPosition call left
                // the cursor.
                vdBlock vdObj = Wrapper.ListPosition.Next() as vdBlock;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Next() as vdBlock;
                    }
                }
                return (vdObj == null) ? null : new cvdBlock(vdObj);
			}
		}
		public IxveVo.vdBlock Previous
		{
			get 
			{
                vdBlock vdObj = Wrapper.ListPosition.Previous() as vdBlock;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Previous() as vdBlock;
                    }
                }
                return (vdObj == null) ? null : new cvdBlock(vdObj);
			}
		}
		public bool SetPosition(IxveVo.vdBlock entity)
		{
			// The argument must be a cvdBlock; any other implementation of the interface makes
			// this cast throw InvalidCastException.
			return Wrapper.ListPosition.SetPosition(((cvdBlock)entity).Wrapper);
		}


		public IxveVo.vdBlock this[int Index]
		{
			get
			{
                // With deleted blocks hidden, Index counts only live blocks: for A (deleted), B
                // and C, Index 1 skips A, gives B position 0 and returns C. If Index runs past the
                // live blocks, the loop ends and the raw indexer below is used instead.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (vdObject vdObj in Wrapper)
                    {
                        if (vdObj.Deleted) continue;
                        if (Index == cnt)
                            return new cvdBlock((vdBlock)vdObj);
                        cnt++;
                    }
                }
				return new cvdBlock(Wrapper[Index]);
			}
		}

        public int Count
        {
            get
            {
                // Counts by a full walk when deleted blocks are hidden, so the cost grows with the
                // size of the collection.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (vdBlock vdObj in Wrapper)
                    {
                        if (vdObj.Deleted) continue;
                        cnt++;
                    }
                    return cnt;
                }
                return Wrapper.Count;
            }
        }

        public IxveVo.vdBlock FindName(string Name)
        {
            vdBlock vdObj = Wrapper.FindName(Name);
            return (vdObj == null) ? null : new cvdBlock(vdObj);
        }
        public bool AddItem(IxveVo.vdBlock Object)
        {
            Wrapper.AddItem(((cvdBlock)Object).Wrapper);
            // Reports true whatever the library call does.
            return true;
        }
        public bool RemoveItem(IxveVo.vdBlock Object)
        {
            return Wrapper.RemoveItem(((cvdBlock)Object).Wrapper);
        }

         ///<summary>
        ///Adds a new block definition from dwg or vpb file.
        ///</summary>
        public IxveVo.vdBlock AddFromFile(string FileName,bool redefine)
        {
            vdBlock blk = Wrapper.AddFromFile(FileName,redefine);
            return (blk == null) ? null : new cvdBlock(blk);
        }

        ///<summary>
        ///Adds a block to the collection
        ///</summary>
        public IxveVo.vdBlock Add(string Name, object BasePoint)
        {
            // A null from the library means no block was created, and null is passed back to the
            // caller.
            vdBlock block = Wrapper.Add(Name);
            if (block == null)
                return null;
            // The base point arrives as a COM variant and is converted to a point before it
            // becomes the block origin.
            block.Origin = IxreNia.Variants.Variant2GPoint(BasePoint);
            return new cvdBlock(block);
        }

        /// <summary>
        /// Adds a block definition that is readed from a memory stream. Takes the name of block and the stream as parameters
        /// </summary>
        public IxveVo.vdBlock AddFromMemory(string BlockName, object ByteArray)
        {
            vdBlock block = null;
            try
            {
                // A variant that does not convert to bytes yields null, and no stream is read.
                MiviTro.Geometry.ByteArray b = Variants.Variant2Bytes(ByteArray);
                if (b == null)
                    return null;
                using (System.IO.MemoryStream st = new System.IO.MemoryStream( b.ToByteArray()))
                {
                    block = Wrapper.AddFromStream(BlockName, st); 
                    st.Close(); 
                }
            }
            catch
            {
                // Any failure in conversion or reading becomes a null result instead of an
                // exception for the COM caller.
                block = null;
            }

            return (block == null) ? null : new cvdBlock(block);

        }

        public IxveVo.vdBlock AddFromMemoryString(string BlockName, string MemoryString, int flag)
        {
            if (MemoryString == null)
                return null;
            vdBlock block = null;
            try
            {
                // The string is decoded as Base64; malformed text throws FormatException, which
                // the catch below turns into null.
                using (System.IO.MemoryStream st = new System.IO.MemoryStream(System.Convert.FromBase64String( MemoryString)))
                {
                    block = Wrapper.AddFromStream(BlockName, st, true);
                    st.Close();
                }
            }
            catch
            {
                block = null;
            }

            return (block == null) ? null : new cvdBlock(block);
        }

        #region IEnumerable Members

        public IEnumerator GetEnumerator()
        {
            int cnt = 0;
            // Takes a snapshot: the array is sized by Count, which already honours the deleted
            // flag, so with 5 blocks of which 2 are deleted it holds 3 wrappers, and later changes
            // to the collection do not show up in this enumeration.
            Array arr = Array.CreateInstance(typeof(object), Count);

            foreach (vdBlock vdObj in Wrapper)
            {
                if (IgnoreDeleted)
                    if (vdObj.Deleted) continue;
                object wrp = (object)new cvdBlock(vdObj);
                arr.SetValue(wrp, cnt);
                ++cnt;
            }
            return arr.GetEnumerator();    
        }

        #endregion
    }
}
