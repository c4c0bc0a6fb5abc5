Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports PelmeRa
Imports Xunit

Public Class ColouringTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>Red pixels of the given place on the page as the engine's own render draws it.</summary>
    Private Shared Function RedPixels(root As RootContainer, place As Box) As Integer
        Dim n = 0
        Using bmp As New Bitmap(200, 400)
            Using gr = Graphics.FromImage(bmp)
                root._doc.Model.RenderToGraphics(gr, place, bmp.Width, bmp.Height)
            End Using
            For x = 0 To bmp.Width - 1
                For y = 0 To bmp.Height - 1
                    Dim c = bmp.GetPixel(x, y)
                    If c.R > 150 AndAlso c.G < 80 AndAlso c.B < 80 Then n += 1
                Next
            Next
        End Using
        Return n
    End Function

    ''' <summary>Colouring by equipment tag draws a tagged circuit in its tag's colour; normal colouring does not.</summary>
    <Fact>
    Sub ColouringByEquipmentTagDrawsTheTagColour()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                SchematicJobTests.BuildNetwork(root, board, ProgramData.LightingKind)
                Dim fc1 = CType(board.Nodes(0), element)
                fc1.EqTag = "L1"
                fc1.EqTagColor = Color.Red.ToArgb()
                Dim place = SchematicJobTests.BoxOf(fc1)
                Dim plain = RedPixels(root, place)
                host._schematics_control.ColoringMethod = SchematicsControl.EnumColoringMethod.EquipmentTag
                Dim tagged = RedPixels(root, place)
                Assert.Equal(0, plain)
                Assert.True(tagged > 20, "red pixels: " & tagged)
            End Sub)
    End Sub

    ''' <summary>Colouring by equipment tag draws a tagged supply whose tag has no colour chosen as it draws it uncoloured.</summary>
    <Fact>
    Sub ColouringByEquipmentTagLeavesASupplyWithoutTagColourDrawn()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                Dim s = SchematicJobTests.BuildNetwork(root, board)
                s._EqTag = "S1"
                Dim place = CType(CType(s.ExtendedTag, Primitives.CircuitOM).Internal, MiviTro.Professional.vdPrimaries.vdFigure).BoundingBox
                Dim plain = LitPixels(root, place)
                host._schematics_control.ColoringMethod = SchematicsControl.EnumColoringMethod.EquipmentTag
                Assert.Equal(plain, LitPixels(root, place))
            End Sub)
    End Sub

    ''' <summary>Pixels of the given place on the page, as the engine's own render draws it, that differ from its corner.</summary>
    Private Shared Function LitPixels(root As RootContainer, place As Box) As Integer
        Dim n = 0
        Using bmp As New Bitmap(200, 200)
            Using gr = Graphics.FromImage(bmp)
                root._doc.Model.RenderToGraphics(gr, place, bmp.Width, bmp.Height)
            End Using
            Dim background = bmp.GetPixel(0, 0)
            For x = 0 To bmp.Width - 1
                For y = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y) <> background Then n += 1
                Next
            Next
        End Using
        Return n
    End Function
End Class
