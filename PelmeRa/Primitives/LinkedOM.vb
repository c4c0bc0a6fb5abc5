' Turns on strict typing for this file. LinkedOM extends CircuitOM with origin displacement and
' three events for figures being added or removed and for replacement.
Option Strict On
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

Namespace Primitives
	Public Interface LinkedOM
		Inherits CircuitOM


		''' <summary>
		''' The displacement is a gPoint offset.
		''' </summary>
		Sub DisplaceOrigin(displacement As gPoint)

		Event AddFigureEvent(where As BaseOM)
		Event RemoveFigureEvent(where As BaseOM)
		Event NeedReplacement()

	End Interface

End Namespace
