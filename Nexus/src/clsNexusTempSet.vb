Option Strict Off
Option Explicit On
''' <summary>
''' Holds the working values of a surface-fire calculation as plain public fields. Nothing here
''' computes or checks them, so each Double starts at 0 until a caller sets it.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsNexusTempSet_NET.clsNexusTempSet")> _
Public Class clsNexusTempSet
	
	Public BulkDensity As Double
	
	Public ROS As Double
	Public EQig As Double
	Public HPA As Double
	Public pfr As Double
	Public ReactionIntensity As Double
	Public SlopeFactor As Double
	Public C As Double
	Public PackingRatio As Double
	Public Bopt As Double
	Public BBopt As Double
	Public E As Double
	Public B As Double
	Public ROSnwns As Double
	
	Public EffectiveWindSpeed As Double
	Public FirelineIntensity As Double
	
End Class
