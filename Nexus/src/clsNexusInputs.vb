''' <summary>
''' ProgId sets the name under which COM clients create this class.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsNexusInputs_NET.clsNexusInputs")> _
Public Class clsNexusInputs
	
	'Surface Fire
	Public VegType As Integer
	'UPGRADE_NOTE: Low was upgraded to LowInputs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Public LowInputs As clsNexusInputSet
	'UPGRADE_NOTE: High was upgraded to HighInputs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
	Public HighInputs As clsNexusInputSet
	
	'Active Fire
	Public CrownFuelLoad As Double
	Public HCrown As Double                'heat content of crown fuel, Btu/lb
	Public CanopyBaseHeight As Double
	Public ShrubTransFlameLength As Double 'Flame Length at which shrub fires transition from understory to overstory -- only used when fuel/veg type is shrub; otherwise, = 0
	Public CanopyBulkDensity As Double
	Public ConiferFoliarMC As Double       'Foliar moisture content -- only used when fuel/veg type is coniferous; otherwise, = 0
	
	'Common inputs
	'Slope and Wind
	Public PercentSlope As Integer
	Public OpenWindSpeed As Double
	Public WindDirFromUphill As Integer
	
	'Initiation
	Public HPAHighConifer As Double     'HPA of tallest conifers, for initiation -- only used when fuel/veg type is coniferous; otherwise, = 0
	''' <summary>
	''' A WindDirFromUphill of 300 counts as -60 after subtracting 360, so it lies within 90 degrees
	''' of uphill.
	''' </summary>
	Public Initiation As Double         '0 = low wind; 1 = moderate wind, active crown; 2 = Moderate wind passive crown; 3 = high wind conditional crown; -1 = WindDirFromUphill not within 90 degrees (must subtract 360 degrees if necessary) of 0 degrees (uphill)
	
	'Fuel Moisture, Live and Dead
	Public Temperature As Integer       'of both air and plant material, in degrees Fahrenheit
	Public DeadHerbMC As Integer        '% oven-dry weight
	'moisture contents as % oven-dry weight
	Public Dead1HrMC As Integer
	Public Dead10HrMC As Integer
	Public Dead100HrMC As Integer
	Public LiveWoodyMC As Integer
	Public LiveHerbMC As Integer
	
	'Spread Direction
	Public SpreadDirection As Short   'spread direction, in degrees clockwise from north
	
	''' <summary>
	''' Each set gets a Parent reference back here, so code holding only one set can reach the
	''' shared slope, wind and moisture inputs.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		Me.LowInputs = New clsNexusInputSet
		Me.LowInputs.Parent = Me
		Me.HighInputs = New clsNexusInputSet
		Me.HighInputs.Parent = Me
		' Initiation starts at -1, the value its note gives for wind not within 90 degrees of
		' uphill. HPAHighConifer also starts at -1 rather than 0.
		Me.Initiation = -1
		Me.HPAHighConifer = -1
	End Sub
	
	Public Sub New()
		MyBase.New()
		' New runs the setup, so both input sets exist before any caller touches them.
		Class_Initialize_Renamed()
	End Sub
End Class
