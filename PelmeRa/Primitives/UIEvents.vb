' Declares two events for implementers to raise: _Clicked and _Hovered. Both pass the grip
' selection as an Object array together with a BaseShape.
Imports System.Runtime.CompilerServices

Imports MiviTro.Geometry

Imports PelmeRa.VDFTypes

Imports MiviTro.Professional.vdObjects

Namespace Primitives

    Public Interface UIEvents

        Event _Clicked(click As Click, _grip_selection() As Object, shape As BaseShape)

        Event _Hovered(_grip_selection() As Object, shape As BaseShape)

    End Interface

End Namespace
