''' <summary>
''' Holds fire behavior results as public fields: a fire type code, a transition value, spread, heat
''' and intensity figures, flame length, scorch height, torching, crowning and surfacing indices,
''' and crown fire values. The constructor creates both nested clsNexusOutputSet objects, Low and
''' High, so they exist from construction on. ErrorNumber and ErrorDescription carry failure
''' details.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsNexusOutputs_NET.clsNexusOutputs")> _
Public Class clsNexusOutputs
	
	Public FireType As Integer
	
	Public TransitionFunction As Double
	
	Public RateOfSpread As Double
	Public HeatPerUnitArea As Double
	Public FirelineIntensity As Double
	
	Public FireIntensityScale As Double
	Public FlameLength As Double
    Public EffectiveMidflameWind As Double

	Public ScorchHeight As Double
	Public TorchingIndex As Double
	Public CrowningIndex As Double
	Public SurfacingIndex As Double
	Public CrownFirelineIntensity As Double
	Public CrownFlameLength As Double
	Public CrownCriticalSurfaceROS As Double
	Public CrownCriticalBulkDensity As Double
	Public CrownCriticalCanopyCover As Double
	Public CrownRActive As Double
	Public CrownOCessation As Double
	
	Public Low As clsNexusOutputSet
	Public High As clsNexusOutputSet
	
	Public ErrorNumber As Integer
	Public ErrorDescription As String
	
	Private Sub Class_Initialize_Renamed()
		Low = New clsNexusOutputSet
		High = New clsNexusOutputSet
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
