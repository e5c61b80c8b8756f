' Tests of the Nexus library through its public calls, on the fuel models of fuelmdl.txt.
Public Class NexusTests

    ''' <summary>
    ''' The load's errStr is the assertion message, so a failed load shows its reason in the test
    ''' output.
    ''' </summary>
    Private Shared Function Models() As clsFuelModels
        Dim io As New FuelModel_IO
        Assert.True(io.LoadFuelModel("fuelmdl.txt"), io.errStr)
        Return io.fmColl
    End Function

    ' A conifer stand: TU5 surface fuels, FM10 for the crown fire rate.
    Private Shared Function Stand() As clsNexusInputs
        Dim ins As New clsNexusInputs
        ins.VegType = 2
        ' LowInputs.LowOrHigh keeps its default, which these tests show is accepted for the low
        ' set.
        ins.HighInputs.LowOrHigh = 1
        ins.LowInputs.fuelModelID = 165
        ins.HighInputs.fuelModelID = 10
        For Each s As clsNexusInputSet In New clsNexusInputSet() {ins.LowInputs, ins.HighInputs}
            s.WindReductionFactor = 0.4 : s.MultiplierROS = 1 : s.MultiplierLoadDepth = 1 : s.MultiplierIntensity = 1
        Next
        ins.CanopyBaseHeight = 10 : ins.CanopyBulkDensity = 0.12 : ins.ConiferFoliarMC = 100
        ins.CrownFuelLoad = 5 : ins.HCrown = 7745 : ins.OpenWindSpeed = 10 : ins.Temperature = 80
        ins.Dead1HrMC = 6 : ins.Dead10HrMC = 7 : ins.Dead100HrMC = 8 : ins.DeadHerbMC = 6
        ins.LiveHerbMC = 60 : ins.LiveWoodyMC = 90
        Return ins
    End Function

    ''' <summary>
    ''' A new clsNexus is built on every call, using the given models or the standard file. Any
    ''' input error fails the assertion here, with ErrorDescription as the message.
    ''' </summary>
    Private Shared Function Calc(ins As clsNexusInputs, Optional fms As clsFuelModels = Nothing) As clsNexusOutputs
        Dim nx As New clsNexus, ok As Boolean
        nx.FuelModels = If(fms, Models())
        Calc = nx.CalculateNexusOutputs(ins, ok)
        Assert.True(ok, Calc.ErrorDescription)
    End Function

    Private Shared Function TempFile(ParamArray lines() As String) As String
        ' The GUID in "N" format has no hyphens and makes each file name unique. WriteAllLines
        ' writes each argument as one line, so tests can build fuel model files inline.
        TempFile = Path.Combine(Path.GetTempPath(), "fm" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllLines(TempFile, lines)
    End Function

    <Fact> Public Sub FireBehaviourAndCrownIndexes()
        Dim o = Calc(Stand())
        Assert.Equal(0, o.ErrorNumber)
        Assert.True(o.RateOfSpread > 0 And o.FlameLength > 0 And o.HeatPerUnitArea > 0)
        Assert.True(o.TorchingIndex > 0 And o.TorchingIndex < o.CrowningIndex)
        ' Overall flame length blends two formulas as S + T*(C - S), with T the
        ' TransitionFunction. T = 0 gives the first formula alone and T = 1 the second.
        Assert.Equal(o.FlameLength, 0.0775 * (o.FirelineIntensity * 3.459) ^ 0.46 * 3.281 _
                     + o.TransitionFunction * (0.2 * o.FirelineIntensity ^ (2 / 3) - 0.0775 * (o.FirelineIntensity * 3.459) ^ 0.46 * 3.281), 6)
        ' The high set's flame length is the second formula alone, with no blending.
        Assert.Equal(0.2 * o.High.FirelineIntensity ^ (2 / 3), o.High.FlameLength, 6)
        ' The indexes are the open winds at which the fire type changes.
        Dim ins = Stand()
        ' Each pair is an open wind and the expected FireType. Winds 5% below torching give 1, 5%
        ' above torching give 2, and 5% above crowning give 4.
        For Each c In New Double()() {New Double() {0.95 * o.TorchingIndex, 1}, New Double() {1.05 * o.TorchingIndex, 2}, New Double() {1.05 * o.CrowningIndex, 4}}
            ins.OpenWindSpeed = c(0)
            Assert.Equal(CInt(c(1)), Calc(ins).FireType)
        Next
        ' Below torching the fire is the low (surface) fire alone.
        ins.OpenWindSpeed = 0.95 * o.TorchingIndex
        o = Calc(ins)
        ' Below torching the overall rate matches the low set's rate to 9 places, and the
        ' transition is exactly zero.
        Assert.Equal(o.Low.RateOfSpread, o.RateOfSpread, 9)
        Assert.Equal(0.0, o.TransitionFunction)
    End Sub

    <Fact> Public Sub SurfacingIndexIsTheWindWhereCrownRateFallsToCritical()
        Dim ins = Stand()
        ' A canopy base height of 60 raises the surfacing index above the crowning index, as
        ' asserted next.
        ins.CanopyBaseHeight = 60
        Dim o = Calc(ins)
        Assert.True(o.SurfacingIndex > o.CrowningIndex)
        ' The wind is set to the first run's CrownOCessation, so the second run's high-set rate
        ' must equal the first run's CrownCriticalSurfaceROS.
        ins.OpenWindSpeed = o.CrownOCessation
        Dim at = Calc(ins)
        Assert.Equal(o.CrownCriticalSurfaceROS, at.High.RateOfSpread, 6)
    End Sub

    <Fact> Public Sub LoadFuelModelFile()
        Dim io As New FuelModel_IO
        ' Before any load no file names are recorded, so index 0 is out of range and gives "".
        Assert.Equal("", io.FMfileNames(0))
        Assert.True(io.LoadFuelModel("fuelmdl.txt"), io.errStr)
        Dim fms = io.fmColl
        Assert.Equal(53, fms.Count)
        Assert.Equal("fuelmdl.txt", io.FMfileNames(0))
        ' A string argument looks a model up by key, and keys are the ID strings given to
        ' AddSorted.
        Dim gr1 = fms("101")
        Assert.Equal("GR1", gr1.fuelModelCode)
        Assert.Equal("dynamic", gr1.fuelModelType)
        Assert.Equal("Short sparse dry climate grass", gr1.fuelModelName)
        ' Loads in an English file are still scaled by 0.04591, so 0.3 becomes 0.013773.
        Assert.Equal(0.3 * 0.04591, gr1.loadLiveHerb, 9)
        Assert.Equal(2200.0, gr1.sav1Hr) : Assert.Equal(0.4, gr1.fuelBedDepth) : Assert.Equal(0.15, gr1.deadFuelMx)
        Assert.Equal(8000.0, gr1.deadHeatContent)
        Dim ids As New List(Of Integer)
        For Each fm As clsFuelModel In fms
            ids.Add(fm.fuelModelID)
        Next
        ' Enumeration yields ascending IDs, because AddSorted inserts each model before the first
        ' model with an ID at least as large.
        Assert.Equal(ids.OrderBy(Function(i) i), ids)
        ' An integer argument is a 1-based position, so item 1 is the lowest ID, here 1.
        Assert.Equal(1, fms(1).fuelModelID)
        Dim cl = fms("10").clone()
        Assert.NotSame(fms("10"), cl)
        Assert.Equal(fms("10").load100Hr, cl.load100Hr)
        ' Remove by key takes the count from 53 to 52, and the key is then absent.
        fms.Remove("10")
        Assert.False(fms.MemberIsPresent("10"))
        Assert.Equal(52, fms.Count)
    End Sub

    <Fact> Public Sub Utilities()
        Dim u As New clsUtility
        Assert.Equal(5, u.max(3, 5)) : Assert.Equal(7, u.max(3, 5, 7)) : Assert.Equal(2, u.min(4, 2))
        Assert.True(u.FileExists("fuelmdl.txt")) : Assert.False(u.FileExists("nofile.txt"))
        Dim col As New Collection
        col.Add("a", "k")
        Assert.True(u.KeyExistsInCollection(col, "k")) : Assert.False(u.KeyExistsInCollection(col, "x"))
        ' ItemExistInCollection tests a position here: 1 exists in a one-item collection and 2
        ' does not.
        Assert.True(u.ItemExistInCollection(col, 1)) : Assert.False(u.ItemExistInCollection(col, 2))
        Assert.Equal(1.0, u.m2_to_acres(4046.86), 4)
    End Sub

    <Fact> Public Sub ErrorNumbersAndTexts()
        Dim nx As New clsNexus, ok As Boolean
        ' With no fuel models assigned, the calculation fails with error 1000 before checking any
        ' inputs.
        Dim o = nx.CalculateNexusOutputs(Stand(), ok)
        Assert.False(ok)
        Assert.Equal(1000, o.ErrorNumber)
        Assert.Equal("Cannot run Nexus calcs.  You need to provide the fuel models first.", o.ErrorDescription)
        nx.FuelModels = Models()
        ' Each check starts from a fresh stand, applies one change and compares the error number
        ' and the exact text. Changing any message's wording, including its spelling, breaks these
        ' assertions.
        Dim check = Sub(setup As Action(Of clsNexusInputs), num As Integer, text As String)
                        Dim ins = Stand()
                        setup(ins)
                        Dim r = nx.CalculateNexusOutputs(ins, ok)
                        Assert.False(ok)
                        Assert.Equal(num, r.ErrorNumber)
                        Assert.Equal(text, r.ErrorDescription)
                    End Sub
        ' Stand-level errors use 2000s numbers and per-set errors use 3000s; the 3002, 3003 and
        ' 3006 texts here start with LOW: or HIGH:.
        check(Sub(i) i.VegType = 4, 2001, "Invalid VegType: 4")
        check(Sub(i) i.CanopyBulkDensity = -1, 2002, "Invalid Canopy Bulk Density: -1")
        check(Sub(i) i.WindDirFromUphill = 361, 2005, "Invalid Wind Direction From Uphill: 361")
        check(Sub(i) i.Initiation = -2, 2006, "Invalid Initiation: -2")
        check(Sub(i) i.LiveHerbMC = -1, 2013, "Invalid live herbacious Moisture Content: -1")
        check(Sub(i) i.LowInputs.LowOrHigh = 2, 3001, "Invalid Low/High flag: 2")
        check(Sub(i) i.LowInputs.fuelModelID = 99, 3002, "LOW: Fuel model #99 is missing from the Fuel Models collection.")
        check(Sub(i) i.HighInputs.WindReductionFactor = 1.5, 3003, "HIGH: Invalid Wind Reduction Factor: 1.5")
        check(Sub(i) i.HighInputs.MultiplierIntensity = 0, 3006, "HIGH: Invalid Mulitiplier Intensity: 0")
        ' VegType 3 does not check the high set.
        Dim nc = Stand()
        ' With VegType 3 an unknown high model ID 99 still computes, and the fire stays surface
        ' (type 1).
        nc.VegType = 3 : nc.HighInputs.fuelModelID = 99
        Assert.Equal(1, Calc(nc).FireType)
    End Sub

    <Fact> Public Sub NoSpreadAtDeadExtinctionMoisture()
        Dim ins = Stand()
        ins.LowInputs.fuelModelID = 1      ' FM1, extinction 12%
        ' Dead 1-hour moisture equal to the model's extinction gives zero spread and zero flame,
        ' while one point lower spreads.
        ins.Dead1HrMC = 12
        Dim o = Calc(ins)
        Assert.Equal(0.0, o.RateOfSpread)
        Assert.Equal(0.0, o.FlameLength)
        ins.Dead1HrMC = 11
        Assert.True(Calc(ins).RateOfSpread > 0)
    End Sub

    <Fact> Public Sub DynamicModelTransfersHerbToDead()
        ' The same grass model typed static (1) and dynamic (2).
        Dim io As New FuelModel_IO
        ' The two models differ only in type. The N/A live-woody SAV becomes 1, since the English
        ' SAV multiplier is 1.
        Assert.True(io.LoadFuelModel(TempFile("ENGLISH", _
            "1 S 0.1 0 0 1.0 0 static 2000 1800 N/A 1.0 15 8000 8000 s", _
            "2 D 0.1 0 0 1.0 0 dynamic 2000 1800 N/A 1.0 15 8000 8000 d")), io.errStr)
        ' VegType 3 is used so only the low set, here the temporary model, drives the rate.
        Dim ros = Function(id As Integer, herbMC As Integer)
                      Dim ins = Stand()
                      ins.VegType = 3 : ins.LowInputs.fuelModelID = id : ins.LiveHerbMC = herbMC
                      Return Calc(ins, io.fmColl).RateOfSpread
                  End Function
        ' Above 120% herb moisture nothing is transferred; at 30% all of it is cured.
        Assert.Equal(ros(1, 150), ros(2, 150), 9)
        Assert.True(ros(2, 30) > ros(1, 30))
    End Sub

    <Fact> Public Sub InitiationAndHPAGivenInsteadOfComputed()
        Dim computed = Calc(Stand())
        Dim ins = Stand()
        ' Van Wagner (1977) initiation intensity for CBH 10 ft and foliar moisture 100%.
        ins.Initiation = (10 / 3.281 * (460 + 25.9 * 100) * 0.01) ^ 1.5
        ' 5 * 0.045914 * 7745 is about 1778, matching the computed case's crown load of 5 and
        ' HCrown of 7745.
        ins.HPAHighConifer = 5 * 0.045914 * 7745
        ins.CanopyBaseHeight = 0 : ins.CrownFuelLoad = 0 : ins.HCrown = 0
        ' The asserts below show the calculation writes canopy base height, crown load and HCrown
        ' back into the inputs, recovered from the given initiation and HPA.
        Dim given = Calc(ins)
        Assert.Equal(10.0, ins.CanopyBaseHeight, 6)
        Assert.Equal(5.0, ins.CrownFuelLoad, 6)
        Assert.Equal(7745.0, ins.HCrown)
        Assert.Equal(computed.TorchingIndex, given.TorchingIndex, 6)
        Assert.Equal(computed.HeatPerUnitArea, given.HeatPerUnitArea, 6)
        Assert.Equal(ins.Initiation / 3.459, given.CrownFirelineIntensity, 6)
    End Sub

    <Fact> Public Sub FileUnitsAndNA()
        Dim io As New FuelModel_IO
        ' The comment and blank lines are skipped, and "  metric" is matched without regard to
        ' case after its leading blanks are stripped. The extra blanks in the name collapse to
        ' single spaces.
        Assert.True(io.LoadFuelModel(TempFile("# comment", "", "  metric", _
            "7 M 10 N/A 0 0 0 static 60 N/A 0 30 25 18000 18000 Metric  model   seven")), io.errStr)
        Dim m = io.fmColl("7")
        ' The N/A 10-hour load becomes 1 * 0.02048, and below the N/A live-herb SAV becomes 1 *
        ' 30.48.
        Assert.Equal(0.2048, m.load1Hr, 9) : Assert.Equal(0.02048, m.load10Hr, 9)
        Assert.Equal(1828.8, m.sav1Hr, 9) : Assert.Equal(30.48, m.savLiveHerb, 9)
        Assert.Equal(0.9843, m.fuelBedDepth, 9) : Assert.Equal(0.25, m.deadFuelMx, 9)
        Assert.Equal(7744.86, m.deadHeatContent, 6)
        Assert.Equal("Metric model seven", m.fuelModelName)
        io = New FuelModel_IO
        ' "English" in mixed case is accepted as the unit label.
        Assert.True(io.LoadFuelModel(TempFile("English", "8 E 2 0 0 0 0 static 60 0 0 1 N/A 8000 8000 e")))
        Assert.Equal(0.09182, io.fmColl("8").load1Hr, 9)
        Assert.Equal(60.0, io.fmColl("8").sav1Hr)
        ' An N/A extinction moisture becomes 1/100.
        Assert.Equal(0.01, io.fmColl("8").deadFuelMx, 9)
    End Sub

    <Fact> Public Sub FileErrorsDuplicatesAndMerging()
        Dim io As New FuelModel_IO
        ' line(id) builds a valid 16-field English row whose code is "C" followed by the ID.
        Dim line = Function(id As Integer) id & " C" & id & " 1 0 0 0 0 static 2000 0 0 1 25 8000 8000 n"
        Dim noUnit = TempFile(line(1))
        ' The first non-comment line is a model row, so the unit check fails.
        Assert.False(io.LoadFuelModel(noUnit))
        Assert.Equal("Fuel Model file " & noUnit & " is missing a unit indicator.", io.errStr)
        Assert.False(io.LoadFuelModel(TempFile("ENGLISH", "# c", "1 C 1 0 0")))
        Assert.Equal("Wrong number of values in line number 3", io.errStr)
        ' A duplicate within one file rejects it, so the collection stays empty.
        Assert.False(io.LoadFuelModel(TempFile("ENGLISH", line(4), line(4))))
        Assert.StartsWith("Duplicate fuel model: number(4) code(C4)", io.errStr)
        Assert.Equal(0, io.fmColl.Count)
        ' Files merge in ID order; a duplicate across files rejects the whole file.
        Dim a = TempFile("ENGLISH", line(5), line(1))
        ' File a (IDs 5, 1) replaces the empty collection, and the next file adds 3 and 9. The
        ' third file's 5 is a duplicate, so its 2 is never added.
        Assert.True(io.LoadFuelModel(a))
        Assert.True(io.LoadFuelModel(TempFile("ENGLISH", line(3), line(9))))
        Assert.False(io.LoadFuelModel(TempFile("ENGLISH", line(2), line(5))))
        ' Reloading a returns True without reading the file, because its name is already recorded.
        Assert.True(io.LoadFuelModel(a))
        Dim ids As String = ""
        For Each fm As clsFuelModel In io.fmColl
            ids &= fm.fuelModelID & " "
        Next
        Assert.Equal("1 3 5 9 ", ids)
        Assert.Equal(a, io.FMfileNames(0))
        ' Only the two accepted files are recorded, so index 2 is out of range; the rejected file
        ' left no name.
        Assert.Equal("", io.FMfileNames(2))
        Assert.Equal("", io.FMfileNames(-1))
    End Sub

    <Fact> Public Sub AspectSplitPathAndLog10()
        Dim u As New clsUtility
        ' Each case is split at its first space; the number is the input and the rest is the
        ' expected name. Boundaries tested are 22/23, 337-338 via 338, and 360; 361 falls back to
        ' a numeric text.
        For Each c In {"0 North", "22 North", "23 NorthEast", "112 East", "158 South", "247 SouthWest", "293 NorthWest", "338 North", "360 North", "361 361 degrees from north"}
            Dim p = c.Split(" "c)
            Assert.Equal(c.Substring(p(0).Length + 1), u.AspectName(CInt(p(0))))
        Next
        Dim pth As String = "", fil As String = "", ext As Object = ""
        ' The outputs come back by reference: the path keeps its trailing backslash and the
        ' extension has no dot. A bare "fuel" gives an empty path and an extension equal to the
        ' whole name.
        u.SplitPathAndFile("C:\dir\fuel.txt", pth, fil, ext)
        Assert.Equal({"C:\dir\", "fuel.txt", "txt"}, {pth, fil, CStr(ext)})
        u.SplitPathAndFile("fuel", pth, fil, ext)
        Assert.Equal({"", "fuel", "fuel"}, {pth, fil, CStr(ext)})
        Assert.Equal(2.0, u.Log10(100), 9)
        ' Log10 of 0 returns negative infinity rather than raising.
        Assert.Equal(Double.NegativeInfinity, u.Log10(0))
    End Sub

    <Fact> Public Sub NonHeadingSpreadAt0And180()
        Dim nx As New clsNexus
        ' At 0 degrees the ratio is 1, and at 180 it falls to about 0.072 when the second argument
        ' is 4. A second argument of 0 keeps 1 even at 180.
        Assert.Equal(1.0, nx.CalculateNonHeadingROS(0, 4), 9)
        Assert.Equal(0.072, nx.CalculateNonHeadingROS(180, 4), 3)
        Assert.Equal(1.0, nx.CalculateNonHeadingROS(180, 0), 9)
    End Sub

End Class
