' Constants for NEXUS
Friend Module modNexusConstants
	'Fuel Model Complex
	Public Const LOW_MODEL As Short = 0
	Public Const HIGH_MODEL As Short = 1
	
	'VegType
	Public Const SHRUB As Short = 1
	Public Const CONIFER As Short = 2
	''' <summary>
	''' VegType codes start at 1, so a VegType left at its default of 0 matches none of them.
	''' </summary>
	Public Const NO_CANOPY As Short = 3
	
	'firetype
	Public Const SURFACE_FIRE As Short = 1
	''' <summary>
	''' Fire-type codes also start at 1, so 0 matches none of them.
	''' </summary>
	Public Const PASSIVE_CROWN_FIRE As Short = 2
	Public Const CONDITIONAL_CROWN_FIRE As Short = 3
	Public Const ACTIVE_CROWN_FIRE As Short = 4
End Module
