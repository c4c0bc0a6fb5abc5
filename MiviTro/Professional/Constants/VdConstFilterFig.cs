using System.Runtime.InteropServices;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstFilterFig is used to filter callback events based on the figures/entities. 
	/// </summary>
	[GuidAttribute("CB9BCDED-22E7-4270-B8A2-9638B7EDCD10")]
    [ComVisible(true)]
    public enum VdConstFilterFig
    {
		/// <summary>
		/// Constant specifying no filtering of entities. Filter callback is called for all entities.
		/// </summary>
        FILTERFIG_NONE = 0x00,
		/// <summary>
		/// Constant specifying filtering of entities over selection process.
		/// </summary>
        FILTERFIG_SELECT = 200,
		/// <summary>
		/// Constant specifying filtering of entities over tool tips.
		/// </summary>
        FILTERFIG_TOOLTIP = 201,
		/// <summary>
		/// Constant specifying filtering of entities over grip point calculation.
		/// </summary>
        FILTERFIG_GETEPOINTNTITY = 202,
        
        /// <summary>
        /// Constant specifying filtering of polyface mesh entities over the detection proccess of edge selection.
        /// </summary>
        FILTERFIG_POLYFACE_EDGE_SELECT = 203,
                        
        /// <summary>
        /// Constant specifying filtering of polyface mesh entities over the detection proccess of face selection.
        /// </summary>
        FILTERFIG_POLYFACE_FACE_SELECT = 204,

		/// <summary>
		/// Constant specifying filtering of entities over the detection process of mouse over.
		/// </summary>
        FILTERFIG_MOUSE_OVER = 205,

        /// <summary>
        /// Constant specifying filtering of entities over the object snap process.
        /// </summary>

        FILTERFIG_OBJECT_SNAPS = 206,

        /// <summary>
        /// Constant specifying filtering of entities over the removal from a selection.
        /// </summary>
        FILTERFIG_DESELECT = 207,
        /// <summary>
        /// Constant specifying filtering of entities over erasing.
        /// </summary>
        vdConstFilterFigEraseFig = 208,
        /// <summary>
        /// Constant specifying filtering of entities over mirroring.
        /// </summary>
        vdConstFilterFigMirror = 209,
       
    }
}
