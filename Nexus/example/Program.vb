' Example: surface and crown fire for a conifer stand from the standard fuel models.
Module Program

    Sub Main()
        Dim io As New FuelModel_IO
        ' A failed load means there are no models to run, so the example prints the load's
        ' explanation and stops before building any inputs.
        If Not io.LoadFuelModel("fuelmdl.txt") Then
            Console.WriteLine(io.errStr)
            Exit Sub
        End If

        Dim nx As New clsNexus
        ' The calculator finds both input sets' models by ID in this collection; without it the
        ' calculation fails with error 1000, as the tests check.
        nx.FuelModels = io.fmColl
        Dim ins As New clsNexusInputs
        ins.VegType = 2                     ' conifer
        ' LowOrHigh 0 marks the surface set and 1 the crown set; any other value, such as 2, is
        ' rejected with error 3001.
        ins.LowInputs.LowOrHigh = 0
        ins.LowInputs.fuelModelID = 165     ' TU5 surface fuels
        ins.LowInputs.WindReductionFactor = 0.4
        ins.HighInputs.LowOrHigh = 1
        ins.HighInputs.fuelModelID = 10     ' FM10 for the crown fire rate
        ins.HighInputs.WindReductionFactor = 0.4
        ' Both sets need their multipliers set explicitly, because a multiplier such as an
        ' intensity multiplier of 0 is rejected with error 3006.
        For Each s As clsNexusInputSet In New clsNexusInputSet() {ins.LowInputs, ins.HighInputs}
            s.MultiplierROS = 1
            s.MultiplierLoadDepth = 1
            s.MultiplierIntensity = 1
        Next
        ins.CanopyBaseHeight = 10           ' ft
        ins.CanopyBulkDensity = 0.12        ' kg/m3
        ins.ConiferFoliarMC = 100
        ins.CrownFuelLoad = 5               ' tons/acre
        ins.HCrown = 7745
        ins.PercentSlope = 30
        ins.OpenWindSpeed = 20              ' mph
        ins.Temperature = 80
        ins.Dead1HrMC = 6
        ins.Dead10HrMC = 7
        ins.Dead100HrMC = 8
        ins.DeadHerbMC = 6
        ins.LiveHerbMC = 60
        ins.LiveWoodyMC = 90

        Dim ok As Boolean
        ' ok is filled in by reference; failures are reported through ErrorNumber and
        ' ErrorDescription on the returned outputs.
        Dim outs As clsNexusOutputs = nx.CalculateNexusOutputs(ins, ok)
        Console.WriteLine("Rate of spread (ch/h):  {0:F2}", outs.RateOfSpread)
        Console.WriteLine("Flame length (ft):      {0:F2}", outs.FlameLength)
        ' Choose is 1-based, so FireType 1 prints "surface" and 4 prints "active crown".
        Console.WriteLine("Fire type:              {0}", Choose(outs.FireType, "surface", "passive crown", "conditional crown", "active crown"))
        Console.WriteLine("Torching index (mph):   {0:F1}", outs.TorchingIndex)
        Console.WriteLine("Crowning index (mph):   {0:F1}", outs.CrowningIndex)

        ' Only the slope changes here, so the same inputs and models are reused and the outputs
        ' report the result through their error number and text.
        ins.PercentSlope = 200
        outs = nx.CalculateNexusOutputs(ins, ok)
        Console.WriteLine("Slope 200%: error {0}: {1}", outs.ErrorNumber, outs.ErrorDescription)
    End Sub

End Module
