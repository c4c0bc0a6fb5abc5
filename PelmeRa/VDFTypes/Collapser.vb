' Collapser is a Device built on the "small_rectangle" block. It is stretched to a requested width
' and height, carries solid red hatch properties, and does nothing when clicked or hovered. Base
' state is serialized first and the hatch follows as a byte array under the "_hatch" key. The
' reading constructor reads it back with the same key and type. Copies clone the hatch, so the two
' shapes do not share fill settings.
Imports System.Runtime.Serialization

Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Professional.Constants
Imports MiviTro.Serialization

Namespace VDFTypes
<Serializable()>
Public Class Collapser
    Inherits Device
    Implements ISerializable

    Protected _hatch As vdHatchProperties

#Region "Serialization"
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)

        info.AddValue("_hatch", _serialize(_hatch))

    End Sub

    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

        ' GetValue throws if "_hatch" is missing, so only streams written by GetObjectData above
        ' can be read.
        _hatch = _deserialize(Of vdHatchProperties)(info.GetValue("_hatch", GetType(Byte())))

    End Sub
#End Region
    
    Public Sub New()
        _Defaults()

    End Sub

    Public Sub New(_w As Double, _h As Double)
        MyBase.New("small_rectangle")

        ' _Defaults runs before _resize, so the hatch exists however the scaling turns out.
        _Defaults()

        _resize(_w, _h)

    End Sub

    Public Sub New(cp As Collapser)
        MyBase.New(cp)

        _hatch = cp._hatch.Clone()
    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New Collapser(Me)
    End Function


    Private Sub _Defaults()
        _hatch = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        _hatch.FillColor.FromSystemColor(System.Drawing.Color.Red)

    End Sub

    ''' <summary>
    ''' Scales the insert by the ratio of the target size to the block's current bounding box, and
    ''' leaves z unchanged. For example, a 2 by 1 block asked to be 10 by 3 gives sx = 5 and sy = 3.
    ''' </summary>
    Protected Sub _resize(_w As Double, _h As Double)
        Dim _tr As New Matrix
        Dim _w0 = _insert.Block.BoundingBox.Width
        Dim _h0 = _insert.Block.BoundingBox.Height
        Dim sx = _w / _w0
        Dim sy = _h / _h0
        _tr.ScaleMatrix(sx, sy, 1)

        _insert.Transformby(_tr)

    End Sub

    ''' <summary>
    ''' Empty overrides mean clicks and hovers on the collapser run no base behaviour.
    ''' </summary>
    Public Overrides Sub RaiseClicked(gp As gPoint, _click As Primitives.Click)

    End Sub

    Public Overrides Sub RaiseHovered(gp As gPoint)

    End Sub

End Class
End Namespace
