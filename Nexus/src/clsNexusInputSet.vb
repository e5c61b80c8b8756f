''' <summary>
''' Holds one fuel complex's surface-fire inputs. Parent links back to the owning clsNexusInputs for
''' the shared slope, wind and moisture values.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsNexusInputSet_NET.clsNexusInputSet")> _
Public Class clsNexusInputSet
	
	' Properties:
	Public LowOrHigh As Integer
	Public fuelModelID As Integer
	Public WindReductionFactor As Double
	Public MultiplierROS As Double
	Public MultiplierLoadDepth As Double
	Public MultiplierIntensity As Double
	
	' Fuels are either High or Low
	Public Parent As clsNexusInputs
	
End Class
