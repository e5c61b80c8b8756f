''' <summary>
''' Holds four fire results: rate of spread, heat per unit area, fireline intensity and flame
''' length.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsNexusOutputSet_NET.clsNexusOutputSet")> _
Public Class clsNexusOutputSet
	
	Public RateOfSpread As Double
	Public HeatPerUnitArea As Double
	Public FirelineIntensity As Double
	Public FlameLength As Double

End Class
