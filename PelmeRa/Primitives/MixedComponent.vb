Imports MiviTro.Geometry

''' <summary>
''' A MixedComponent is a two mode component that behaves 
''' as a one single dimensional component in automatic mode 
''' and behaves as a bidimensional component in manual mode.
''' </summary>
''' <remarks></remarks>
Namespace Primitives
	Public Interface MixedComponent
		Inherits DeviceManager


		''' <summary>
		''' Returns this extension at index u
		''' </summary>
		''' <param name="side">Makes this property only really usefull for the SwitchBoard class.</param>
		''' <paramref name="u">Mean the index of this extension.</paramref>
		''' <remarks></remarks>
		Default Property Extension(u As UInteger, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As DeviceManager


		''' <summary>
		''' Returns or sets the ExtensionCable at index [u]
		''' </summary>
		''' <param name="side">Side matters only for SwitchBoard class</param>
		''' <remarks></remarks>
		Property ExtensionCable(u As UInteger, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As VDFTypes.PolyLine


		''' <summary>
		''' Provides access to the box which covers all the figures accumulated 
		''' from the farest extension.
		''' </summary>
		''' <remarks></remarks>
		ReadOnly Property _BigBox As Box

		''' <summary>
		''' Unlike _BigBox, it can be asked for a given side, which defaults to One.
		''' </summary>
		ReadOnly Property _BigBoxQ(Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As Box
     Sub _layout_(container_index As UInt32, elements As Groups.WaysContainer(Of CircuitOM), pX As Double, pY As Double)
     Sub _make_same_ecs(_feeder As VDFTypes.BaseShape, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
     Sub _place_extension(u As UInt32, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
     Sub _place_extension(_feeder As VDFTypes.BaseShape, u As UInt32, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

	End Interface

	Public Interface PolyOM
		''' <summary>
		''' Vertexes is a function, not a property, so each call may do work.
		''' </summary>
		Function Vertexes() As Vertexes

		Property ManualMode As Boolean
	End Interface

End Namespace
