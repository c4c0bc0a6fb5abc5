namespace MiviTro.Professional.CommandActions
{
	/// <summary>
	/// Members take implicit values counting up from zero in declaration order. Inserting a member
	/// in the middle shifts the value of every later one, so add new members at the end.
	/// </summary>
	public enum ActionTransformParameter
	{
		/// <summary>
		/// Translation of geometry to a specified point.
		/// </summary>
		Translation,
		/// <summary>
		/// Scaling X of geometry.
		/// </summary>
		ScaleX,
		/// <summary>
		/// Scaling Y of geometry.
		/// </summary>
		ScaleY,
		/// <summary>
		/// Uniform scaling of geometry.
		/// </summary>
		ScaleXY,
		/// <summary>
		/// Rotation of geometry around cener.
		/// </summary>
		Rotation,
		/// <summary>
		/// Mirrorring of geometry around a specified axix.
		/// </summary>
		Mirror,
		/// <summary>
		/// Rotation in 3D of geometry around cener.
		/// </summary>
		Rotation3d,
		/// <summary>
		/// Direction for transforming.
		/// </summary>
		Direction,
		/// <summary>
		/// Specifies reference rotation.
		/// </summary>
		RotationRef
	}
}
