' Computes surface and crown fire behaviour for one set of inputs and returns it as a
' clsNexusOutputs. CalculateNexusOutputs validates the inputs, then CalculateInitiation and
' CalculateHPAHighConifer fill in the crown values or back-solve them. CalculateROS then runs once
' on the low input set and, unless VegType is NO_CANOPY, again on the high set, and
' CalculateOutputs blends the two runs through a transition function. The steps pass data through
' the instance fields ins, Low, High, myInitiation and myHPAHighConifer, so they must run in that
' order, and two overlapping calls on one instance would overwrite each other's state. Failures
' are returned as ErrorNumber/ErrorDescription on the outputs rather than raised.
Option Explicit On
Imports System.Runtime.InteropServices

''' <summary>
''' The ProgId attribute gives the class a fixed COM programmatic identifier, so COM clients can
''' create it by that name.
''' </summary>
<ProgId("clsNexus_NET.clsNexus")> Public Class clsNexus

    Private Const St As Double = 0.0555                     ' Mineral content
    Private Const Se As Double = 0.01                       ' Effective mineral content
    Private Const Pp As Short = 32                          ' Ovendry particle density (lb/ft3)
    ''' <summary>
    ''' Dividing an angle in degrees by this constant gives radians, which is what Math.Sin and
    ''' Math.Cos expect.
    ''' </summary>
    Private Const deg2pi As Double = 57.29577951308238      ' Degrees per radian

    ''' <summary>
    ''' Fuel models are looked up by the string form of fuelModelID. This must be set through
    ''' FuelModels before any calculation, or CalculateNexusOutputs returns error 1000.
    ''' </summary>
    Private myFuelModels As clsFuelModels
    ''' <summary>
    ''' Set at the start of each CalculateNexusOutputs call and read by every private step.
    ''' CalculateInitiation and CalculateHPAHighConifer also write back-computed values into it.
    ''' </summary>
    Private ins As clsNexusInputs
    ''' <summary>
    ''' Results of CalculateROS for the low and high input sets. CalculateOutputs reads both and
    ''' also overwrites High.HPA and the FirelineIntensity fields on both.
    ''' </summary>
    Private Low As clsNexusTempSet
    Private High As clsNexusTempSet
    ''' <summary>
    ''' Holds the crown initiation value used by the torching index, the critical surface ROS and
    ''' the crown outputs. It is either the user's value or one computed from canopy base height or
    ''' shrub flame length.
    ''' </summary>
    Private myInitiation As Double
    ''' <summary>
    ''' Holds the high-model heat per unit area for conifers. CalculateOutputs substitutes it for
    ''' High.HPA when VegType is CONIFER.
    ''' </summary>
    Private myHPAHighConifer As Double

    ''' <summary>
    ''' Must be assigned before CalculateNexusOutputs. The getter returns the same collection
    ''' reference that was stored.
    ''' </summary>
    Public Property FuelModels() As clsFuelModels
        Get
            FuelModels = myFuelModels
        End Get
        Set(ByVal Value As clsFuelModels)
            myFuelModels = Value
        End Set
    End Property

    ''' <summary>
    ''' Main entry point. success is False on a validation failure or a runtime error, and True
    ''' otherwise. It is also True when dead fuel moisture reaches extinction, in which case a blank
    ''' clsNexusOutputs comes back.
    ''' </summary>
    Public Function CalculateNexusOutputs(ByRef inputs As clsNexusInputs, ByRef success As Boolean) As clsNexusOutputs
        ' Any runtime error in the calculation steps jumps to err_handler, which reports it as
        ' error 4000 instead of letting it propagate to the COM caller.
        On Error GoTo err_handler
        success = False
        ' The private steps read and write ins rather than taking it as an argument, so it must be
        ' assigned before validation runs.
        ins = inputs
        CalculateNexusOutputs = New clsNexusOutputs
        If myFuelModels Is Nothing Then
            CalculateNexusOutputs.ErrorNumber = 1000
            CalculateNexusOutputs.ErrorDescription = "Cannot run Nexus calcs.  You need to provide the fuel models first."
            Exit Function
        End If
        If Not InputsAreValid(CalculateNexusOutputs) Then
            Exit Function
        End If
        ' The order matters: initiation and HPA must be known before CalculateOutputs, and
        ' CalculateROS must fill Low (and High) before it as well.
        CalculateInitiation()
        CalculateHPAHighConifer()
        Low = Me.CalculateROS(ins.LowInputs)
        ' CalculateROS returns Nothing when weighted dead moisture is at or above the fuel model's
        ' extinction moisture. That means no surface spread, so an empty output object is returned
        ' and counted as a successful run.
        If Low Is Nothing Then
            CalculateNexusOutputs = New clsNexusOutputs
            success = True
            Exit Function
        End If
        ' For NO_CANOPY the high set is neither validated nor run, so High is left as a blank temp
        ' set.
        If ins.VegType = NO_CANOPY Then
            High = New clsNexusTempSet
        Else
            High = Me.CalculateROS(ins.HighInputs)
        End If
        CalculateNexusOutputs = CalculateOutputs()
        success = True
        Exit Function
' Builds a fresh output object so no partial results leak out, and embeds the runtime error number
' and text in the description.
err_handler:
        CalculateNexusOutputs = New clsNexusOutputs
        CalculateNexusOutputs.ErrorNumber = 4000
        CalculateNexusOutputs.ErrorDescription = "Program crashed: #" & Err.Number & " " & Err.Description
        Err.Clear()
        success = False
    End Function

    ''' <summary>
    ''' Runs the surface spread model for one input set and returns the intermediate values
    ''' CalculateOutputs needs. Fuel moistures and wind come from the shared ins, while the fuel
    ''' model, multipliers and wind reduction come from inp. It returns Nothing when the fuel is too
    ''' wet to burn.
    ''' </summary>
    Private Function CalculateROS(ByRef inp As clsNexusInputSet) As clsNexusTempSet

        Dim LoadDead As Double                      ' Total dead load (lb/ft2)
        Dim LoadLive As Double                      ' Total live load (lb/ft2)
        Dim LoadTotal As Double                     ' Total oven-dry load (lb/ft2)
        Dim SADeadHerb As Double                    ' Surface area per size class
        Dim SADead1Hr As Double
        Dim SADead10Hr As Double
        Dim SADead100Hr As Double
        Dim SADead As Double
        Dim SALiveWoody As Double
        Dim SALiveHerb As Double
        Dim SALive As Double
        Dim WeightingFactorDeadHerb As Double
        Dim WeightingFactorDead1Hour As Double
        Dim WeightingFactorDead10Hour As Double
        Dim WeightingFactorDead100Hour As Double
        Dim WeightingFactorDead As Double
        Dim WeightingFactorLiveWoody As Double
        Dim WeightingFactorLiveHerb As Double
        Dim WeightingFactorLive As Double           ' Weighting factor for total live fuel (dimensionless)
        Dim SigmaDead As Double
        Dim SigmaLive As Double
        Dim Sigma As Double                         ' Weighted surface area/volume ratio (1/ft)
        Dim FineDeadHerb As Double
        Dim FineDead1Hr As Double
        Dim FineDead10Hr As Double
        Dim FineDead100Hr As Double
        Dim FineLiveWoody As Double
        Dim FineLiveHerb As Double
        Dim EHNDeadHerb As Double                   ' Effective heating numbers
        Dim EHNDead1Hr As Double
        Dim EHNDead10Hr As Double
        Dim EHNDead100Hr As Double
        Dim EHNLiveWoody As Double
        Dim EHNLiveHerb As Double
        Dim DeadMC As Double
        Dim LiveMC As Double
        Dim QigDeadHerb As Double                   ' Heat of preignition (btu/lb)
        Dim QigDead1Hr As Double
        Dim QigDead10Hr As Double
        Dim QigDead100Hr As Double
        Dim QigLiveWoody As Double
        Dim QigLiveHerb As Double
        Dim NetLoadDeadHerb As Double
        Dim NetLoadDead1Hr As Double
        Dim NetLoadDead10Hr As Double
        Dim NetLoadDead100Hr As Double
        Dim WeightedNetLoadDead As Double
        Dim NetLoadLiveWoody As Double
        Dim NetLoadLiveHerb As Double
        Dim WeightedNetLoadLive As Double
        Dim NetLoadTotal As Double
        Dim FuelBedDepth As Double
        Dim BulkDensity As Double
        Dim PackingRatio As Double
        Dim ReactionVelocityMax As Double
        Dim OptimumPackingRatio As Double
        Dim ExponentA As Double
        Dim MineralDampingCoeff As Double
        Dim WindC As Double
        Dim WindB As Double
        Dim WindE As Double
        Dim EffectiveHeatingNumber As Double
        Dim PropFluxRatio As Double
        Dim RelativePackingRatio As Double
        Dim ReactionVelocity As Double
        Dim LiveMCFraction As Double
        Dim FineDeadLoad As Double
        Dim FineLiveLoad As Double
        Dim DeadToLiveRatio As Double
        Dim FineDeadMoistLoad As Double
        Dim FineDeadNetLoad As Double
        Dim FineDeadMoisture As Double
        Dim LiveMxCalc As Double
        Dim LiveMx As Double                        ' Live moisture of extinction (fraction)
        Dim DeadMCFraction As Double
        Dim DeadMoistRatio As Double
        Dim DeadMoistDamping As Double
        Dim LiveMoistRatio As Double
        Dim LiveMoistDamping As Double
        Dim QigDead As Double
        Dim QigLive As Double
        Dim HeatOfPreignition As Double
        Dim HeatContent As Double
        Dim ReactionIntensity As Double             ' Reaction intensity (btu/ft2/min)
        Dim ResidenceFactor As Double
        Dim HeatPerUnitArea As Double
        Dim FuelConsumed As Double
        Dim FuelConsumedFraction As Double
        Dim ROSnwns As Double                       ' ROS with no wind and no slope
        Dim SlopeFactor As Double                   ' Slope factor (dimensionless)
        Dim WindFactor As Double
        Dim WindLimitIntensity As Double
        Dim WindFactorMax As Double
        Dim PhiE As Double
        Dim EffectiveWindSpeed As Double
        Dim ROS As Double
        Dim ts As clsNexusTempSet

        Dim fm As clsFuelModel                      ' Local fuel model reference
        ' The model is cloned so that the dynamic-load transfer and the load/depth multipliers
        ' below do not alter the entry stored in the shared collection.
        fm = myFuelModels(CStr(inp.fuelModelID)).clone()

        '--- get values for dynamic fuels (or reset), if necessary
        CalculateDynamicFuelModelLoads(fm)

        '--- multiply fuels by specified load depth
        fm.loadDeadHerb *= inp.MultiplierLoadDepth
        ' Loads and fuel bed depth are both scaled by MultiplierLoadDepth. Bulk density (load over
        ' depth) therefore stays the same: doubling both leaves the ratio unchanged.
        fm.load1Hr *= inp.MultiplierLoadDepth
        fm.load10Hr *= inp.MultiplierLoadDepth
        fm.load100Hr *= inp.MultiplierLoadDepth
        fm.loadLiveWoody *= inp.MultiplierLoadDepth
        fm.loadLiveHerb *= inp.MultiplierLoadDepth

        '--- compute dead and live fuel loads
        LoadDead = fm.loadDeadHerb + fm.load1Hr + fm.load10Hr + fm.load100Hr
        ' Dead herb counts as dead load. For non-dynamic models CalculateDynamicFuelModelLoads has
        ' set it to zero.
        LoadLive = fm.loadLiveWoody + fm.loadLiveHerb
        LoadTotal = LoadDead + LoadLive

        '--- calculate surface area values for each size class
        SADeadHerb = fm.loadDeadHerb * fm.savLiveHerb
        ' Each class's surface area is its load times its surface-area-to-volume ratio. Dead herb
        ' uses savLiveHerb because it is cured live herb.
        SADead1Hr = fm.load1Hr * fm.sav1Hr
        SADead10Hr = fm.load10Hr * fm.sav10Hr
        SADead100Hr = fm.load100Hr * fm.sav100Hr
        SADead = SADeadHerb + SADead1Hr + SADead10Hr + SADead100Hr
        SALiveWoody = fm.loadLiveWoody * fm.savLiveWoody
        SALiveHerb = fm.loadLiveHerb * fm.savLiveHerb
        SALive = SALiveWoody + SALiveHerb
        ' Replacing a zero live surface area with 0.0001 keeps the live weighting divisions
        ' finite. Both live weights then come out 0 (0/0.0001), and the overall live weight is
        ' negligible.
        If SALive = 0 Then SALive = 0.0001

        '--- calculate weighting factors
        WeightingFactorDeadHerb = SADeadHerb / SADead
        ' Each class's weight is its share of surface area within the dead or live category, so
        ' the four dead weights sum to 1. The dead and live overall weights also sum to 1.
        WeightingFactorDead1Hour = SADead1Hr / SADead
        WeightingFactorDead10Hour = SADead10Hr / SADead
        WeightingFactorDead100Hour = SADead100Hr / SADead
        WeightingFactorDead = SADead / (SADead + SALive)
        WeightingFactorLiveWoody = SALiveWoody / SALive
        WeightingFactorLiveHerb = SALiveHerb / SALive
        WeightingFactorLive = SALive / (SALive + SADead)

        '--- calculate surface area weighted sigma
        SigmaDead = fm.savLiveHerb * WeightingFactorDeadHerb + fm.sav1Hr * WeightingFactorDead1Hour + fm.sav10Hr * WeightingFactorDead10Hour + fm.sav100Hr * WeightingFactorDead100Hour
        ' Sigma is the surface-area-weighted mean SAV. It drives nearly every fuel bed coefficient
        ' computed below.
        SigmaLive = fm.savLiveWoody * WeightingFactorLiveWoody + fm.savLiveHerb * WeightingFactorLiveHerb
        Sigma = SigmaDead * WeightingFactorDead + SigmaLive * WeightingFactorLive

        '--- calculate fine fuel factors
        FineDeadHerb = 0.0
        ' Fine fuel fractions use exp(-138/sav) for dead and exp(-500/sav) for live. For example,
        ' sav 2000 gives 0.933 dead, while sav 109 gives 0.282. A class with sav 0 keeps a
        ' fraction of 0 and so adds nothing.
        FineDead1Hr = 0.0
        FineDead10Hr = 0.0
        FineDead100Hr = 0.0
        FineLiveWoody = 0.0
        FineLiveHerb = 0.0
        If fm.savLiveHerb <> 0.0 Then
            FineDeadHerb = Math.Exp(-138.0 / fm.savLiveHerb)
        End If
        If fm.sav1Hr <> 0.0 Then
            FineDead1Hr = Math.Exp(-138.0 / fm.sav1Hr)
        End If
        If fm.sav10Hr <> 0.0 Then
            FineDead10Hr = Math.Exp(-138.0 / fm.sav10Hr)
        End If
        If fm.sav100Hr <> 0.0 Then
            FineDead100Hr = Math.Exp(-138.0 / fm.sav100Hr)
        End If
        If fm.savLiveWoody <> 0.0 Then
            FineLiveWoody = Math.Exp(-500.0 / fm.savLiveWoody)
        End If
        If fm.savLiveHerb <> 0.0 Then
            FineLiveHerb = Math.Exp(-500.0 / fm.savLiveHerb)
        End If

        '--- effective heating numbers
        EHNLiveWoody = 0
        ' The dead effective heating numbers reuse the dead fine fractions. The live ones use the
        ' same -138 exponent, not the -500 used for live fine fuel.
        EHNLiveHerb = 0
        EHNDeadHerb = FineDeadHerb
        EHNDead1Hr = FineDead1Hr
        EHNDead10Hr = FineDead10Hr
        EHNDead100Hr = FineDead100Hr
        If fm.savLiveWoody <> 0.0 Then
            EHNLiveWoody = Math.Exp(-138.0 / fm.savLiveWoody)
        End If
        If fm.savLiveHerb <> 0.0 Then
            EHNLiveHerb = Math.Exp(-138.0 / fm.savLiveHerb)
        End If

        '--- weighted moisture contents
        DeadMC = ins.DeadHerbMC * WeightingFactorDeadHerb + ins.Dead1HrMC * WeightingFactorDead1Hour + ins.Dead10HrMC * WeightingFactorDead10Hour + ins.Dead100HrMC * WeightingFactorDead100Hour
        ' Moistures are in percent and weighted by the surface-area weights. The extinction check
        ' compares this percent against deadFuelMx, a fraction, times 100. So with deadFuelMx
        ' 0.25, a weighted dead moisture of 25 or more returns Nothing. Passing this check also
        ' keeps DeadMoistRatio below 1.
        LiveMC = ins.LiveWoodyMC * WeightingFactorLiveWoody + ins.LiveHerbMC * WeightingFactorLiveHerb

        ' ----- if dead fuel moist >= extinction moist, stop
        If DeadMC >= fm.deadFuelMx * 100 Then Return Nothing

        ' ----- heat of preignition for each size class
        QigDeadHerb = 250.0 + 11.16 * ins.DeadHerbMC
        ' Heat of preignition per class grows linearly with moisture in percent. For example, 6
        ' percent gives 250 + 66.96 = 316.96.
        QigDead1Hr = 250.0 + 11.16 * ins.Dead1HrMC
        QigDead10Hr = 250.0 + 11.16 * ins.Dead10HrMC
        QigDead100Hr = 250.0 + 11.16 * ins.Dead100HrMC
        QigLiveWoody = 250.0 + 11.16 * ins.LiveWoodyMC
        QigLiveHerb = 250.0 + 11.16 * ins.LiveHerbMC

        '--- net (mineral free) loads and their weighted totals
        NetLoadDeadHerb = fm.loadDeadHerb * (1 - St)
        ' Net load removes the mineral fraction St. Each load is multiplied by 0.9445.
        NetLoadDead1Hr = fm.load1Hr * (1 - St)
        NetLoadDead10Hr = fm.load10Hr * (1 - St)
        NetLoadDead100Hr = fm.load100Hr * (1 - St)
        ' The weighted net dead load comes from grouping classes into SAV bins rather than from a
        ' simple weighted sum. See FindWnDead.
        WeightedNetLoadDead = FindWnDead(NetLoadDeadHerb, WeightingFactorDeadHerb, _
                                         NetLoadDead1Hr, WeightingFactorDead1Hour, _
                                         NetLoadDead10Hr, WeightingFactorDead10Hour, _
                                         NetLoadDead100Hr, WeightingFactorDead100Hour, fm)
        NetLoadLiveWoody = fm.loadLiveWoody * (1 - St)
        NetLoadLiveHerb = fm.loadLiveHerb * (1 - St)
        WeightedNetLoadLive = FindWnLive(NetLoadLiveWoody, WeightingFactorLiveWoody, NetLoadLiveHerb, WeightingFactorLiveHerb, fm)
        NetLoadTotal = NetLoadDeadHerb + NetLoadDead1Hr + NetLoadDead10Hr + NetLoadDead100Hr + (NetLoadLiveWoody + NetLoadLiveHerb)

        '--- fuel bed properties
        FuelBedDepth = fm.fuelBedDepth * inp.MultiplierLoadDepth
        ' Fuel bed depth gets the same multiplier as the loads, which keeps bulk density
        ' independent of MultiplierLoadDepth.
        BulkDensity = LoadTotal / FuelBedDepth
        PackingRatio = BulkDensity / Pp
        ' Maximum reaction velocity, optimum packing ratio and the wind coefficients C, B and E
        ' all depend only on Sigma. Wind factors elsewhere must use the same C, B and E so that
        ' the inversions in CalculateOutputs stay consistent.
        ReactionVelocityMax = Sigma ^ 1.5 * (495 + 0.0594 * Sigma ^ 1.5) ^ -1
        OptimumPackingRatio = 3.348 * Sigma ^ -0.8189
        ExponentA = 133 * Sigma ^ -0.7913
        MineralDampingCoeff = 0.174 * Se ^ -0.19
        WindC = 7.47 * Math.Exp(-0.133 * Sigma ^ 0.55)
        WindB = 0.02526 * Sigma ^ 0.54
        WindE = 0.715 * Math.Exp(-0.000359 * Sigma)
        EffectiveHeatingNumber = Math.Exp(-138 / Sigma)
        ' The propagating flux ratio rises with Sigma and with packing ratio through the
        ' exponential term.
        PropFluxRatio = (192 + 0.2595 * Sigma) ^ -1 * Math.Exp((0.792 + 0.681 * Sigma ^ 0.5) * (PackingRatio + 0.1))
        RelativePackingRatio = PackingRatio / OptimumPackingRatio
        ' At RelativePackingRatio 1 both the power and the exponential terms equal 1, so
        ' ReactionVelocity equals ReactionVelocityMax. Packing ratios above or below the optimum
        ' reduce it.
        ReactionVelocity = ReactionVelocityMax * RelativePackingRatio ^ ExponentA * Math.Exp(ExponentA * (1 - RelativePackingRatio))

        '--- live fuel moisture of extinction
        LiveMCFraction = LiveMC / 100
        ' Fine dead and fine live loads feed the dead-to-live ratio used for live moisture of
        ' extinction.
        FineDeadLoad = fm.loadDeadHerb * FineDeadHerb + fm.load1Hr * FineDead1Hr + fm.load10Hr * FineDead10Hr + fm.load100Hr * FineDead100Hr
        FineLiveLoad = fm.loadLiveWoody * FineLiveWoody + fm.loadLiveHerb * FineLiveHerb
        ' With no fine live load the ratio is set to 0, so LiveMxCalc becomes -0.226 instead of
        ' dividing by zero.
        If FineLiveLoad = 0 Then
            DeadToLiveRatio = 0
        Else
            DeadToLiveRatio = FineDeadLoad / FineLiveLoad
        End If
        FineDeadMoistLoad = FineDeadHerb * ins.DeadHerbMC * NetLoadDeadHerb + FineDead1Hr * ins.Dead1HrMC * NetLoadDead1Hr + FineDead10Hr * ins.Dead10HrMC * NetLoadDead10Hr + FineDead100Hr * ins.Dead100HrMC * NetLoadDead100Hr
        FineDeadNetLoad = FineDeadHerb * NetLoadDeadHerb + FineDead1Hr * NetLoadDead1Hr + FineDead10Hr * NetLoadDead10Hr + FineDead100Hr * NetLoadDead100Hr
        ' This is the fine-fuel-weighted dead moisture as a fraction. The dead moistures are
        ' percents, hence the divisor of 100.
        FineDeadMoisture = FineDeadMoistLoad / (100 * FineDeadNetLoad)
        ' Live extinction moisture falls as fine dead moisture approaches deadFuelMx.
        LiveMxCalc = 2.9 * DeadToLiveRatio * (1 - FineDeadMoisture / fm.deadFuelMx) - 0.226
        LiveMx = u.max(LiveMxCalc, fm.deadFuelMx)

        '--- moisture damping coefficients
        DeadMCFraction = DeadMC / 100
        ' Moisture ratios are moisture over extinction moisture, both as fractions. The live ratio
        ' is capped at 1.
        DeadMoistRatio = DeadMCFraction / fm.deadFuelMx
        ' The damping polynomial gives 1 at a ratio of 0 and 0 at a ratio of 1 (1 - 2.59 + 5.11 -
        ' 3.52). At 0.5 it gives 0.5425.
        DeadMoistDamping = 1 - 2.59 * DeadMoistRatio + 5.11 * DeadMoistRatio ^ 2 - 3.52 * DeadMoistRatio ^ 3
        LiveMoistRatio = u.min(1, LiveMCFraction / LiveMx)
        LiveMoistDamping = 1 - 2.59 * LiveMoistRatio + 5.11 * LiveMoistRatio ^ 2 - 3.52 * LiveMoistRatio ^ 3

        '--- weighted heat of preignition
        QigDead = WeightingFactorDeadHerb * EHNDeadHerb * QigDeadHerb + WeightingFactorDead1Hour * EHNDead1Hr * QigDead1Hr + WeightingFactorDead10Hour * EHNDead10Hr * QigDead10Hr + WeightingFactorDead100Hour * EHNDead100Hr * QigDead100Hr
        ' Each category's heat of preignition is weighted by both surface-area weight and
        ' effective heating number. The two categories are then combined using the dead and live
        ' weights.
        QigLive = WeightingFactorLiveWoody * EHNLiveWoody * QigLiveWoody + WeightingFactorLiveHerb * EHNLiveHerb * QigLiveHerb
        HeatOfPreignition = WeightingFactorDead * QigDead + WeightingFactorLive * QigLive

        '--- reaction intensity, heat per unit area and no wind / no slope ROS
        HeatContent = fm.deadHeatContent * WeightingFactorDead + fm.liveHeatContent * WeightingFactorLive
        ' Reaction intensity sums the dead and live net loads, each damped by its own moisture,
        ' and scales them by reaction velocity, heat content and mineral damping.
        ReactionIntensity = ReactionVelocity * HeatContent * MineralDampingCoeff * (DeadMoistDamping * WeightedNetLoadDead + LiveMoistDamping * WeightedNetLoadLive)
        ' MultiplierIntensity scales only the residence factor, and therefore heat per unit area.
        ' It does not affect spread rate.
        ResidenceFactor = 384 / Sigma * inp.MultiplierIntensity
        HeatPerUnitArea = ResidenceFactor * ReactionIntensity
        FuelConsumed = HeatPerUnitArea / HeatContent
        FuelConsumedFraction = FuelConsumed / LoadTotal
        ' The no-wind, no-slope spread rate divides the heat delivered to the fuel ahead (IR times
        ' flux ratio) by the heat needed to ignite it (bulk density times heat of preignition). It
        ' is also scaled by MultiplierROS.
        ROSnwns = ReactionIntensity * PropFluxRatio * inp.MultiplierROS / (BulkDensity * HeatOfPreignition * 3.281)

        ' The high run for conifers is multiplied by 3.34. CalculateOutputs applies the same
        ' factor when it solves for crowning and cessation, so the two stay in step.
        If inp.LowOrHigh = HIGH_MODEL AndAlso ins.VegType = CONIFER Then
            ROSnwns *= 3.34
        End If

        '--- slope and wind factors
        SlopeFactor = 5.275 * PackingRatio ^ -0.3 * (ins.PercentSlope / 100) ^ 2
        ' The wind factor takes the wind at the fuel as 88 times the wind reduction factor times
        ' the open wind speed. For the high conifer run, the reduction factor is fixed at 0.4
        ' whatever inp says.
        If inp.LowOrHigh = LOW_MODEL Then
            WindFactor = WindC * (88 * inp.WindReductionFactor * ins.OpenWindSpeed) ^ WindB * RelativePackingRatio ^ -WindE
        Else
            WindFactor = WindC * (88 * IIf(ins.VegType = CONIFER, 0.4, inp.WindReductionFactor) * ins.OpenWindSpeed) ^ WindB * RelativePackingRatio ^ -WindE
        End If
        ' WindFactorMax is the same wind formula evaluated with 0.9 times reaction intensity in
        ' place of the wind term. The wind factor is then limited by it.
        WindLimitIntensity = ReactionIntensity * 0.9
        WindFactorMax = WindC * WindLimitIntensity ^ WindB * RelativePackingRatio ^ -WindE
        WindFactor = u.min(WindFactor, WindFactorMax)
        ' Combines wind and slope as vectors, with slope acting uphill and wind at
        ' WindDirFromUphill degrees from uphill. At 0 degrees PhiE is wind plus slope; at 90
        ' degrees it is sqrt(wind^2 + slope^2).
        PhiE = ((WindFactor * Math.Sin(ins.WindDirFromUphill / deg2pi)) ^ 2 + (WindFactor * Math.Cos(ins.WindDirFromUphill / deg2pi) + SlopeFactor) ^ 2) ^ 0.5
        ' The zero guard is needed because the inversion below raises PhiE/C to the negative power
        ' -1/E, which is undefined at zero.
        If PhiE = 0 Then
            EffectiveWindSpeed = 0
        Else
            ' This inverts PhiE = C * (88*U)^B * BBopt^-E for U. Raising (PhiE/C) to -1/E gives
            ' (88*U)^(-B/E)*BBopt; dividing out BBopt and raising to -E/B gives 88*U; dividing by
            ' 88 gives U.
            EffectiveWindSpeed = ((PhiE / WindC) ^ (1 / -WindE) / RelativePackingRatio) ^ (1 / (WindB / -WindE)) / 88
        End If
        ' The heading spread rate is ROSnwns * (1 + PhiE). CalculateNonHeadingROS scales it to
        ' SpreadDirection and returns 1 for the heading direction.
        ROS = ROSnwns * (1 + PhiE) * Me.CalculateNonHeadingROS(ins.SpreadDirection, EffectiveWindSpeed)

        ' Only the values CalculateOutputs needs are kept. Fields such as C, B, E, PackingRatio
        ' and Bopt let it invert wind factors back to wind speeds.
        ts = New clsNexusTempSet
        ts.BulkDensity = BulkDensity
        ts.ROS = ROS
        ts.EQig = HeatOfPreignition
        ts.HPA = HeatPerUnitArea
        ts.pfr = PropFluxRatio
        ts.ReactionIntensity = ReactionIntensity
        ts.SlopeFactor = SlopeFactor
        ts.C = WindC
        ts.PackingRatio = PackingRatio
        ts.Bopt = OptimumPackingRatio
        ts.BBopt = RelativePackingRatio
        ts.E = WindE
        ts.B = WindB
        ts.ROSnwns = ROSnwns
        ts.EffectiveWindSpeed = EffectiveWindSpeed
        Return ts
    End Function

    ''' <summary>
    ''' For dynamic models, moves part of the live herb load to dead herb according to live herb
    ''' moisture. For other models, dead herb is forced to zero. Because fm is the clone, the
    ''' collection is unaffected.
    ''' </summary>
    Private Sub CalculateDynamicFuelModelLoads(ByRef fm As clsFuelModel)
        Dim DHaFraction As Double
        ' Any fuelModelType other than exactly "dynamic" is treated as static.
        If fm.fuelModelType <> "dynamic" Then
            fm.loadDeadHerb = 0
            Exit Sub
        End If
        ' Dynamic Fuel Model
        DHaFraction = -0.0111 * ins.LiveHerbMC + 1.333
        ' The transferred fraction is clamped to 0..1. For example, live herb moisture 30 gives
        ' 1.0 (all live herb cured), 120 gives 0.001, and anything above about 120.1 gives 0.
        If DHaFraction < 0 Then DHaFraction = 0
        If DHaFraction > 1 Then DHaFraction = 1
        fm.loadDeadHerb = fm.loadLiveHerb * DHaFraction
        fm.loadLiveHerb = fm.loadLiveHerb * (1 - DHaFraction)
    End Sub

    ''' <summary>
    ''' Uses -1 as a sentinel. With -1, initiation is computed from canopy base height (conifer) or
    ''' shrub flame length (shrub). Otherwise the user's initiation is kept and those inputs are
    ''' back-solved from it, overwriting the values on ins.
    ''' </summary>
    Private Sub CalculateInitiation()

        '--- Initiation
        '(allow missing value to be sent -- to force calculation)
        myInitiation = ins.Initiation

        If myInitiation = -1 Then

            '--- calc initiation
            If ins.VegType = CONIFER Then
                ' For example, canopy base height 3.281 with foliar moisture 100 gives (1 * 3050 *
                ' 0.01)^1.5 = 30.5^1.5, about 168.4.
                myInitiation = ((ins.CanopyBaseHeight / 3.281 * (460 + 25.9 * ins.ConiferFoliarMC) * Se) ^ 1.5)
            Else
                If ins.VegType = SHRUB Then
                    myInitiation = (ins.ShrubTransFlameLength / 3.281 / 0.0775) ^ (1 / 0.46)
                Else
                    myInitiation = 0
                End If
            End If

        Else ' ===== UserHasChosen to Init. Fire (not MISSING_VALUE)
            ' The three source inputs are zeroed first, so only the one matching VegType ends up
            ' nonzero. For other vegetation types all three stay 0.
            ins.CanopyBaseHeight = 0
            ins.ConiferFoliarMC = 0
            ins.ShrubTransFlameLength = 0
            If ins.VegType = CONIFER Then
                '--- Input (userchosen) InitFire
                ins.ConiferFoliarMC = 100
                ins.CanopyBaseHeight = (myInitiation ^ (2 / 3) / Se / (460 + 25.9 * ins.ConiferFoliarMC)) * 3.281
            ElseIf ins.VegType = SHRUB Then
                '--- Input (userchosen) InitFire from prev. Calc'd shrub flame length
                ins.ShrubTransFlameLength = ((myInitiation ^ 0.46) * 0.0775) * 3.281
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses -1 as a sentinel for high-conifer heat per unit area. With -1 it is computed from crown
    ''' fuel load times 0.045914 times HCrown. Otherwise HCrown is set to 7745 and CrownFuelLoad is
    ''' back-solved on ins.
    ''' </summary>
    Private Sub CalculateHPAHighConifer()

        '--- Heat Per Unit Area highConifer
        '(allow missing value to be sent -- to force calculation)
        myHPAHighConifer = ins.HPAHighConifer
        ' For non-conifers, myHPAHighConifer just holds the input value. CalculateOutputs only
        ' uses it for conifers.
        If ins.VegType <> CONIFER Then Exit Sub

        If myHPAHighConifer = -1 Then
            ' Calculate HPAhighconifer from input CrownFuelload
            myHPAHighConifer = ins.CrownFuelLoad * 0.045914 * ins.HCrown
        Else
            ' With HCrown 7745, one unit of crown fuel load is about 355.6 of HPA. An input HPA of
            ' 3556 therefore gives a crown fuel load of about 10.
            ins.HCrown = 7745
            ins.CrownFuelLoad = myHPAHighConifer / (0.045914 * ins.HCrown)
        End If
    End Sub

    ''' <summary>
    ''' Builds the final outputs from Low, High, myInitiation and myHPAHighConifer. It solves for
    ''' the wind speeds at which surface fire torches, crowns and stops crowning, then weights the
    ''' low and high results by a transition function. High.HPA and the FirelineIntensity fields of
    ''' Low and High are modified here.
    ''' </summary>
    Private Function CalculateOutputs() As clsNexusOutputs
        Dim SINcalc As Double                   ' Sine of relative wind direction
        Dim COScalc As Double                   ' Cosine of relative wind direction
        Dim PhiTorching As Double
        Dim TorchRootPlus As Double
        Dim TorchRootMinus As Double
        Dim TorchRadicand As Double
        Dim TorchingIndex As Double
        Dim RActive As Double
        Dim PhiActive As Double
        Dim ActiveRootPlus As Double
        Dim ActiveRootMinus As Double
        Dim CrowningIndex As Double
        Dim CriticalSurfaceROS As Double
        Dim PhiCessation As Double
        Dim CessationRootPlus As Double
        Dim CessationRootMinus As Double
        Dim OCessation As Double
        Dim SurfacingIndex As Double
        Dim PhiW_Crowning As Double
        Dim PhiE_Crowning As Double
        Dim ROS_SA As Double
        Dim TransitionFunction As Double
        Dim RateOfSpread As Double
        Dim FireLineIntensity As Double
        Dim EffectiveWindSpeed As Double
        Dim results As clsNexusOutputs

        ' Calculate SINwind and COSwind
        SINcalc = Math.Sin(ins.WindDirFromUphill / deg2pi)
        ' Sine and cosine of the wind direction feed GetWF, which finds the wind factor needed to
        ' reach a target combined factor.
        COScalc = Math.Cos(ins.WindDirFromUphill / deg2pi)

        '--- torching index
        PhiTorching = u.max(60 * (myInitiation / 3.4591) * Low.BulkDensity * Low.EQig / (Low.HPA * Low.pfr * Low.ReactionIntensity * ins.LowInputs.MultiplierROS) - 1, 0)
        ' PhiTorching is the combined wind-and-slope factor at which the surface spread rate
        ' reaches the critical rate set by initiation. GetWF solves for the wind factor alone that
        ' produces it, giving the two quadratic roots.
        TorchRootPlus = GetWF(1, COScalc, SINcalc, Low.SlopeFactor, PhiTorching)
        TorchRootMinus = GetWF(2, COScalc, SINcalc, Low.SlopeFactor, PhiTorching)
        TorchRadicand = 4 * COScalc ^ 2 * Low.SlopeFactor ^ 2 - 4 * (SINcalc ^ 2 + COScalc ^ 2) * (Low.SlopeFactor ^ 2 - PhiTorching ^ 2)
        ' A negative radicand means no real wind factor reaches the target, and the torching index
        ' is reported as 0.
        If TorchRadicand < 0 Then
            TorchingIndex = 0
        Else
            ' Converts the larger non-negative root back to open wind speed. It undoes C *
            ' (88*WRF*U)^B * (PackingRatio/Bopt)^-E using the low set's coefficients and wind
            ' reduction factor.
            TorchingIndex = (u.max(TorchRootPlus, TorchRootMinus, 0) / (Low.C * (Low.PackingRatio / Low.Bopt) ^ -Low.E)) ^ (1 / Low.B) / (ins.LowInputs.WindReductionFactor * 88)
        End If

        ' Every crown quantity below keeps its default of 0 when VegType is NO_CANOPY.
        ' TransitionFunction therefore stays 0 and the fire is reported as surface fire.
        If ins.VegType <> NO_CANOPY Then
            '--- crowning index
            If ins.CanopyBulkDensity = 0 Then
                ' RActive is 3 divided by canopy bulk density; for example, 0.15 gives 20. A zero
                ' bulk density uses 999 instead of dividing by zero.
                RActive = 999
            Else
                RActive = 3 / ins.CanopyBulkDensity
            End If
            ' This is the combined factor at which the high run's spread rate reaches RActive. For
            ' conifers it divides by the same 3.34 multiplier that CalculateROS applied.
            PhiActive = RActive * 3.281 * High.BulkDensity * High.EQig / (High.ReactionIntensity * High.pfr * ins.HighInputs.MultiplierROS * IIf(ins.VegType = CONIFER, 3.34, 1)) - 1
            ActiveRootPlus = GetWF(1, COScalc, SINcalc, High.SlopeFactor, PhiActive)
            ActiveRootMinus = GetWF(2, COScalc, SINcalc, High.SlopeFactor, PhiActive)
            ' The crowning index inverts that factor to open wind speed, using the high run's
            ' coefficients and a reduction factor of 0.4 for conifers.
            CrowningIndex = (u.max(ActiveRootPlus, ActiveRootMinus, 0) / (High.C * (High.PackingRatio / High.Bopt) ^ -High.E)) ^ (1 / High.B) / (IIf(ins.VegType = CONIFER, 0.4, ins.HighInputs.WindReductionFactor) * 88)

            '--- critical surface ROS and crown fire cessation
            CriticalSurfaceROS = myInitiation / 3.4591 / Low.HPA * 18.2881
            ' Critical surface ROS comes from initiation over the low run's HPA. PhiCessation is
            ' the high-run factor needed to spread at that rate, and a negative value means
            ' crowning never ceases.
            PhiCessation = CriticalSurfaceROS * 3.281 * High.BulkDensity * High.EQig / (High.ReactionIntensity * High.pfr * (ins.HighInputs.MultiplierROS * IIf(ins.VegType = CONIFER, 3.34, 1))) - 1
            CessationRootPlus = GetWF(1, COScalc, SINcalc, High.SlopeFactor, PhiCessation)
            CessationRootMinus = GetWF(2, COScalc, SINcalc, High.SlopeFactor, PhiCessation)
            OCessation = (u.max(CessationRootPlus, CessationRootMinus, 0) / (High.C * (High.PackingRatio / High.Bopt) ^ -High.E)) ^ (1 / High.B) / (IIf(ins.VegType = CONIFER, 0.4, ins.HighInputs.WindReductionFactor) * 88)
            ' The surfacing index is the cessation wind speed, or 0 when PhiCessation is negative,
            ' and is never less than the crowning index.
            SurfacingIndex = u.max(IIf((PhiCessation < 0), 0, OCessation), CrowningIndex)

            '--- surface ROS at the crowning index
            PhiW_Crowning = Low.C * (CrowningIndex * 88 * ins.LowInputs.WindReductionFactor) ^ Low.B * Low.BBopt ^ -Low.E
            ' ROS_SA is the surface spread rate at the crowning index wind speed, found by
            ' re-running the low run's wind and slope combination at that speed.
            PhiE_Crowning = ((PhiW_Crowning * Math.Sin(ins.WindDirFromUphill / deg2pi)) ^ 2 + (PhiW_Crowning * Math.Cos(ins.WindDirFromUphill / deg2pi) + Low.SlopeFactor) ^ 2) ^ 0.5
            ROS_SA = Low.ROSnwns * (1 + PhiE_Crowning)

            '--- transition function
            If High.ROS >= RActive Then
                TransitionFunction = 1
            ElseIf Low.ROS < CriticalSurfaceROS Then
                TransitionFunction = 0
            Else
                ' Between the critical surface rate and ROS_SA, the transition is linear. For
                ' example, critical 10, ROS_SA 30 and Low.ROS 15 give 0.25.
                TransitionFunction = (Low.ROS - CriticalSurfaceROS) / (ROS_SA - CriticalSurfaceROS)
            End If
            ' Clamping keeps the fraction in 0..1 even when Low.ROS exceeds ROS_SA.
            If TransitionFunction > 1 Then TransitionFunction = 1
            If TransitionFunction < 0 Then TransitionFunction = 0
            If ins.VegType = NO_CANOPY Then TransitionFunction = 0
        End If

        results = New clsNexusOutputs
        ' Conditional crown fire is checked first. It covers surface spread at or below the
        ' critical rate while the high run exceeds RActive, even though TransitionFunction is then
        ' 1.
        If Low.ROS <= CriticalSurfaceROS And High.ROS > RActive Then
            results.FireType = CONDITIONAL_CROWN_FIRE
        ElseIf TransitionFunction = 0 Then
            results.FireType = SURFACE_FIRE
        ElseIf TransitionFunction = 1 Then
            results.FireType = ACTIVE_CROWN_FIRE
        Else
            results.FireType = PASSIVE_CROWN_FIRE
        End If
        results.TransitionFunction = TransitionFunction

        '--- rate of spread
        RateOfSpread = Low.ROS + TransitionFunction * (High.ROS - Low.ROS)
        ' Spread rate blends low toward high by the transition fraction. For example, Low 10, High
        ' 50 and fraction 0.25 give 20, and every reported rate is then scaled by 2.9826.
        results.RateOfSpread = RateOfSpread * 2.9826
        results.Low.RateOfSpread = Low.ROS * 2.9826
        results.High.RateOfSpread = High.ROS * 2.9826

        '--- heat per unit area
        If ins.VegType = CONIFER Then
            ' For conifers, the high-run HPA from CalculateROS is replaced by the crown value from
            ' CalculateHPAHighConifer.
            High.HPA = myHPAHighConifer
        End If
        ' HPA is additive rather than interpolated. At fraction 1 the total is Low.HPA plus
        ' High.HPA, because crown fuel burns on top of surface fuel.
        results.HeatPerUnitArea = Low.HPA + TransitionFunction * High.HPA
        results.Low.HeatPerUnitArea = Low.HPA
        results.High.HeatPerUnitArea = High.HPA

        '--- fireline intensity
        FireLineIntensity = results.HeatPerUnitArea * 11.349 * RateOfSpread / 60
        ' Fireline intensity is HPA times spread rate times 11.349 over 60, and the reported
        ' values are divided by 3.459. The unscaled values are kept for flame length and scorch
        ' height.
        results.FirelineIntensity = FireLineIntensity / 3.459
        ' The unscaled low and high intensities are stored back on the temp sets so the flame
        ' length equations can read them.
        Low.FirelineIntensity = results.Low.HeatPerUnitArea * 11.349 * Low.ROS / 60
        results.Low.FirelineIntensity = Low.FirelineIntensity / 3.459
        High.FirelineIntensity = results.High.HeatPerUnitArea * 11.349 * High.ROS / 60
        results.High.FirelineIntensity = High.FirelineIntensity / 3.459
        ' Because of the clamp, an intensity below 1 (log negative) gives a scale of 0.
        results.FireIntensityScale = u.Log10(FireLineIntensity)
        If results.FireIntensityScale < 0 Then
            results.FireIntensityScale = 0
        End If

        '--- flame length
        If ins.VegType = CONIFER Then
            ' For conifers, the high flame length uses ThomasEquation, and the combined length
            ' moves from Byram toward Thomas by the transition fraction. Other vegetation uses
            ' ByramsEquation throughout.
            results.Low.FlameLength = ByramsEquation(Low.FirelineIntensity)
            results.High.FlameLength = ThomasEquation(High.FirelineIntensity)
            results.FlameLength = ByramsEquation(FireLineIntensity) + TransitionFunction * (ThomasEquation(FireLineIntensity) - ByramsEquation(FireLineIntensity))
        Else
            results.Low.FlameLength = ByramsEquation(Low.FirelineIntensity)
            results.High.FlameLength = ByramsEquation(High.FirelineIntensity)
            results.FlameLength = ByramsEquation(FireLineIntensity)
        End If

        '--- effective midflame wind and scorch height
        EffectiveWindSpeed = Low.EffectiveWindSpeed + TransitionFunction * (High.EffectiveWindSpeed - Low.EffectiveWindSpeed)
        ' The effective midflame wind is blended the same way as spread rate.
        results.EffectiveMidflameWind = EffectiveWindSpeed * 1
        ' Scorch height uses the unscaled total intensity divided by 3.459143 and the low run's
        ' effective wind speed, not the blended one.
        results.ScorchHeight = 63 / (140 - ins.Temperature) * ((FireLineIntensity / 3.459143) ^ (7 / 6) / (FireLineIntensity / 3.459143 + Low.EffectiveWindSpeed ^ 3) ^ 0.5)
        results.TorchingIndex = TorchingIndex
        results.CrowningIndex = CrowningIndex
        results.SurfacingIndex = SurfacingIndex

        '--- crown fire outputs
        If ins.VegType <> NO_CANOPY Then
            ' The crown-only outputs are computed straight from initiation and the crowning
            ' solution. For example, initiation 100 gives a crown flame length of 0.0775 * 8.318 *
            ' 3.281, about 2.12.
            results.CrownFirelineIntensity = myInitiation / 3.459
            results.CrownFlameLength = 0.0775 * myInitiation ^ 0.46 * 3.281
            results.CrownCriticalSurfaceROS = CriticalSurfaceROS * 2.9826
            ' Critical canopy bulk density is 3 over the high spread rate, mirroring RActive = 3 /
            ' CanopyBulkDensity. Critical canopy cover is that value over the actual bulk density.
            results.CrownCriticalBulkDensity = 3 / High.ROS
            If ins.CanopyBulkDensity = 0 Then
                results.CrownCriticalCanopyCover = 0
            Else
                results.CrownCriticalCanopyCover = 3 / High.ROS / ins.CanopyBulkDensity
                ' A critical cover above 1 (more than full cover needed) is reported as 0.
                If results.CrownCriticalCanopyCover > 1 Then
                    results.CrownCriticalCanopyCover = 0
                End If
            End If
            results.CrownRActive = RActive * 2.9826
            results.CrownOCessation = OCessation
        End If
        Return results
    End Function

    Private Function GetWF(ByRef PlussOrMinus As Short, ByRef COSwind As Double, ByRef SINwind As Double, ByRef SlopeFactor As Double, ByRef CriticalWSF As Double) As Double
        Dim xCoEff As Double      ' coefficient of x in quadratic formula
        Dim radic As Double       ' components of quadratic formula
        Dim DenPart As Double     ' = 2 * a from standard quadratic formula

        ' In a*w^2 + b*w + c = 0, a = sin^2 + cos^2, b = 2*cos*S and c = S^2 - Phi^2. Here xCoEff
        ' is -b.
        xCoEff = -2.0 * COSwind * SlopeFactor
        radic = 4.0 * COSwind ^ 2 * SlopeFactor ^ 2 - 4.0 * (SINwind ^ 2 + COSwind ^ 2) * (SlopeFactor ^ 2 - CriticalWSF ^ 2)
        ' A negative discriminant is treated as zero, so both roots collapse to -b/2a instead of
        ' raising an error in Math.Sqrt.
        If radic < 0.0 Then
            radic = 0.0
        Else
            radic = Math.Sqrt(radic)
        End If
        DenPart = 2.0 * (SINwind ^ 2 + COSwind ^ 2)
        ' For example, wind from uphill (sin 0, cos 1), S 0.5 and Phi 2 give roots 1.5 and -2.5.
        ' Callers keep the larger non-negative root.
        Return CDbl(IIf((PlussOrMinus = 1), (xCoEff + radic) / DenPart, (xCoEff - radic) / DenPart))
    End Function

    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first failure. That failure's number and
    ''' description go into outs, and the function returns True only if every check passes.
    ''' </summary>
    Private Function InputsAreValid(ByRef outs As clsNexusOutputs) As Boolean
        '--- validate the general (non ComboFlag (low/hi) specific) inputs
        InputsAreValid = False
        ' The valid VegType range runs from SHRUB to NO_CANOPY. The empty ElseIf branches rely on
        ' InputSetIsValid having already written the error, and the high set is only checked when
        ' there is a canopy.
        If ins.VegType < SHRUB Or ins.VegType > NO_CANOPY Then
            outs.ErrorNumber = 2001
            outs.ErrorDescription = "Invalid VegType: " & ins.VegType
        ElseIf Not Me.InputSetIsValid(ins.LowInputs, outs) Then
        ElseIf ins.VegType <> NO_CANOPY AndAlso Not Me.InputSetIsValid(ins.HighInputs, outs) Then
        ElseIf ins.CanopyBulkDensity < 0 Then
            outs.ErrorNumber = 2002
            outs.ErrorDescription = "Invalid Canopy Bulk Density: " & ins.CanopyBulkDensity
        ElseIf ins.PercentSlope < 0 Or ins.PercentSlope > 180 Then
            outs.ErrorNumber = 2003
            outs.ErrorDescription = "Invalid Slope: " & ins.PercentSlope
        ElseIf ins.OpenWindSpeed < 0 Then
            outs.ErrorNumber = 2004
            outs.ErrorDescription = "Invalid Open Wind Speed: " & ins.OpenWindSpeed
        ElseIf ins.WindDirFromUphill < 0 Or ins.WindDirFromUphill > 360 Then
            outs.ErrorNumber = 2005
            outs.ErrorDescription = "Invalid Wind Direction From Uphill: " & ins.WindDirFromUphill
        ElseIf ins.Initiation < 0 And ins.Initiation <> -1 Then
            ' -1 is allowed because it is the sentinel that makes CalculateInitiation compute
            ' initiation. Any other negative value is rejected.
            outs.ErrorNumber = 2006
            outs.ErrorDescription = "Invalid Initiation: " & ins.Initiation
        ElseIf ins.Temperature < -40 Or ins.Temperature > 150 Then
            outs.ErrorNumber = 2007
            outs.ErrorDescription = "Invalid Temperature: " & ins.Temperature
        ElseIf ins.DeadHerbMC < 0 Then
            outs.ErrorNumber = 2008
            outs.ErrorDescription = "Invalid dead herbacious Moisture Content: " & ins.DeadHerbMC
        ElseIf ins.Dead1HrMC < 0 Then
            outs.ErrorNumber = 2009
            outs.ErrorDescription = "Invalid 1-hour Moisture Content: " & ins.Dead1HrMC
        ElseIf ins.Dead10HrMC < 0 Then
            outs.ErrorNumber = 2010
            outs.ErrorDescription = "Invalid 10-hour Moisture Content: " & ins.Dead10HrMC
        ElseIf ins.Dead100HrMC < 0 Then
            outs.ErrorNumber = 2011
            outs.ErrorDescription = "Invalid 100-hour Moisture Content: " & ins.Dead100HrMC
        ElseIf ins.LiveWoodyMC < 0 Then
            outs.ErrorNumber = 2012
            outs.ErrorDescription = "Invalid live woody Moisture Content: " & ins.LiveWoodyMC
        ElseIf ins.LiveHerbMC < 0 Then
            outs.ErrorNumber = 2013
            outs.ErrorDescription = "Invalid live herbacious Moisture Content: " & ins.LiveHerbMC
        Else
            InputsAreValid = True   ' all conditions have been met!!
        End If
    End Function

    ''' <summary>
    ''' Validates one low or high input set and writes errors 3001 to 3006 into outs. The wind
    ''' reduction factor must be in (0, 1], and every multiplier must be positive.
    ''' </summary>
    Private Function InputSetIsValid(ByRef inp As clsNexusInputSet, ByRef outs As clsNexusOutputs) As Boolean
        '--- validate the ComboFlag (low/high) specific inputs
        InputSetIsValid = False
        If inp.LowOrHigh < LOW_MODEL Or inp.LowOrHigh > HIGH_MODEL Then
            outs.ErrorNumber = 3001
            outs.ErrorDescription = "Invalid Low/High flag: " & inp.LowOrHigh
        Else
            Dim lowHighWord As String
            ' The prefix tells the caller whether the low or the high set failed.
            lowHighWord = IIf(inp.LowOrHigh = LOW_MODEL, "LOW: ", "HIGH: ")
            If Not myFuelModels.MemberIsPresent(CStr(inp.fuelModelID)) Then
                outs.ErrorNumber = 3002
                outs.ErrorDescription = lowHighWord & "Fuel model #" & inp.fuelModelID & " is missing from the Fuel Models collection."
            ElseIf inp.WindReductionFactor <= 0 Or inp.WindReductionFactor > 1 Then
                outs.ErrorNumber = 3003
                outs.ErrorDescription = lowHighWord & "Invalid Wind Reduction Factor: " & inp.WindReductionFactor
            ElseIf inp.MultiplierROS <= 0 Then
                outs.ErrorNumber = 3004
                outs.ErrorDescription = lowHighWord & "Invalid Mulitiplier ROS: " & inp.MultiplierROS
            ElseIf inp.MultiplierLoadDepth <= 0 Then
                outs.ErrorNumber = 3005
                outs.ErrorDescription = lowHighWord & "Invalid Mulitiplier LoadDepth: " & inp.MultiplierLoadDepth
            ElseIf inp.MultiplierIntensity <= 0 Then
                outs.ErrorNumber = 3006
                outs.ErrorDescription = lowHighWord & "Invalid Mulitiplier Intensity: " & inp.MultiplierIntensity
            Else
                InputSetIsValid = True  '--- all conditions have been met
            End If
        End If
    End Function

    ''' <summary>
    ''' Sorts the four dead classes into five SAV bins (below 48, 96, 192 and 1200, then 1200 and
    ''' above). Loads and weights are summed within each bin, and the result is the sum over bins of
    ''' bin load times bin weight.
    ''' </summary>
    Private Function FindWnDead(ByRef WnDeadHerb As Double, ByRef WeightFactorDeadHerb As Double, _
                                ByRef WnDead1Hr As Double, ByRef WeightFactorDead1Hr As Double, _
                                ByRef WnDead10Hr As Double, ByRef WeightFactorDead10Hr As Double, _
                                ByRef WnDead100Hr As Double, ByRef WeightFactorDead100Hr As Double, _
                                ByRef fm As clsFuelModel) As Double
        Dim WnSize1 As Double       ' loads by size class (sav < 48)
        Dim WnSize2 As Double       ' sav < 96
        Dim WnSize3 As Double       ' sav < 192
        Dim WnSize4 As Double       ' sav < 1200
        Dim WnSize5 As Double       ' sav >= 1200
        Dim WtSize1 As Double       ' weighting factors by size class
        Dim WtSize2 As Double
        Dim WtSize3 As Double
        Dim WtSize4 As Double
        Dim WtSize5 As Double

        ' Dead herb is binned by savLiveHerb, matching its use of that SAV in CalculateROS.
        If fm.savLiveHerb < 48 Then
            WnSize1 += WnDeadHerb
        ElseIf fm.savLiveHerb < 96 Then
            WnSize2 += WnDeadHerb
        ElseIf fm.savLiveHerb < 192 Then
            WnSize3 += WnDeadHerb
        ElseIf fm.savLiveHerb < 1200 Then
            WnSize4 += WnDeadHerb
        Else
            WnSize5 += WnDeadHerb
        End If

        If fm.sav1Hr < 48 Then
            WnSize1 += WnDead1Hr
        ElseIf fm.sav1Hr < 96 Then
            WnSize2 += WnDead1Hr
        ElseIf fm.sav1Hr < 192 Then
            WnSize3 += WnDead1Hr
        ElseIf fm.sav1Hr < 1200 Then
            WnSize4 += WnDead1Hr
        Else
            WnSize5 += WnDead1Hr
        End If

        If fm.sav10Hr < 48 Then
            WnSize1 += WnDead10Hr
        ElseIf fm.sav10Hr < 96 Then
            WnSize2 += WnDead10Hr
        ElseIf fm.sav10Hr < 192 Then
            WnSize3 += WnDead10Hr
        ElseIf fm.sav10Hr < 1200 Then
            WnSize4 += WnDead10Hr
        Else
            WnSize5 += WnDead10Hr
        End If

        If fm.sav100Hr < 48 Then
            WnSize1 += WnDead100Hr
        ElseIf fm.sav100Hr < 96 Then
            WnSize2 += WnDead100Hr
        ElseIf fm.sav100Hr < 192 Then
            WnSize3 += WnDead100Hr
        ElseIf fm.sav100Hr < 1200 Then
            WnSize4 += WnDead100Hr
        Else
            WnSize5 += WnDead100Hr
        End If

        ' Weights are binned with the same SAV thresholds, so each class's weight ends up in the
        ' same bin as its load.
        If fm.savLiveHerb < 48 Then
            WtSize1 += WeightFactorDeadHerb
        ElseIf fm.savLiveHerb < 96 Then
            WtSize2 += WeightFactorDeadHerb
        ElseIf fm.savLiveHerb < 192 Then
            WtSize3 += WeightFactorDeadHerb
        ElseIf fm.savLiveHerb < 1200 Then
            WtSize4 += WeightFactorDeadHerb
        Else
            WtSize5 += WeightFactorDeadHerb
        End If

        If fm.sav1Hr < 48 Then
            WtSize1 += WeightFactorDead1Hr
        ElseIf fm.sav1Hr < 96 Then
            WtSize2 += WeightFactorDead1Hr
        ElseIf fm.sav1Hr < 192 Then
            WtSize3 += WeightFactorDead1Hr
        ElseIf fm.sav1Hr < 1200 Then
            WtSize4 += WeightFactorDead1Hr
        Else
            WtSize5 += WeightFactorDead1Hr
        End If

        If fm.sav10Hr < 48 Then
            WtSize1 += WeightFactorDead10Hr
        ElseIf fm.sav10Hr < 96 Then
            WtSize2 += WeightFactorDead10Hr
        ElseIf fm.sav10Hr < 192 Then
            WtSize3 += WeightFactorDead10Hr
        ElseIf fm.sav10Hr < 1200 Then
            WtSize4 += WeightFactorDead10Hr
        Else
            WtSize5 += WeightFactorDead10Hr
        End If

        If fm.sav100Hr < 48 Then
            WtSize1 += WeightFactorDead100Hr
        ElseIf fm.sav100Hr < 96 Then
            WtSize2 += WeightFactorDead100Hr
        ElseIf fm.sav100Hr < 192 Then
            WtSize3 += WeightFactorDead100Hr
        ElseIf fm.sav100Hr < 1200 Then
            WtSize4 += WeightFactorDead100Hr
        Else
            WtSize5 += WeightFactorDead100Hr
        End If

        ' Classes sharing a bin multiply together. For example, 1-hour and dead herb both in the
        ' top bin contribute (Wn1 + WnH) * (w1 + wH), which includes cross terms a plain weighted
        ' sum would not.
        Return WnSize5 * WtSize5 + WnSize4 * WtSize4 + WnSize3 * WtSize3 + WnSize2 * WtSize2 + WnSize1 * WtSize1
    End Function

    ''' <summary>
    ''' The same bin-and-multiply scheme as FindWnDead, applied to the live herb and live woody
    ''' classes.
    ''' </summary>
    Private Function FindWnLive(ByRef WnLiveHerb As Double, ByRef WeightFactorLiveHerb As Double, _
                                ByRef WnLiveWoody As Double, ByRef WeightFactorLiveWoody As Double, _
                                ByRef fm As clsFuelModel) As Double
        Dim WnSize1 As Double       ' loads by size class (sav < 48)
        Dim WnSize2 As Double       ' sav < 96
        Dim WnSize3 As Double       ' sav < 192
        Dim WnSize4 As Double       ' sav < 1200
        Dim WnSize5 As Double       ' sav >= 1200
        Dim WtSize1 As Double       ' weighting factors by size class
        Dim WtSize2 As Double
        Dim WtSize3 As Double
        Dim WtSize4 As Double
        Dim WtSize5 As Double

        If fm.savLiveHerb < 48 Then
            WnSize1 += WnLiveHerb
        ElseIf fm.savLiveHerb < 96 Then
            WnSize2 += WnLiveHerb
        ElseIf fm.savLiveHerb < 192 Then
            WnSize3 += WnLiveHerb
        ElseIf fm.savLiveHerb < 1200 Then
            WnSize4 += WnLiveHerb
        Else
            WnSize5 += WnLiveHerb
        End If

        If fm.savLiveWoody < 48 Then
            WnSize1 += WnLiveWoody
        ElseIf fm.savLiveWoody < 96 Then
            WnSize2 += WnLiveWoody
        ElseIf fm.savLiveWoody < 192 Then
            WnSize3 += WnLiveWoody
        ElseIf fm.savLiveWoody < 1200 Then
            WnSize4 += WnLiveWoody
        Else
            WnSize5 += WnLiveWoody
        End If

        If fm.savLiveHerb < 48 Then
            WtSize1 += WeightFactorLiveHerb
        ElseIf fm.savLiveHerb < 96 Then
            WtSize2 += WeightFactorLiveHerb
        ElseIf fm.savLiveHerb < 192 Then
            WtSize3 += WeightFactorLiveHerb
        ElseIf fm.savLiveHerb < 1200 Then
            WtSize4 += WeightFactorLiveHerb
        Else
            WtSize5 += WeightFactorLiveHerb
        End If

        If fm.savLiveWoody < 48 Then
            WtSize1 += WeightFactorLiveWoody
        ElseIf fm.savLiveWoody < 96 Then
            WtSize2 += WeightFactorLiveWoody
        ElseIf fm.savLiveWoody < 192 Then
            WtSize3 += WeightFactorLiveWoody
        ElseIf fm.savLiveWoody < 1200 Then
            WtSize4 += WeightFactorLiveWoody
        Else
            WtSize5 += WeightFactorLiveWoody
        End If

        ' Live classes sharing a bin have their loads and weights summed before multiplying, just
        ' as in the dead version.
        Return WnSize5 * WtSize5 + WnSize4 * WtSize4 + WnSize3 * WtSize3 + WnSize2 * WtSize2 + WnSize1 * WtSize1
    End Function

    ''' <summary>
    ''' For example, intensity 100 gives 0.0775 * 100^0.46 * 3.281, about 0.645 * 3.281, or about
    ''' 2.12.
    ''' </summary>
    Private Function ByramsEquation(ByRef fireline_intensity As Double) As Double
        Dim flame_length As Double

        flame_length = 0.0775 * fireline_intensity ^ 0.46
        flame_length *= 3.281
        Return flame_length
    End Function

    ''' <summary>
    ''' For example, intensity 3459 gives 0.2 * 1000^(2/3), which is 20.
    ''' </summary>
    Private Function ThomasEquation(ByRef fireline_intensity As Double) As Double
        Dim flame_length As Double

        flame_length = 0.2 * (fireline_intensity / 3.459) ^ (2 / 3)
        Return flame_length
    End Function

    ''' <summary>
    ''' Returns the spread rate in direction spread_dir (degrees) as a fraction of the heading rate,
    ''' using an elliptical fire shape whose length-to-width ratio grows with effective wind speed.
    ''' At direction 0 the result is exactly 1.
    ''' </summary>
    Public Function CalculateNonHeadingROS(ByRef spread_dir As Short, ByRef effective_wind_spd As Double) As Double
        Dim LengthToWidth As Double
        Dim SemiMajor As Double
        Dim SemiMinor As Double
        Dim FocalDistance As Double
        Dim RelativeROS As Double

        ' For example, wind 4 gives a ratio of 2, a semi-major of 0.536, a semi-minor of 0.268 and
        ' a focal distance of 0.464. Wind 0 gives a circle, so the result is 1 in every direction.
        LengthToWidth = 1 + 0.25 * effective_wind_spd
        SemiMajor = 1 / (1 + Math.Sqrt(1 - LengthToWidth ^ -2))
        SemiMinor = SemiMajor / LengthToWidth
        FocalDistance = SemiMajor * Math.Sqrt(1 - LengthToWidth ^ -2)
        ' With the wind-4 ellipse, a direction of 90 gives 0.268 and a direction of 180 gives
        ' 0.536 - 0.464, which is 0.072.
        RelativeROS = FocalDistance * Math.Cos(spread_dir / deg2pi) + Math.Sqrt(SemiMajor ^ 2 * Math.Cos(spread_dir / deg2pi) ^ 2 + SemiMinor ^ 2 * Math.Sin(spread_dir / deg2pi) ^ 2)
        Return RelativeROS
    End Function

End Class
