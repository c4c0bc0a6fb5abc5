' Orders gPoint values by their signed projection onto the direction in DirectionX and DirectionY,
' which is the dot product of point and direction. Both comparison methods compute the same
' projection and return 1, 0 or -1, one for ascending order and the other for its reverse. Each
' matches the Comparison(Of gPoint) shape, so it can be passed to a sort, and the direction must
' be set before sorting.
Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization

Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Professional.Interfaces

Imports PelmeRa.Primitives

Imports ElectricalOMCommon.GeneralFunctions
Imports ElectricalOMCommon


Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits PelmeRa.Groups.BasicGroup(Of SourceType)
        Implements LayoutOM, ISerializable

#Region "Private Classes"

        Partial Class _conductor_padding_action
            Inherits Undo.BaseUndoAction

#Region "Overrides"


#End Region 'Overrides

        End Class

        Friend Partial Class PointProjectionComparer
            ' State used across this class's files and declared in none of them.
            Private DirectionX As SByte
            ''' <summary>
            ''' When both components are zero, every projection is 0, so every pair compares equal.
            ''' </summary>
            Private DirectionY As SByte


            ''' <summary>
            ''' Returns 1 when first lies further along the direction, 0 only when the two doubles
            ''' are exactly equal, and -1 otherwise.
            ''' </summary>
            Public Function CompareAscending(ByVal first As gPoint, ByVal second As gPoint) As Integer
                Dim firstValue, secondValue As Double
                ' The signed projection orders points along the direction, e.g.
                ' direction (0.6, -0.8) maps point (10, 5) to 10*0.6 - 5*0.8 = 2.
                firstValue = first.x * DirectionX + first.y * DirectionY
                secondValue = second.x * DirectionX + second.y * DirectionY
                If firstValue > secondValue Then
                    Return 1
                End If
                If firstValue = secondValue Then
                    Return 0
                End If
                Return -1
            End Function

            ''' <summary>
            ''' Mirrors CompareAscending with the test reversed: for direction (1, 0), points (3, 7)
            ''' and (5, 0) project to 3 and 5, and since 3 &lt; 5 it returns 1, which sorts (5, 0)
            ''' first.
            ''' </summary>
            Public Function CompareDescending(ByVal first As gPoint, ByVal second As gPoint) As Integer
                Dim firstValue, secondValue As Double
                firstValue = first.x * DirectionX + first.y * DirectionY
                secondValue = second.x * DirectionX + second.y * DirectionY
                If firstValue < secondValue Then
                    Return 1
                End If
                If firstValue = secondValue Then
                    Return 0
                End If
                Return -1
            End Function

        End Class

#End Region 'Private Classes

    End Class
End Namespace
