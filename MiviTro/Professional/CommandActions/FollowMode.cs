using System;

namespace MiviTro.Professional.CommandActions
{
	/// <summary>
	/// Defines enumeration constants used to define various flags for operation of FollowWifClip of base actions.
	/// </summary>
    [Flags]
    public enum FollowMode
    {
		/// <summary>
		/// Base point of the block does not show on the clipboard.
		/// </summary>
		None = 0,
		/// <summary>
		/// The base point of the block locks on the region bounding points.
		/// </summary>
		LockOnRegionPoints = 1,
		/// <summary>
		/// The base point of the block locks in to the region bounding.
		/// </summary>
		LockInsideRegionBounding = 2,
		/// <summary>
		/// Specifies that base point can lock out the region bounding.
		/// </summary>
		AllowLockOutSideScreen = 4
    }
}
