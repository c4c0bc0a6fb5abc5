/*
 * Marks where a group begins or ends on ModificationHistory's undo stack. StoreUndoGroup pushes a
 * marker whose Group property holds the opposite of the stored value. Undo writes the stored value
 * back and counts markers: an end marker (false) raises the group count and a begin marker (true)
 * lowers it. Undo keeps popping until the count returns to zero.
 */
using MiviTro.Serialize;

namespace MiviTro.Professional.UndoRedo
{
    /// <summary>
    /// <para>Functional Group</para>
    /// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.ComDefaultInterface(typeof(MiviTro.Professional.UndoRedo.IUndoGroup))]
	[System.Runtime.InteropServices.Guid("8151311B-3FF1-4F40-AFFE-B5C7957D0423")]
    public class UndoGroup : BaseObject, IUndoGroup
    {
        /// <summary>
        /// <para>Group</para>  
        /// </summary>
        private bool mGroup = false;
        /// <summary>
        /// Receives the stored value when the marker is undone or redone through reflection.
        /// </summary>
        public bool Group
        {
            get { return mGroup; }
            set { mGroup = value; }
        }

        /// <summary>
        /// <para>Description</para>  
        /// </summary>
        public string Description
        {
            get { return mDescription; }
        }
        private string mDescription = "GROUP";

        /// <summary>
        /// <para>UndoGroup Constructor</para>  
        /// <returns>void</returns>		
        /// </summary>
        public UndoGroup()
            : base()
        {
        }

        /// <summary>
        /// <para>UndoGroup Constructor</para>  
        /// <returns>void</returns>		
        /// </summary>
        /// <param name="description">description</param>
        public UndoGroup(string description)
            : base()
        {
            mDescription = description;
        }

        /// <summary>
        /// Returns the Description
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Shown where the stacks are listed; it defaults to "GROUP".
            return Description;
        }
    }
}
