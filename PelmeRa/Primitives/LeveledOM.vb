' Declares LeveledOM, which covers a feeder split into lower levels, each a LowerLeveledFeeder.
' Its members set and read the level count and spacing, convert between a global way index and a
' level plus local index, clone levels, and swap their graphics. _clone_levels produces the same
' dictionary type that the replace and update members consume.
Imports Common.Operations.VectorOperations
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Interfaces
Imports PelmeRa.VDFTypes
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Layouts


Namespace Primitives
	Public Interface LeveledOM
		'-----------------------------------------------------------
		Property padding_between_levels As Double

		''' <summary>
		''' The result maps LowerLeveledFeeder to LowerLeveledFeeder, the same type that
		''' _replace_leveled_graphics and _update_leveled_shapes_to_vdgroup take.
		''' </summary>
		Function _clone_levels() As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)
		Sub _replace_leveled_graphics(_graphic As BaseShape, _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder))

		Sub _update_leveled_shapes_to_vdgroup(_levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder))
		Sub _check_levels_for_block_labels_incl()

		'--------------------------------------------------------------
		ReadOnly Property NumberOfLevels As UInt32


		'-------------------------------------------------------------
		Function _determine_level_and_local_index(_global_index As UInteger,
												  ByRef _level_index As Integer,
												  ByRef _local_index As Integer) As VDFTypes.LowerLeveledFeeder

		''' <summary>
		''' This goes in the opposite direction to _determine_level_and_local_index, from a level
		''' and local index back to a global index.
		''' </summary>
		Function _fetch_index_global(_level As LowerLeveledFeeder, _local_index As Integer) As Integer

		''' <summary>
		''' Returns a Boolean instead of throwing for the given count.
		''' </summary>
		Function _set_number_of_levels(_number_of_levels As UInteger) As Boolean

		Sub _set_layer_for_undo_action(layer As vdLayer)

		ReadOnly Property LowerLevels As List(Of LowerLeveledFeeder)


		Function _obtain_atoms_extended_by_level() As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))

		Sub _place_distribution_circuit_internal(_supply As LayoutOM,
							  _side As FeederSide,
							  _way As gPoint,
							  _terminal As gPoint,
							  _group As CircuitOM)


		Function _tethering_acceptable() As Boolean


		Sub _check_for_treatment_following_paste()

		Sub _update_graphics()

		Sub _alt_update_graphics()
     ''' <summary>
     ''' This and padding_between_levels are separate Double properties, and both must be
     ''' implemented.
     ''' </summary>
     Property _padding_between_levels As Double
	End Interface
End Namespace
