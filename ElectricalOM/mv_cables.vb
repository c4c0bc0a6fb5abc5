' Builds the in-memory catalogue of medium-voltage cables from hard-coded tables: one dictionary
' of installation methods keyed by enum and one dictionary of cables keyed by code string. Each
' cable carries one installation per supported laying arrangement, and each installation holds
' rows of numeric values. init_mv_cables is the entry point. It creates both dictionaries, fills
' the installation methods first, and then runs the per-table adders; each adder looks its methods
' up in MVInstallations and registers its cables in MVCables. Both dictionaries are public module
' state read by the rest of the program, they stay Nothing until that first call, and later calls
' change nothing because the guard tests MVCables.
Imports ElectricalOMCommon.Data.Cables

Public Module mv_cables

    ''' <summary>
    ''' Holds ten entries after init_mv_installations has run. The key stored in the dictionary is
    ''' also passed into the InstallationMethod it maps to, so a looked-up method reports the same
    ''' key it was found under. The field is Nothing until init_mv_cables creates it, and any adder
    ''' that indexes it before then fails.
    ''' </summary>
    Public MVInstallations As Dictionary(Of InstallationMethod.EnumMVInstallationMethodKey, InstallationMethod)
    ''' <summary>
    ''' Maps each cable's Code string to the cable and holds seven cables after initialisation. The
    ''' codes contain /S/ for the single-core descriptions and /M/ for the three-core ones, and they
    ''' end in Cu or Al to match ConductorMaterial. Dictionary.Add rejects a repeated key, so each
    ''' adder can run only once against a given dictionary.
    ''' </summary>
    Public MVCables As Dictionary(Of String, Cable)

    ''' <summary>
    ''' Precondition: MVInstallations has already been created and is empty, which init_mv_cables
    ''' arranges just before calling this. Called while the field is Nothing, it fails at the first
    ''' Add. Called a second time, it raises ArgumentException at the first repeated key. It must
    ''' finish before any Add_MV_CABLE_ method runs, because those methods use the dictionary
    ''' indexer, and the indexer throws KeyNotFoundException for a key that was never added.
    ''' </summary>
    Public Sub init_mv_installations()


        ' myCat starts as InGround, but the six ground entries below pass the InGround enum value
        ' directly instead of the variable. The variable only takes effect from its reassignment
        ' to the air category onward.
        Dim myCat As InstallationMethod.EnumInstallationMethodCategory = InstallationMethod.EnumInstallationMethodCategory.InGround

        ' Each block assigns key and then uses it twice, once as the dictionary key and once as a
        ' constructor argument, so the two cannot disagree. The four keys named SingleCore are the
        ' ones the single-core adders use for ground and duct laying.
        Dim key As InstallationMethod.EnumMVInstallationMethodKey = InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundTrefoil
        MVInstallations.Add(key, New InstallationMethod("Buried directly in the ground - Trefoil", InstallationMethod.EnumInstallationMethodCategory.InGround, key))

        key = InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundFlatSpaced
        MVInstallations.Add(key, New InstallationMethod("Buried directly in the ground - Flat spaced", InstallationMethod.EnumInstallationMethodCategory.InGround, key))

        key = InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsTrefoil
        MVInstallations.Add(key, New InstallationMethod("In single-way ducts - Trefoil ducts", InstallationMethod.EnumInstallationMethodCategory.InGround, key))

        key = InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsFlatTouching
        MVInstallations.Add(key, New InstallationMethod("In single-way ducts - Flat touching ducts", InstallationMethod.EnumInstallationMethodCategory.InGround, key))

        ' The two ground keys named MultiCore are used only by the three-core cables added in
        ' Add_MV_CABLE_B6 and Add_MV_CABLE_B7. No single-core cable in this module refers to them.
        key = InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDirect
        MVInstallations.Add(key, New InstallationMethod("Buried direct in ground", InstallationMethod.EnumInstallationMethodCategory.InGround, key))

        key = InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDuct
        ' The text passed here is the only thing that distinguishes the ducted multi-core method
        ' from the direct-buried one apart from its key. Both entries carry the InGround category.
        MVInstallations.Add(key, New InstallationMethod("In a buried duct", InstallationMethod.EnumInstallationMethodCategory.InGround, key))


        ' The category switches for the four remaining entries, and all four read the same myCat
        ' value. Any entry appended after this point therefore gets the air category unless myCat
        ' is changed again. Example: MVInstallations(SingleAirFlatSpaced) returns the method built
        ' below with the text "In Air - Flat spaced" and the category OnTrayLaderOrInFreeAir.
        myCat = InstallationMethod.EnumInstallationMethodCategory.OnTrayLaderOrInFreeAir
        key = InstallationMethod.EnumMVInstallationMethodKey.SingleAirTrefoil
        MVInstallations.Add(key, New InstallationMethod("In Air - Trefoil", myCat, key))

        key = InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatTouching
        MVInstallations.Add(key, New InstallationMethod("In Air - Flat touching", myCat, key))

        key = InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatSpaced
        MVInstallations.Add(key, New InstallationMethod("In Air - Flat spaced", myCat, key))

        ' MultiCoreAir is the only air key used by the three-core cables. The three single-core
        ' air keys above serve the single-core cables only.
        key = InstallationMethod.EnumMVInstallationMethodKey.MultiCoreAir
        MVInstallations.Add(key, New InstallationMethod("In air", myCat, key))

    End Sub

    ''' <summary>
    ''' Entry point for the whole catalogue. The guard tests only MVCables, so the body runs at most
    ''' once while MVCables stays set. Example: the first call creates both dictionaries, adds 10
    ''' methods and 7 cables, and returns; a second call finds MVCables non-Nothing and returns at
    ''' once without touching either dictionary.
    ''' </summary>
    Public Sub init_mv_cables()

        If MVCables Is Nothing Then

            ' MVCables is assigned before any adder runs, so if an adder throws part-way, MVCables
            ' stays non-Nothing and partly filled. A later call then skips the whole block and
            ' never completes the missing cables.
            MVCables = New Dictionary(Of String, Cable)
            ' Created here, before init_mv_installations, because that method calls Add on this
            ' field without checking it for Nothing.
            MVInstallations = New Dictionary(Of InstallationMethod.EnumMVInstallationMethodKey, InstallationMethod)

            ' Must come before the adders below. They fetch their methods with
            ' MVInstallations(key), and a key that has not yet been added raises
            ' KeyNotFoundException.
            init_mv_installations()

            ' Every adder receives this one category argument, and each cable it creates is
            ' constructed with it. As a result, all seven cables are built from the same "MV
            ' Cables" category value.
            Dim myCableCategory As New ElectricalOMCommon.Data.Cables.CableCategory("MV Cables")
            ' The adder order sets the order of Add calls into MVCables: single-core copper,
            ' three-core copper (two cables), single-core aluminium, three-core aluminium (two
            ' cables), and then the BS 7870-4.10 cable. If any adder raises ArgumentException
            ' because its code already exists, the adders after it do not run.
            Add_MV_CABLE_B2(myCableCategory)
            Add_MV_CABLE_B6(myCableCategory)
            Add_MV_CABLE_B3(myCableCategory)
            Add_MV_CABLE_B7(myCableCategory)
            Add_MV_CABLE_ElandBS7870_4_10(myCableCategory)

        End If

    End Sub

    ''' <summary>
    ''' Adds one single-core copper cable with a single row, whose first argument is 630, in each of
    ''' the seven single-core installations. It has no entry under any of the three multi-core keys.
    ''' Its rows are identical across the seven installations apart from the second argument.
    ''' </summary>
    Public Sub Add_MV_CABLE_ElandBS7870_4_10(ByVal Category As ElectricalOMCommon.Data.Cables.CableCategory)

        Dim myCable As Cable
        Dim CableInstallation As Cable.CableInstallation

        myCable = New Cable(Category)

        ' The code string becomes the key in MVCables, so it has to be set before the Add on the
        ' next line. An Add with a code already present raises ArgumentException and leaves this
        ' cable out of the dictionary.
        myCable.Code = "ElandBS7870-4.10/S/Cu"
        MVCables.Add(myCable.Code, myCable)

        myCable.Insulation = EnumCableInsulation.XLPE90
        ' SheathCopper is set here, while the two other single-core cables in this module use
        ' EnumSheathType.None. This is the only property besides the texts and the rows that sets
        ' this cable apart from the single-core copper cable added in Add_MV_CABLE_B2.
        myCable.SheathType = EnumSheathType.SheathCopper
        myCable.ConductorMaterial = EnumConductorMaterial.Copper
        myCable.Description = "Copper - BS7870-4.10 Cu/XLPE/MDPE 19/33 (36)kV Graphite Black UV Resistant"
        myCable.DescriptionShort = "Single-core BS7870-4.10 Cu/XLPE/MDPE - Cu"
        myCable.Reference = "BS 7870-4.10"

        ' The copper cables in this module all take 143 and the aluminium ones take 94. Both K
        ' fields receive the same number for every cable here, so reading either field gives the
        ' same result for these cables.
        myCable.K_factor = 143
        myCable.K_factorMoreThan300mm2 = 143


        ' Each installation is built from the phase value, the cable and a method fetched from
        ' MVInstallations. The local CableInstallation is overwritten by the next New, and the
        ' module keeps no other reference to it, so each installation's rows are added straight
        ' after its construction.
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundTrefoil))
        ' Only the second argument changes across the seven installations of this cable: 850 for
        ' both direct-in-ground arrangements, 778 for both duct arrangements and 1108 for the
        ' three air arrangements. Trefoil and flat variants within each group therefore receive
        ' identical rows.
        CableInstallation.CableValues.Add(New Cable.CableValue(630, 850, 0.0000283, 0.0000404, 0.0003236))

        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundFlatSpaced))
        CableInstallation.CableValues.Add(New Cable.CableValue(630, 850, 0.0000283, 0.0000404, 0.0003236))

        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsTrefoil))
        CableInstallation.CableValues.Add(New Cable.CableValue(630, 778, 0.0000283, 0.0000404, 0.0003236))

        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsFlatTouching))
        CableInstallation.CableValues.Add(New Cable.CableValue(630, 778, 0.0000283, 0.0000404, 0.0003236))

        ' The three air installations that follow use keys carrying the OnTrayLaderOrInFreeAir
        ' category from init_mv_installations. The four ground and duct installations above use
        ' keys in the InGround category.
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirTrefoil))
        CableInstallation.CableValues.Add(New Cable.CableValue(630, 1108, 0.0000283, 0.0000404, 0.0003236))

        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatTouching))
        CableInstallation.CableValues.Add(New Cable.CableValue(630, 1108, 0.0000283, 0.0000404, 0.0003236))

        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatSpaced))
        CableInstallation.CableValues.Add(New Cable.CableValue(630, 1108, 0.0000283, 0.0000404, 0.0003236))


    End Sub

    ''' <summary>
    ''' Adds the single-core copper cable: seven installations of twelve rows each, 84 rows in all.
    ''' The rows ascend by first argument from 16 to 400, and every installation of every
    ''' table-based adder in this module uses these same twelve sizes. The third and fourth
    ''' arguments depend only on the row, so each installation repeats the same pair for a given
    ''' size. The fifth argument follows the arrangement instead.
    ''' </summary>
    Public Sub Add_MV_CABLE_B2(ByVal Category As ElectricalOMCommon.Data.Cables.CableCategory)

        Dim myCable As Cable
        Dim CableInstallation As Cable.CableInstallation

        myCable = New Cable(Category)

        myCable.Code = "XLPE-MV/S/Cu"
        MVCables.Add(myCable.Code, myCable)

        myCable.Insulation = EnumCableInsulation.XLPE90
        myCable.SheathType = EnumSheathType.None
        myCable.ConductorMaterial = EnumConductorMaterial.Copper
        myCable.Description = "Copper - Non-armour - Single-core cables with XLPE insulation - Rated voltage 3.6/6 kV to 18/30 kV"
        myCable.DescriptionShort = "Single-core XLPE non-armour - 3.6/6 kV to 18/30 kV - Cu"
        myCable.Reference = "IEC 60502-2"

        myCable.K_factor = 143
        myCable.K_factorMoreThan300mm2 = 143

        'Table B2 Buried directly in the ground, trefoil
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundTrefoil))
        ' The trefoil blocks of this cable share one fifth-argument sequence (0.000153 at 25,
        ' 0.000106 at 240), and the flat blocks share another (0.000246 at 25, 0.000182 at 240).
        ' The duct and air variants reuse the sequence of their arrangement. The 16 row has a zero
        ' fifth argument in all seven installations.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 109, 0.00115, 0.00147, 0))
        ' Literals with long tails, such as 0.0009270000000000001, are Doubles just above 0.000927
        ' and not equal to it. A lookup that compares these values against a typed-in 0.000927
        ' with = will not match, so such comparisons need a tolerance.
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 140, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 166, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 196, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 239, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 285, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 323, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 361, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 406, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 469, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 526, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 590, 0.000047, 0.00006500000000000001, 0.000153))

        'Table B2 Buried directly in the ground, flat spaced
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundFlatSpaced))
        ' Flat spaced in the ground starts above trefoil and ends below it: 113 against 109 at
        ' size 16, but 572 against 590 at size 400. The two blocks have no fixed ratio, so each
        ' one has to be edited from its own column rather than scaled from the other.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 113, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 144, 0.000727, 0.0009270000000000001, 0.000246))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 172, 0.000524, 0.0006680000000000001, 0.000231))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 203, 0.00038700000000000003, 0.000494, 0.000224))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 246, 0.000268, 0.000342, 0.000214))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 293, 0.000193, 0.000247, 0.000206))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 332, 0.000153, 0.00019600000000000002, 0.0002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 366, 0.000124, 0.00016, 0.000194))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 410, 0.0000991, 0.000128, 0.000189))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 470, 0.00007539999999999999, 0.00009900000000000001, 0.000182))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 524, 0.000060100000000000004, 0.00008, 0.000177))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 572, 0.000047, 0.00006500000000000001, 0.00017199999999999998))

        'Table B2 Buried in single-way ducts, trefoil
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsTrefoil))
        ' Ducted trefoil repeats the third, fourth and fifth arguments of the direct-buried
        ' trefoil block row for row. Only the second argument is lower, for example 103 against
        ' 109 at size 16 and 564 against 590 at size 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 103, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 132, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 157, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 186, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 227, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 271, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 308, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 343, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 387, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 447, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 504, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 564, 0.000047, 0.00006500000000000001, 0.000153))

        'Table B2 Buried in single-way ducts, flat touching
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsFlatTouching))
        ' Ducted flat touching uses the flat fifth-argument sequence, the same one as the
        ' flat-spaced ground block, even though its key says touching rather than spaced. An edit
        ' to that sequence has to be repeated in every flat block.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 104, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 133, 0.000727, 0.0009270000000000001, 0.000246))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 159, 0.000524, 0.0006680000000000001, 0.000231))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 188, 0.00038700000000000003, 0.000494, 0.000224))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 229, 0.000268, 0.000342, 0.000214))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 274, 0.000193, 0.000247, 0.000206))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 311, 0.000153, 0.00019600000000000002, 0.0002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 347, 0.000124, 0.00016, 0.000194))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 391, 0.0000991, 0.000128, 0.000189))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 453, 0.00007539999999999999, 0.00009900000000000001, 0.000182))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 510, 0.000060100000000000004, 0.00008, 0.000177))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 571, 0.000047, 0.00006500000000000001, 0.00017199999999999998))


        'Table B2 In air, trefoil
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirTrefoil))
        ' In the air blocks the second argument grows faster with size than in the ground blocks:
        ' at size 400 trefoil gives 845 here against 590 direct-buried. The other three arguments
        ' stay in step with the ground blocks and should be kept that way when editing.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 125, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 163, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 198, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 238, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 296, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 361, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 417, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 473, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 543, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 641, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 735, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 845, 0.000047, 0.00006500000000000001, 0.000153))

        'Table B2 In air, flat touching
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatTouching))
        ' Flat touching in air sits just above trefoil in air: 128 against 125 at size 16 and 647
        ' against 641 at size 240. Its fifth argument follows the flat sequence rather than the
        ' trefoil one.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 128, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 167, 0.000727, 0.0009270000000000001, 0.000246))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 203, 0.000524, 0.0006680000000000001, 0.000231))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 243, 0.00038700000000000003, 0.000494, 0.000224))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 303, 0.000268, 0.000342, 0.000214))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 369, 0.000193, 0.000247, 0.000206))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 426, 0.000153, 0.00019600000000000002, 0.0002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 481, 0.000124, 0.00016, 0.000194))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 550, 0.0000991, 0.000128, 0.000189))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 647, 0.00007539999999999999, 0.00009900000000000001, 0.000182))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 739, 0.000060100000000000004, 0.00008, 0.000177))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 847, 0.000047, 0.00006500000000000001, 0.00017199999999999998))

        'Table B2 In air, flat spaced
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatSpaced))
        ' For every row, flat spaced in air has the largest second argument of the seven blocks of
        ' this cable. Example: at size 240 the values run 469, 470, 447, 453, 641 and 647 in the
        ' other blocks against 745 here.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 150, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 196, 0.000727, 0.0009270000000000001, 0.000246))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 238, 0.000524, 0.0006680000000000001, 0.000231))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 286, 0.00038700000000000003, 0.000494, 0.000224))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 356, 0.000268, 0.000342, 0.000214))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 434, 0.000193, 0.000247, 0.000206))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 500, 0.000153, 0.00019600000000000002, 0.0002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 559, 0.000124, 0.00016, 0.000194))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 637, 0.0000991, 0.000128, 0.000189))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 745, 0.00007539999999999999, 0.00009900000000000001, 0.000182))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 846, 0.000060100000000000004, 0.00008, 0.000177))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 938, 0.000047, 0.00006500000000000001, 0.00017199999999999998))

    End Sub

    ''' <summary>
    ''' Adds the single-core aluminium counterpart of Add_MV_CABLE_B2, with the same seven
    ''' installations and the same twelve sizes. The third and fourth arguments are larger for each
    ''' size (0.001909 against 0.00115 at size 16). The fifth argument is zero for the four smallest
    ''' sizes, 16 to 50, instead of only for 16.
    ''' </summary>
    Public Sub Add_MV_CABLE_B3(ByVal Category As ElectricalOMCommon.Data.Cables.CableCategory)

        Dim myCable As Cable
        Dim CableInstallation As Cable.CableInstallation

        myCable = New Cable(Category)

        myCable.Code = "XLPE-MV/S/Al"
        MVCables.Add(myCable.Code, myCable)

        myCable.Insulation = EnumCableInsulation.XLPE90
        myCable.SheathType = EnumSheathType.None
        myCable.ConductorMaterial = EnumConductorMaterial.Aluminium
        myCable.Description = "Aluminium  - Non-armour - Single-core cables with XLPE insulation - Rated voltage 3.6/6 kV to 18/30 kV"
        myCable.DescriptionShort = "Single-core XLPE non-armour - 3.6/6 kV to 18/30 kV - Al"
        myCable.Reference = "IEC 60502-2"

        ' Aluminium cables here take 94 in both K fields, against 143 for copper.
        myCable.K_factor = 94
        myCable.K_factorMoreThan300mm2 = 94

        'Table B3 Buried directly in the ground, trefoil
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundTrefoil))
        ' The 16 and 25 rows carry longer third and fourth arguments, such as 0.00120682, than the
        ' rows after them. These same pairs appear in every installation of this cable and of both
        ' aluminium three-core cables, so a change has to be copied to all of them.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 84, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 108, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 129, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 152, 0.000641, 0.000882, 0))
        ' From size 70 upward the fifth argument becomes non-zero, starting at 0.000141 in the
        ' trefoil sequence. The flat blocks start at 0.000226 instead.
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 186, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 221, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 252, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 281, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 317, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 367, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 414, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 470, 0.0000778, 0.000103, 0.000111))

        'Table B3 Buried directly in the ground, flat spacing
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundFlatSpaced))
        ' As in the copper table, flat spaced crosses trefoil: 88 against 84 at size 16 but 466
        ' against 470 at size 400. The fifth argument switches to the flat sequence from size 70
        ' upward.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 88, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 112, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 134, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 157, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 192, 0.000443, 0.0005679999999999999, 0.00022600000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 229, 0.00032, 0.00041099999999999996, 0.00021799999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 260, 0.000253, 0.000325, 0.000212))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 288, 0.000206, 0.000265, 0.000207))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 324, 0.000164, 0.000212, 0.000202))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 373, 0.000125, 0.000162, 0.000195))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 419, 0.0001, 0.00013000000000000002, 0.00019))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 466, 0.0000778, 0.000103, 0.000186))


        'Table B3 Buried in single-way ducts, trefoil
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsTrefoil))
        ' Ducted trefoil keeps the trefoil third, fourth and fifth arguments of the direct-buried
        ' block. Only the second argument is lower, for example 80 against 84 at size 16 and 451
        ' against 470 at size 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 80, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 102, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 122, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 144, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 176, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 210, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 240, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 267, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 303, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 351, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 397, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 451, 0.0000778, 0.000103, 0.000111))

        'Table B3 Buried in single-way ducts, flat touching
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleCoreGroundDuctsFlatTouching))
        ' Ducted flat touching pairs the flat fifth-argument sequence with second arguments just
        ' above ducted trefoil, for example 81 against 80 at size 16.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 81, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 103, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 123, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 146, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 178, 0.000443, 0.0005679999999999999, 0.00022600000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 213, 0.00032, 0.00041099999999999996, 0.00021799999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 242, 0.000253, 0.000325, 0.000212))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 271, 0.000206, 0.000265, 0.000207))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 307, 0.000164, 0.000212, 0.000202))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 356, 0.000125, 0.000162, 0.000195))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 402, 0.0001, 0.00013000000000000002, 0.00019))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 457, 0.0000778, 0.000103, 0.000186))


        'Table B3 In air, trefoil
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirTrefoil))
        ' Air trefoil for aluminium: at size 400 the second argument is 673, against 470 for
        ' direct burial. The other three arguments match the direct-buried trefoil block row for
        ' row.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 97, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 127, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 154, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 184, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 230, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 280, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 324, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 368, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 424, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 502, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 577, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 673, 0.0000778, 0.000103, 0.000111))


        'Table B3 In air, flat touching
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatTouching))
        ' Air flat touching differs from air trefoil in the fifth-argument sequence and by a few
        ' units in the second argument, for example 99 against 97 at size 16.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 99, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 130, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 157, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 189, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 236, 0.000443, 0.0005679999999999999, 0.00022600000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 287, 0.00032, 0.00041099999999999996, 0.00021799999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 332, 0.000253, 0.000325, 0.000212))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 376, 0.000206, 0.000265, 0.000207))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 432, 0.000164, 0.000212, 0.000202))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 511, 0.000125, 0.000162, 0.000195))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 586, 0.0001, 0.00013000000000000002, 0.00019))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 676, 0.0000778, 0.000103, 0.000186))


        'Table B3 In air, flat spaced
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.SingleAirFlatSpaced))
        ' Air flat spaced has the highest second argument of this cable, for example 116 at size
        ' 16 and 769 at size 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 116, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 153, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 185, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 222, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 278, 0.000443, 0.0005679999999999999, 0.00022600000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 338, 0.00032, 0.00041099999999999996, 0.00021799999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 391, 0.000253, 0.000325, 0.000212))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 440, 0.000206, 0.000265, 0.000207))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 504, 0.000164, 0.000212, 0.000202))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 593, 0.000125, 0.000162, 0.000195))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 677, 0.0001, 0.00013000000000000002, 0.00019))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 769, 0.0000778, 0.000103, 0.000186))

    End Sub

    ''' <summary>
    ''' Adds two three-core copper cables, non-armoured first and then armoured. Each has the three
    ''' arrangement-free installations. Both pass EnumInstallationPhase.SinglePhase, as the single-core
    ''' cables do.
    ''' </summary>
    Public Sub Add_MV_CABLE_B6(ByVal Category As ElectricalOMCommon.Data.Cables.CableCategory)

        ' The same two locals serve both cables. myCable is reassigned for the armoured cable
        ' halfway through, and CableInstallation for each of the six installations.
        Dim myCable As Cable
        Dim CableInstallation As Cable.CableInstallation

        myCable = New Cable(Category)

        ' NA in this code and A in the armoured code below are the only difference between the two
        ' keys; both end in /M/Cu. Each code must stay distinct, or the second Add raises
        ' ArgumentException.
        myCable.Code = "XLPE-MV-NA/M/Cu"
        MVCables.Add(myCable.Code, myCable)

        myCable.Insulation = EnumCableInsulation.XLPE90
        myCable.SheathType = EnumSheathType.None
        myCable.ConductorMaterial = EnumConductorMaterial.Copper
        myCable.Description = "Copper - Non-armour - Three-core cables with XLPE insulation - Rated voltage 3.6/6 kV to 18/30 kV"
        myCable.DescriptionShort = "Three-core XLPE non-armour - 3.6/6 kV to 18/30 kV - Cu"
        myCable.Reference = "IEC 60502-2"

        myCable.K_factor = 143
        myCable.K_factorMoreThan300mm2 = 143

        'Table B6 Buried direct in ground
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDirect))
        ' The three-core copper rows reuse the third, fourth and fifth arguments of the
        ' single-core copper trefoil blocks exactly, including the zero fifth argument at size 16.
        ' Only the second argument is specific to this cable, for example 101 here against 109 for
        ' the single-core direct trefoil block.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 101, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 129, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 153, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 181, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 221, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 262, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 298, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 334, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 377, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 434, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 489, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 553, 0.000047, 0.00006500000000000001, 0.000153))

        'Table B6 In a buried duct
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDuct))
        ' The buried-duct block is lower than direct burial row for row in the second argument,
        ' for example 87 against 101 at size 16 and 501 against 553 at size 400. The other three
        ' arguments are unchanged.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 87, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 112, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 133, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 158, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 193, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 231, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 264, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 297, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 336, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 390, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 441, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 501, 0.000047, 0.00006500000000000001, 0.000153))


        'Table B6 In air
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreAir))
        ' The air block gives the highest second argument of the three installations for this
        ' cable, for example 696 at size 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 109, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 142, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 170, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 204, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 253, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 304, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 351, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 398, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 455, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 531, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 606, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 696, 0.000047, 0.00006500000000000001, 0.000153))


        'Table B6 Copper (three core)  Rated voltage 3.6/6kV to 18/30kv ARMOURED
        myCable = New Cable(Category)

        ' The non-armoured cable is already in MVCables under its own code, so reassigning myCable
        ' leaves it registered there. Every property below is set again from scratch on the new
        ' cable.
        myCable.Code = "XLPE-MV-A/M/Cu"
        MVCables.Add(myCable.Code, myCable)

        myCable.Insulation = EnumCableInsulation.XLPE90
        ' SWA is the only property, apart from the code and the texts, that sets this cable apart
        ' from the non-armoured one. Insulation, conductor material, reference and K fields are
        ' the same.
        myCable.SheathType = EnumSheathType.SWA
        myCable.ConductorMaterial = EnumConductorMaterial.Copper
        myCable.Description = "Copper - Armoured - Three-core cables with XLPE insulation - Rated voltage 3.6/6 kV to 18/30 kV"
        myCable.DescriptionShort = "Three-core XLPE Armoured - 3.6/6 kV to 18/30 kV - Cu"
        myCable.Reference = "IEC 60502-2"

        myCable.K_factor = 143
        myCable.K_factorMoreThan300mm2 = 143

        'Table B6 Buried direct in ground
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDirect))
        ' The armoured rows differ from the non-armoured ones only in the second argument, and not
        ' always downward: 154 against 153 at size 35, but 541 against 553 at size 400. Across the
        ' three blocks of this cable the largest gap is 13, at size 400 in air.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 101, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 129, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 154, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 181, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 220, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 263, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 298, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 332, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 374, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 431, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 482, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 541, 0.000047, 0.00006500000000000001, 0.000153))

        'Table B6 In a buried duct
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDuct))
        ' The ducted armoured block tracks the ducted non-armoured block within 9 units, for
        ' example 88 against 87 at size 16 and 492 against 501 at size 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 88, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 112, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 134, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 158, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 194, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 232, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 264, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 296, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 335, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 387, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 435, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 492, 0.000047, 0.00006500000000000001, 0.000153))


        'Table B6 In air
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreAir))
        ' The air armoured block repeats the third, fourth and fifth arguments of every other
        ' copper trefoil block. Only the second argument, for example 110 at size 16, is specific
        ' to it.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 110, 0.00115, 0.00147, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 143, 0.000727, 0.0009270000000000001, 0.000153))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 172, 0.000524, 0.0006680000000000001, 0.00014399999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 205, 0.00038700000000000003, 0.000494, 0.00013800000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 253, 0.000268, 0.000342, 0.000129))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 307, 0.000193, 0.000247, 0.000123))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 352, 0.000153, 0.00019600000000000002, 0.00011899999999999999))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 397, 0.000124, 0.00016, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 453, 0.0000991, 0.000128, 0.000111))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 529, 0.00007539999999999999, 0.00009900000000000001, 0.000106))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 599, 0.000060100000000000004, 0.00008, 0.00009900000000000001))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 683, 0.000047, 0.00006500000000000001, 0.000153))

    End Sub

    ''' <summary>
    ''' Adds the aluminium counterparts of the two three-core copper cables: a non-armoured cable
    ''' and then an armoured one, each with the three multi-core installations. Their third, fourth
    ''' and fifth arguments match the single-core aluminium trefoil blocks, including the zero fifth
    ''' argument for sizes 16 to 50.
    ''' </summary>
    Public Sub Add_MV_CABLE_B7(ByVal Category As ElectricalOMCommon.Data.Cables.CableCategory)

        Dim myCable As Cable
        Dim CableInstallation As Cable.CableInstallation

        myCable = New Cable(Category)

        myCable.Code = "XLPE-MV-NA/M/Al"
        MVCables.Add(myCable.Code, myCable)

        myCable.Insulation = EnumCableInsulation.XLPE90
        myCable.SheathType = EnumSheathType.None
        myCable.ConductorMaterial = EnumConductorMaterial.Aluminium
        myCable.Description = "Aluminium  - Non-armour - Three-core cables with XLPE insulation - Rated voltage 3.6/6 kV to 18/30 kV"
        myCable.DescriptionShort = "Three-core XLPE non-armour - 3.6/6 kV to 18/30 kV - Al"
        myCable.Reference = "IEC 60502-2"

        myCable.K_factor = 94
        myCable.K_factorMoreThan300mm2 = 94

        'Table B7 Buried direct in ground
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDirect))
        ' Direct burial for the non-armoured aluminium cable: 78 at size 16 and 438 at size 400 in
        ' the second argument. The fifth argument becomes non-zero at size 70 with 0.000141.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 78, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 100, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 119, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 140, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 171, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 203, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 232, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 260, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 294, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 340, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 384, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 438, 0.0000778, 0.000103, 0.000111))

        'Table B7 In a buried duct
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDuct))
        ' The buried-duct rows run below direct burial, for example 67 against 78 at size 16 and
        ' 398 against 438 at size 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 67, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 87, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 103, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 122, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 150, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 179, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 205, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 231, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 262, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 305, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 346, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 398, 0.0000778, 0.000103, 0.000111))


        'Table B7 In air
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreAir))
        ' The air rows give this cable's largest second argument per size, for example 552 at size
        ' 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 84, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 110, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 132, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 158, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 196, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 236, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 273, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 309, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 355, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 415, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 475, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 552, 0.0000778, 0.000103, 0.000111))


        'Table B7 Aluminium (three core)  Rated voltage 3.6/6kV to 18/30kv ARMOURED
        myCable = New Cable(Category)

        ' The armoured aluminium cable is registered under its own code after the non-armoured
        ' one. Its properties match the non-armoured cable except for SheathType and the texts.
        myCable.Code = "XLPE-MV-A/M/Al"
        MVCables.Add(myCable.Code, myCable)

        myCable.Insulation = EnumCableInsulation.XLPE90
        myCable.SheathType = EnumSheathType.SWA
        myCable.ConductorMaterial = EnumConductorMaterial.Aluminium
        myCable.Description = "Aluminium  - Armoured - Three-core cables with XLPE insulation - Rated voltage 3.6/6 kV to 18/30 kV"
        myCable.DescriptionShort = "Three-core XLPE Armoured - 3.6/6 kV to 18/30 kV - Al"
        myCable.Reference = "IEC 60502-2"

        myCable.K_factor = 94
        myCable.K_factorMoreThan300mm2 = 94

        'Table B7 Buried direct in ground
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDirect))
        ' The armoured aluminium rows differ from the non-armoured ones only in the second
        ' argument, by at most 7 across the three blocks. Example: 432 against 438 at size 400 for
        ' direct burial, with equal values at size 16.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 78, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 100, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 119, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 140, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 171, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 204, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 232, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 259, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 293, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 338, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 380, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 432, 0.0000778, 0.000103, 0.000111))

        'Table B7 In a buried duct
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreGroundDuct))
        ' The ducted armoured rows are sometimes one unit above the non-armoured ones and
        ' sometimes below them: 68 against 67 at size 16, but 393 against 398 at size 400.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 68, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 87, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 104, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 123, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 150, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 180, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 206, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 231, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 262, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 304, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 343, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 393, 0.0000778, 0.000103, 0.000111))


        'Table B7 In air
        CableInstallation = New Cable.CableInstallation(Cable.CableInstallation.EnumInstallationPhase.SinglePhase, myCable, MVInstallations(InstallationMethod.EnumMVInstallationMethodKey.MultiCoreAir))
        ' The air armoured rows close the catalogue. After this, MVCables holds all seven cables
        ' and every one of the ten installation keys has been used at least once.
        CableInstallation.CableValues.Add(New Cable.CableValue(16, 85, 0.0019089999999999999, 0.0024402, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(25, 111, 0.00120682, 0.00153882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(35, 133, 0.000868, 0.001113, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(50, 159, 0.000641, 0.000882, 0))
        CableInstallation.CableValues.Add(New Cable.CableValue(70, 196, 0.000443, 0.0005679999999999999, 0.00014099999999999998))
        CableInstallation.CableValues.Add(New Cable.CableValue(95, 238, 0.00032, 0.00041099999999999996, 0.000134))
        CableInstallation.CableValues.Add(New Cable.CableValue(120, 274, 0.000253, 0.000325, 0.00013000000000000002))
        CableInstallation.CableValues.Add(New Cable.CableValue(150, 309, 0.000206, 0.000265, 0.000127))
        CableInstallation.CableValues.Add(New Cable.CableValue(185, 354, 0.000164, 0.000212, 0.000122))
        CableInstallation.CableValues.Add(New Cable.CableValue(240, 415, 0.000125, 0.000162, 0.000118))
        CableInstallation.CableValues.Add(New Cable.CableValue(300, 472, 0.0001, 0.00013000000000000002, 0.000114))
        CableInstallation.CableValues.Add(New Cable.CableValue(400, 545, 0.0000778, 0.000103, 0.000111))

    End Sub

End Module
