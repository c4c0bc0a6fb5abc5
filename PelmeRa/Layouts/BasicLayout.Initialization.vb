Namespace Layouts

    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>
        ''' Puts a circuit made for a tree node at its way (adding it installs the devices it carries,
        ''' see CircuitAddedHandler) and gives the way the node's RCD and CPD, as a board moved under a
        ''' junction gets them (GroupOM.Layout).
        ''' </summary>
        Protected Sub _general_initialization(circuit As Primitives.CircuitOM, node As ElectricalOMCommon.Tree.TreeNode, index As UInteger)
            Me.Add(circuit, index)
            Dim _element = TryCast(node, ElectricalOMCommon.element)
            If _element IsNot Nothing Then
                Me._handle_rcd(_element, index)
                Me._handle_cpd(_element, index)
            End If
        End Sub

    End Class

End Namespace
