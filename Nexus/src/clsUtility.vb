Option Strict Off
Option Explicit On
<System.Runtime.InteropServices.ProgId("clsUtility_NET.clsUtility")> _
Public Class clsUtility
	
	' clsUtility
	' A collection of random functions and methods for visual basic (stripped from Microsoft site)
	
	' Functions:
	' max(x,y,[z]) - returns the max of the values passed in
	' min(x,y,[z] - returns the min of the values passed in
	' FileExists(filename) - returns True or False if the file name exists
	' KeyExistsInCollection(Key)
	Public Function max(ByRef x As Object, ByRef y As Object, Optional ByRef z As Object = Nothing) As Object
		' Comparisons are late-bound through Object. On a tie x is returned. An explicit z of 0 is
		' still compared, and only Nothing skips it.
		max = x
		If y > x Then
			max = y
		End If
		If Not IsNothing(z) Then
			If z > max Then
				max = z
			End If
		End If
		
	End Function
	
	Public Function min(ByRef x As Object, ByRef y As Object) As Object
		' On a tie x is returned.
		min = x
		If y < x Then
			min = y
		End If
	End Function
	
	Public Function FileExists(ByRef fileName As String) As Boolean
		Dim retVal As Boolean
		retVal = False
		' Dir returns "" when nothing matches. With attribute 0, directories and hidden files give
		' False. A wildcard name gives True if any file matches.
		If Dir(fileName, vbNormal) <> "" Then
			retVal = True
		End If
		FileExists = retVal
	End Function
	
	Public Function KeyExistsInCollection(ByRef Col As Collection, ByRef Key As String) As Boolean
		Dim Test As Object
		Dim retVal As Boolean
		retVal = False
		On Error GoTo CatchError
		' Any error from Item, including a missing key or a Nothing collection, gives False.
		Test = Col.Item(Key)
		retVal = True
		On Error GoTo 0
		GoTo exit_keyexistsincollection
		
CatchError: 
		Err.Clear()
		
exit_keyexistsincollection: 
		KeyExistsInCollection = retVal
		
	End Function
	
	'returns the path, the filename and the extension only
	'of a file
	Public Sub SplitPathAndFile(ByRef pathAndFile As String, ByRef pathOnly As String, ByRef fileOnly As String, Optional ByRef extensionOnly As Object = "")
		
		' "dir\fuel.txt" gives fileOnly "fuel.txt", pathOnly "dir\" and extensionOnly "txt".
		' Without a backslash, pathOnly is "". Without a dot, extensionOnly is the whole file
		' name.
		fileOnly = Right(pathAndFile, Len(pathAndFile) - InStrRev(pathAndFile, "\"))
		pathOnly = Left(pathAndFile, Len(pathAndFile) - Len(fileOnly))
		extensionOnly = Right(fileOnly, Len(fileOnly) - InStrRev(fileOnly, "."))
		
	End Sub
	
	'Mimicks the collection key method of finding an item object
	'since there is no easy way to pull object from a collection
	'by using a control array index.  Caches that index in a
	'cache collection for reinstantiating later in in set and
	'checking mode
	Public Function ItemExistInCollection(ByRef Col As Collection, ByRef TargetKeyOrIndex As Object) As Boolean
		Dim Test As Object
		
		On Error GoTo CatchError
		' An integer index is 1-based, and an index out of range gives False.
		Test = Col.Item(TargetKeyOrIndex)
		ItemExistInCollection = True
		On Error GoTo 0
		GoTo exit_ret
CatchError: 
		ItemExistInCollection = False
		Err.Clear()
exit_ret: 
		
	End Function
	
	Public Function AspectName(ByRef Aspect As Integer) As String
		
		Select Case Aspect
			' Each name covers a 45-degree band centred on its compass point. Negative values and
			' values over 360 fall through to the degree text.
			Case 0 To 22, 338 To 360
				AspectName = "North"
			Case 23 To 67
				AspectName = "NorthEast"
			Case 68 To 112
				AspectName = "East"
			Case 113 To 157
				AspectName = "SouthEast"
			Case 158 To 202
				AspectName = "South"
			Case 203 To 247
				AspectName = "SouthWest"
			Case 248 To 292
				AspectName = "West"
			Case 293 To 337
				AspectName = "NorthWest"
			Case Else
				AspectName = CStr(Aspect) & " degrees from north"
		End Select
		
	End Function
	
	Public Function m2_to_acres(ByRef area_in_m2 As Double) As Double
		
		' 4046.86 m2 converts to about 1 acre.
		m2_to_acres = area_in_m2 * 2.47104414707877E-04#
		
	End Function
	
	Public Function Log10(ByRef num As Double) As Double
		' The divisor is ln 10, so Log10(100) returns 2. A num of 0 gives -Infinity, and a
		' negative num gives NaN.
		Log10 = Math.Log(num) / 2.30258509299
	End Function
	
End Class
