' Describes a table by its name and three Collections for column names, data types and data
' lengths. The constructor creates each Collection empty, so items can be added right away.
Option Strict Off
Option Explicit On
<System.Runtime.InteropServices.ProgId("clsTableDef_NET.clsTableDef")> _
Public Class clsTableDef
	
	Public TableName As String
	Public ColNames As Collection
	Public DataTypes As Collection
	Public DataLength As Collection
	
	Private Sub Class_Initialize_Renamed()
		ColNames = New Collection
		DataTypes = New Collection
		DataLength = New Collection
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
