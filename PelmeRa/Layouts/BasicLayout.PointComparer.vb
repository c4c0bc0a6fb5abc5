' Ranks gPoint values by a weighted sum of their coordinates, giving an ascending and a descending
' comparison that both match the Comparison(Of gPoint) shape of negative, zero or positive.
Imports ElectricalOM.Layouts

#If _ELECOM_VER_ >= 6.0 Then

Namespace Layouts


    <Serializable()> Partial Public MustInherit Class BasicLayout(Of SourceType As {PelmeRa.Primitives.FeederOM, Class, New})
        Inherits PelmeRa.Groups.BasicGroup(Of SourceType)
        Implements PelmeRa.Primitives.LayoutOM, Runtime.Serialization.ISerializable

        Partial Friend Class PointComparer

            ''' <summary>
            ''' Scores each point as x times |XWeight| plus y times |YWeight|, so a weight's sign is
            ''' ignored; with weights 1 and -2, (3,1) scores 5 and (1,1) scores 3, returning 1.
            ''' </summary>
            Public Function CompareAscending(ByVal a As MiviTro.Geometry.gPoint, ByVal b As MiviTro.Geometry.gPoint) As Integer
                Dim c, d As Double
                c = a.x * Math.Abs(XWeight) + a.y * Math.Abs(YWeight)
                d = b.x * Math.Abs(XWeight) + b.y * Math.Abs(YWeight)
                If c > d Then
                    Return 1
                End If
                ' Points with equal scores compare as 0.
                If c = d Then
                    Return 0
                End If
                Return -1
            End Function

            ''' <summary>
            ''' Uses the same scoring with the result inverted, so the example above returns -1.
            ''' </summary>
            Public Function CompareDescending(ByVal a As MiviTro.Geometry.gPoint, ByVal b As MiviTro.Geometry.gPoint) As Integer
                Dim c, d As Double
                c = a.x * Math.Abs(XWeight) + a.y * Math.Abs(YWeight)
                d = b.x * Math.Abs(XWeight) + b.y * Math.Abs(YWeight)
                If c < d Then
                    Return 1
                End If
                If c = d Then
                    Return 0
                End If
                Return -1
            End Function

        End Class

    End Class

End Namespace

#End If
