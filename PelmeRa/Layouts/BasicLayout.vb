' Holds part of an abstract layout group built around a feeder source. Through LayoutOM it exposes
' presentation flags, lower-module offsets and a standard final-circuit breadth, and it forwards
' way-visibility, level-count and tether calls to helpers that live elsewhere in the class. The
' setters and handlers that change state call _check_undo while the old values are still in place.
' _mirror_db adds conductor padding and general padding to the base mirroring.
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace Layouts
	<Serializable()>
	Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
		Inherits BasicGroup(Of SourceType)
		Implements LayoutOM
	    ' State used across this class's files and declared in none of them.
	    Private __bypass_repositioning As Boolean
	    Private _compacted_mode As Boolean
	    Protected Friend _conductor_padding As Dictionary(Of PaddingKey, gPoint)
	    Private _drawing_conductors_manual_mode As Boolean
	    Private _ff As _LayoutFinalCircuit
	    Private _fi As _LayoutFinalCircuitAt
	    Private _fl As _Layout
	    Private _force_hide_ways As Boolean
	    Private _ft As _LayoutTranslate
	    Private _last_layout_padding As Double
	    Private _obtaining_all_dbs As Boolean
	    Private _obtaining_all_dbs_for_supply_side_padding As Boolean
	    Private _pad_for_copy As gPoint
	    Private _pX As Double
	    Private _pY As Double
	    Private _prelayout_handler_after As _Layout
	    Private _presentation_layer As MiviTro.Professional.vdPrimaries.vdLayer
	    Protected _presentation_mode As Boolean
	    Protected _straight_layout As Boolean
	    Private _TransparentMode As Boolean
	    Protected Friend _undergoing_reorientation As Boolean
	    Protected _way_width As Double
	    Protected fpX As Double
	    Protected fpY As Double
	    Private lowerModules_pX As Double
	    Private lowerModules_pY As Double
	    Private modules_pX As Double
	    Private modules_pY As Double
	    Protected switchboards_pX As Double
	    Protected switchboards_pY As Double


		''' <summary>
		''' Read-only through LayoutOM; the backing field is private, so only this class's code can
		''' change it.
		''' </summary>
		Public ReadOnly Property LowerModulespX As Double Implements LayoutOM.LowerModulespX
			Get
				Return lowerModules_pX
			End Get
		End Property

		Public ReadOnly Property LowerModulespY As Double Implements LayoutOM.LowerModulespY
			Get
				Return lowerModules_pY
			End Get
		End Property


#Region "Incomer devices sxh"

		Public Sub refreshIncomerDevices() Implements Primitives.LayoutOM.refreshIncomerDevices
		End Sub

#End Region

#Region "presentation properties"



		Public Property CompactedMode As Boolean Implements LayoutOM.CompactedMode
			Get
				Return _compacted_mode
			End Get
			Set(ByVal value As Boolean)
				' An unchanged value returns early, so setting the same value calls no
				' _check_undo.
				If value = _compacted_mode Then Exit Property
				_check_undo()
				_compacted_mode = value
			End Set
		End Property

		Public Property StraightLayout As Boolean Implements LayoutOM.StraightLayout
			Get
				Return _straight_layout
			End Get
			Set(ByVal value As Boolean)
				If value = _straight_layout Then Exit Property
				_check_undo()
				_straight_layout = value
			End Set
		End Property

#End Region

#Region "This region includes lockers related to the layouts for enabling disabling features"

#End Region


		''' <summary>
		''' Passes this layout's atom count and _number along with the requested level count; the
		''' result is the helper's answer unchanged.
		''' </summary>
		Public Function _acceptable_number_of_levels(_number_of_levels As UInteger) As Boolean Implements LayoutOM._acceptable_number_of_levels
			Return _acceptable_number_of_levels_internal(Me.Atoms.Length, _number_of_levels, Me._number)
		End Function

		Private Sub _tether_distribution_circuits_op()
			_tether_distribution_circuits()
		End Sub

		''' <summary>
		''' The flag defaults to True and is forwarded unchanged to _untether_distribution_circuits.
		''' </summary>
		Private Sub _untether_distribution_circuits_with_check(Optional _do_post_untether_op As Boolean = True)
			_untether_distribution_circuits(_do_post_untether_op)
		End Sub

		''' <summary>
		''' Make adjustments to the layouts based on the content of the innere switchboards
		''' </summary>
		Public Overridable Sub _way_visibility_handler() Implements LayoutOM._way_visibility_handler
			' In presentation mode way visibility is left as it is and no undo entry is taken.
			If _presentation_mode Then Exit Sub

			' Runs only outside presentation mode, and before the ways change.
			_check_undo()

			' Passes the direct list, the switchboard list and the full switchboard list, so
			' visibility is worked out from all three containers.
			_ways_visibility_from_container(Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards)
		End Sub


		''' <summary>
		''' Every element is allowed at this level; derived layouts can override this to refuse
		''' changes.
		''' </summary>
		Public Overridable Function _allow_change_to_way(_element As ElectricalOMCommon.element) As Boolean Implements LayoutOM._allow_change_to_way
			Return True
		End Function

		Public Property FinalCircuitStandardBreadth As Double Implements LayoutOM.FinalCircuitStandardBreadth
			Get
				Return _final_circuit_standard_breadth
			End Get
			Set(value As Double)
				' Unlike CompactedMode and StraightLayout there is no equality check, so
				' _check_undo runs on every set, including one with the same value.
				_check_undo()
				_final_circuit_standard_breadth = value
			End Set
		End Property


#Region "conductor padding key handling"


		Protected Overrides Sub _mirror_db(_switchboard As LayoutOM)
			' Base mirroring runs first. Undo is then checked before conductor offsets and spacing
			' are overwritten.
			MyBase._mirror_db(_switchboard)

			_check_undo()

			' CType throws InvalidCastException if the switchboard is a LayoutOM that is not this
			' BasicLayout type.
			_mirror_conductor_padding(CType(_switchboard, BasicLayout(Of SourceType)))
			_mirror_padding(_switchboard)

		End Sub

#End Region

	End Class
End Namespace
