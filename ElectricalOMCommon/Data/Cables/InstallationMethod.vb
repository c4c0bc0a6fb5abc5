Namespace Data.Cables
    ''' <summary>
    ''' Describes one cable installation method; the constructor fills Category, Description and
    ''' Key, and the remaining settable properties are left for the caller to assign.
    ''' </summary>
    Public Class InstallationMethod

        ''' <summary>
        ''' Each member carries a Description attribute as display text. Values count up from 0, so
        ''' A to G are 0 to 6 and FlatTwinAndEarth_100 to FlatTwinAndEarth_103 are 7 to 10; the
        ''' number in a member's name is not its value.
        ''' </summary>
        Enum EnumInstallationReference
            <ComponentModel.Description("Method A")> A
            <ComponentModel.Description("Method B")> B
            <ComponentModel.Description("Method C")> C
            <ComponentModel.Description("Method D")> D
            <ComponentModel.Description("Method E")> E
            <ComponentModel.Description("Method F")> F
            <ComponentModel.Description("Method G")> G
            <ComponentModel.Description("Method 100 (Flat twin & Eath)")> FlatTwinAndEarth_100
            <ComponentModel.Description("Method 101 (Flat twin & Eath)")> FlatTwinAndEarth_101
            <ComponentModel.Description("Method 102 (Flat twin & Eath)")> FlatTwinAndEarth_102
            <ComponentModel.Description("Method 103 (Flat twin & Eath)")> FlatTwinAndEarth_103
        End Enum

        ''' <summary>
        ''' Any is 0, so every new instance has this Arrangement until the caller sets another;
        ''' unlike the other members it has no Description attribute.
        ''' </summary>
        Enum EnumInstallationMethodArrangement
            Any
            Trefoil
            <ComponentModel.Description("Flat touching")> FlatTouching
            <ComponentModel.Description("Flat spaced horizontally")> FlatSpacedHorizontally
            <ComponentModel.Description("Flat spaced vertically")> FlatSpacedVertically
        End Enum

        ''' <summary>
        ''' None is 0 and is therefore the Setting of a newly built instance.
        ''' </summary>
        Enum EnumInstallationMethodSetting
            None
            Conduit
            Trunking
        End Enum

        ''' <summary>
        ''' The Description attributes here are the display texts for the categories;
        ''' CategoryDescription hands the current value to GetPropertyDescription.
        ''' </summary>
        Enum EnumInstallationMethodCategory
            <ComponentModel.Description("On or spaced from a surface")> OnOrSpacedFromASurface
            <ComponentModel.Description("In conduit, trunking or ducting")> InConduitTrunkingOrDucting
            <ComponentModel.Description("In ground")> InGround
            <ComponentModel.Description("Direct in wall, ceiling, void space or moulding")> DirectInWallCeilingVoidSpaceOrMoulding
            <ComponentModel.Description("On tray, lader or in free air")> OnTrayLaderOrInFreeAir
            <ComponentModel.Description("In window frame or architrave")> InWindowFrameOrArchitrave
            <ComponentModel.Description("Miscellaneous")> Miscellaneous
        End Enum

        ''' <summary>
        ''' Members without an explicit value count up from 0, so MultiCoreGroundDirect is 7 and 8
        ''' is skipped. Inserting or reordering members above MultiCoreGroundDuct changes their
        ''' numbers.
        ''' </summary>
        Enum EnumMVInstallationMethodKey
            SingleCoreGroundTrefoil
            SingleCoreGroundFlatSpaced
            SingleCoreGroundDuctsTrefoil
            SingleCoreGroundDuctsFlatTouching
            SingleAirTrefoil
            SingleAirFlatTouching
            SingleAirFlatSpaced
            MultiCoreGroundDirect
            MultiCoreGroundDuct = 9
            MultiCoreAir = 10
        End Enum

        Property Category As EnumInstallationMethodCategory

        ReadOnly Property CategoryDescription As String
            Get
                ' Reads the backing field of Category, so it always follows the current Category
                ' value.
                Return ElectricalOMCommon.Functions.GetPropertyDescription(_Category)
            End Get
        End Property

        Property Number As Integer

        ''' <summary>
        ''' Converting Reference to an Integer gives the member's position rather than the number in
        ''' its name, so FlatTwinAndEarth_101 gives 8.
        ''' </summary>
        Property Reference As EnumInstallationReference

        Property Arrangement As EnumInstallationMethodArrangement

        Property Description As String

        Property ImageCode As String

        ReadOnly Property Image As Image

        Property Setting As EnumInstallationMethodSetting

        Private _phase As Integer

        Private _key As Integer
        ''' <summary>
        ''' Nothing in the class assigns _key except the constructor, so Key keeps the value given
        ''' at creation, or -1 when none was passed.
        ''' </summary>
        ReadOnly Property Key As Integer
            Get
                Return _key
            End Get
        End Property
        ''' <summary>
        ''' Key is set only here and stays -1 when omitted. Number, Reference, Arrangement and
        ''' Setting keep their defaults: 0, A, Any and None.
        ''' </summary>
        Public Sub New(desc As String, c As EnumInstallationMethodCategory, Optional key As Integer = -1)
            ' The backing fields are assigned directly. Category and Description can still be
            ' changed later through their public setters, while _key has no setter.
            _Category = c
            _Description = desc
            _key = key
        End Sub

    End Class

End Namespace
