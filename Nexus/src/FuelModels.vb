' Reads fuel model parameter files written in English or metric units into clsFuelModel objects,
' scales the values with per-unit multipliers, and keeps them in a clsFuelModels collection in
' ascending ID order, keyed by the ID as a string. FuelModel_IO.LoadFuelModel drives the flow: it
' opens the file, reads the unit line, then fetches one model per data line and rejects IDs
' already seen in the file or in fmColl. The new models are merged into fmColl and the file name
' recorded only when the whole file parses. The file handle, line counter, unit index and current
' file name are instance state shared by the private helpers, so one load must finish before
' another starts. Alongside sit database filename constants and a module holding a start time and
' an incrementing debug ID counter.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Public Class Class1

End Class

''' <summary>
''' Per the note, PREFIX goes in front of each suffix, so PREFIX &amp; GLOBAL_EXTENSION gives
''' "LTM_global.mdb".
''' </summary>
Module modDatabaseConstants
    '
    ' Components of the database filename
    '
    Public Const PREFIX As String = "LTM"
    'NOTE: you must add the prefix to the extension GLOBAL_FILE_EXTENSION
    '
    Public Const GLOBAL_EXTENSION As String = "_global.mdb"
    Public Const GLOBAL_EXTENSION_SQL As String = "_global.sql"
    Public Const SIM_EXTENSION As String = "_sim.mdb"
    Public Const SIM_EXTENSION_SQL As String = "_sim.sql"
    Public Const PROJECT_EXTENSION As String = "_project.mdb"
    Public Const PROJECT_EXTENSION_SQL As String = "_project.sql"
    Public Const LEGEND_EXTENSION As String = "_legend.mdb"
    Public Const LEGEND_EXTENSION_SQL As String = "_legend.sql"
    ''' <summary>
    ''' The value is a space, a carriage return and line feed, then another space.
    ''' </summary>
    Public Const C As String = " " & vbCrLf & " "
    '
    ' Cannot distribute Microsoft.Jet.OLEDB.4.0 with a VB.NET application
    ' Constants for opening the database with VB.Net without Access

    Public Const OLE_DB_PROVIDER As String = "Microsoft.Jet.OLEDB.4.0"

End Module
''' <summary>
''' Holds one fuel model as public fields that FuelModel_IO.FetchNextFM fills with values already
''' scaled by the unit multipliers; that reader never sets loadDeadHerb, so it stays 0 for models
''' loaded from a file.
''' </summary>
<ProgId("clsFuelModel_NET.clsFuelModel")> Public Class clsFuelModel

    Public fuelModelID As Integer
    Public fuelModelCode As String
    Public load1Hr As Double
    Public load10Hr As Double
    Public load100Hr As Double
    Public loadLiveHerb As Double
    Public loadLiveWoody As Double
    Public fuelModelType As String
    Public sav1Hr As Double
    Public savLiveHerb As Double
    Public savLiveWoody As Double
    Public fuelBedDepth As Double
    Public deadFuelMx As Double
    Public deadHeatContent As Double
    Public liveHeatContent As Double
    Public fuelModelName As String
    Public loadDeadHerb As Double


    ''' <summary>
    ''' A fixed value that is neither read from the file nor copied by clone, so every instance
    ''' reports 109.
    ''' </summary>
    Public ReadOnly Property sav10Hr() As Double
        Get
            sav10Hr = 109
        End Get
    End Property

    ''' <summary>
    ''' Fixed at 30 for every instance, like sav10Hr.
    ''' </summary>
    Public ReadOnly Property sav100Hr() As Double
        Get
            sav100Hr = 30
        End Get
    End Property

    ''' <summary>
    ''' Copies every public field into a new instance, so the copy can be changed without affecting
    ''' this one. A field added to the class must also be copied here, or clones will leave it at
    ''' its default.
    ''' </summary>
    Public Function clone() As clsFuelModel
        Dim aClsFuelModel As New clsFuelModel

        aClsFuelModel.fuelModelID = Me.fuelModelID
        aClsFuelModel.fuelModelCode = Me.fuelModelCode
        aClsFuelModel.load1Hr = Me.load1Hr
        aClsFuelModel.load10Hr = Me.load10Hr
        aClsFuelModel.load100Hr = Me.load100Hr
        aClsFuelModel.loadLiveHerb = Me.loadLiveHerb
        aClsFuelModel.loadLiveWoody = Me.loadLiveWoody
        aClsFuelModel.fuelModelType = Me.fuelModelType
        aClsFuelModel.sav1Hr = Me.sav1Hr
        aClsFuelModel.savLiveHerb = Me.savLiveHerb
        aClsFuelModel.savLiveWoody = Me.savLiveWoody
        aClsFuelModel.fuelBedDepth = Me.fuelBedDepth
        aClsFuelModel.deadFuelMx = Me.deadFuelMx
        aClsFuelModel.deadHeatContent = Me.deadHeatContent
        aClsFuelModel.liveHeatContent = Me.liveHeatContent
        aClsFuelModel.fuelModelName = Me.fuelModelName
        aClsFuelModel.loadDeadHerb = Me.loadDeadHerb
        clone = aClsFuelModel

    End Function

End Class

<ProgId("FuelModel_IO_NET.FuelModel_IO")> Public Class FuelModel_IO

    ''' <summary>
    ''' Gives the column order of a data line: each value is the zero-based token position after
    ''' splitting, and EOFMarker (16) is the number of values a line needs. Tokens past FM_Name fall
    ''' into Case Else and are appended to the name.
    ''' </summary>
    Public Enum FM_Fields
        FM_Id = 0
        FM_Code
        FM_load1Hr
        FM_load10Hr
        FM_load100Hr
        FM_loadLiveHerb
        FM_loadLiveWoody
        FM_Type
        FM_sav1Hr
        FM_savLiveHerb
        FM_savLiveWoody
        FM_fuelBedDepth
        FM_deadFuelMx
        FM_deadHeatContent
        FM_liveHeatContent
        FM_Name
        EOFMarker
    End Enum
    '
    ' Misc Constants
    '
    Private Const FM_FLD_DELIM As String = " "
    Private Const FM_COMMENT As String = "#"
    '
    Private Const FM_FLD_NA As String = "N/A"
    ''' <summary>
    ''' A field written as N/A is replaced by this value before conversion. A numeric N/A therefore
    ''' becomes 1 before the multiplier is applied, and a text N/A becomes the text "1".
    ''' </summary>
    Private Const FM_FLD_NA_VAL As Short = 1
    Private Const NULL_FILE_HANDLE As Short = -1

    '
    ' FM Units and string labels for units
    Private Const FMU_ENGLISH_LBL As String = "ENGLISH"
    Private Const FMU_METRIC_LBL As String = "METRIC"
    ''' <summary>
    ''' These values index the multiplier arrays, so ENGLISH reads slot 0 and METRIC slot 1.
    ''' </summary>
    Private Const FMU_ENGLISH As Short = 0
    Private Const FMU_METRIC As Short = 1
    '
    ' Multipliers for storing data internally in English units
    Dim FMULoadMult(FMU_METRIC) As Double
    ''' <summary>
    ''' Each array has FMU_METRIC + 1 = 2 slots, one per unit system. They are filled in
    ''' Class_Initialize_Renamed, and fmUnitsIdx picks the slot for each file.
    ''' </summary>
    Dim FMUSAVMult(FMU_METRIC) As Double
    Dim FMUBedDpMult(FMU_METRIC) As Double
    Dim FMUHeatMult(FMU_METRIC) As Double

    ' Database variables
    Dim fmUnitsIdx As Short
    ''' <summary>
    ''' Holds the open file number, or NULL_FILE_HANDLE when no file is open; CloseFuelModelFile
    ''' checks this before closing.
    ''' </summary>
    Dim fHandle As Short
    ''' <summary>
    ''' Counts every physical line read, including blank and comment lines, so messages name the
    ''' real line in the file.
    ''' </summary>
    Dim lineNum As Short
    Dim currFileName As String
    '
    ' Array of (Fuel model) files currently loaded into the collection
    '
    Dim fmFNames(-1) As String
    '
    ' Error string
    '
    Public fmColl As clsFuelModels  'Collection of all fuel models
    ''' <summary>
    ''' Set by whichever step failed; it keeps only the latest failure text and is not cleared by a
    ''' later successful load.
    ''' </summary>
    Public errStr As String
    '
    Public Function LoadFuelModel(ByRef fname As String) As Boolean
        ' --------------------------------------------------------------------------------------------
        ' Opens file and reads contents into the passed fmColl collection. Returns True if no errors
        ' occurred reading the file, otherwise returns False (with explanation in error string).
        ' Action is not performed if collection was previously filled with the same file.
        ' The ID field represents a unique identifier for each fuel model.
        '
        ' --------------------------------------------------------------------------------------------
        Dim UniqueIDStr As String
        ' Models are gathered here first, so a file that fails partway leaves fmColl unchanged.
        Dim newFmColl As New clsFuelModels
        Dim newClsFM As New clsFuelModel
        Dim OK As Boolean
        Dim wasSuccessful As Boolean
        ' A request for a file already recorded returns True without rereading it.
        If FMfileIsLoaded(fname) Then
            LoadFuelModel = True
            Exit Function
        End If
        wasSuccessful = False
        currFileName = fname
        ' Each step runs only if the one before it succeeded. FetchNextFM returns False both at
        ' the end of data, leaving wasSuccessful True, and on a bad line, setting it False.
        If OpenFuelModelFile() Then
            If ReadFMUnits() Then
                ' For example, a file with a unit line and no data lines makes the first call
                ' return False with wasSuccessful True, so the load succeeds and adds no models.
                Do While FetchNextFM(newClsFM, wasSuccessful)
                    UniqueIDStr = newClsFM.fuelModelID
                    OK = newFmColl.MemberIsPresent(UniqueIDStr)
                    ' A repeated ID in this file or in fmColl rejects the whole file. lineNum
                    ' still points at the offending line because ReadInput has just advanced it.
                    OK = OK Or fmColl.MemberIsPresent(UniqueIDStr)
                    If OK Then
                        wasSuccessful = False
                        errStr = "Duplicate fuel model: number(" & newClsFM.fuelModelID & ") code(" & newClsFM.fuelModelCode & ")" & vbCrLf & vbCrLf & currFileName & " contains a fuel model at line " & lineNum & " which was previously loaded."
                        Exit Do
                    End If

                    newFmColl.AddSorted(newClsFM, UniqueIDStr)
                    ' A fresh object is needed because AddSorted stores the reference without
                    ' clearing it; reusing the instance would let the next line overwrite the
                    ' model just stored.
                    newClsFM = New clsFuelModel
                Loop
            End If
            ' Runs whether or not reading succeeded, so a file that opened is always released.
            CloseFuelModelFile()
        End If
        '
        ' Add the new file to the fmFnames array so we can check to see if this fuel model file was previously loaded
        '
        If wasSuccessful Then
            ' When fmColl is empty, the new collection is adopted whole and the name list restarts
            ' with one entry. Otherwise each model is inserted in ID order and the name list grows
            ' by one slot.
            If fmColl.Count = 0 Then
                fmColl = newFmColl
                ReDim fmFNames(0)
            Else
                Dim a As Object
                For Each a In newFmColl
                    newClsFM = CType(a, clsFuelModel)
                    UniqueIDStr = newClsFM.fuelModelID
                    fmColl.AddSorted(newClsFM, UniqueIDStr)
                Next a


                newFmColl = Nothing
                ReDim Preserve fmFNames(UBound(fmFNames) + 1)

            End If
            ' Recording the name lets FMfileIsLoaded skip this file on later calls.
            fmFNames(UBound(fmFNames)) = currFileName
        End If
        LoadFuelModel = wasSuccessful
    End Function
    '
    ' Returns specific file name at the specified index
    '
    Public Function FMfileNames(ByRef idx As Short) As String
        ' An out-of-range index returns an empty string instead of raising an error. Before any
        ' successful load, UBound is -1, so every index is out of range.
        If idx < LBound(fmFNames) Or idx > UBound(fmFNames) Then
            FMfileNames = ""
        Else
            FMfileNames = fmFNames(idx)
        End If
    End Function

    ''' <summary>
    ''' Starts with no open file and an empty collection, then fills the two-slot multiplier tables.
    ''' On the English side, loads are still scaled, while SAV, bed depth and heat use 1.0 and so
    ''' stay unchanged.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        '
        errStr = ""
        currFileName = ""
        fHandle = NULL_FILE_HANDLE
        lineNum = 0
        fmColl = New clsFuelModels
        '
        ' Initialize multipliers for computing db values
        ' from files with metric<=>English conversions
        '
        FMULoadMult(FMU_ENGLISH) = 0.04591
        ' For example, a metric load of 2 is stored as 2 * 0.02048 = 0.04096, and an English load
        ' of 2 as 2 * 0.04591 = 0.09182.
        FMULoadMult(FMU_METRIC) = 0.02048
        FMUSAVMult(FMU_ENGLISH) = 1.0
        FMUSAVMult(FMU_METRIC) = 30.48
        FMUBedDpMult(FMU_ENGLISH) = 1.0
        FMUBedDpMult(FMU_METRIC) = 0.03281
        FMUHeatMult(FMU_ENGLISH) = 1.0
        FMUHeatMult(FMU_METRIC) = 0.43027

    End Sub

    ''' <summary>
    ''' Running the initializer here makes sure the multipliers and fmColl exist before any load.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

   
    Private Function FMfileIsLoaded(ByRef fname As String) As Boolean
        Dim i As Short
        FMfileIsLoaded = False
        ' The name list is checked only when fmColl holds models, so after a load that added
        ' nothing, the same file can be read again.
        If fmColl.Count <> 0 Then
            '
            ' Check to see if the file fName was previously loaded into
            ' the collection
            '
            For i = LBound(fmFNames) To UBound(fmFNames)
                If fname = fmFNames(i) Then
                    FMfileIsLoaded = True
                    Exit Function
                End If
            Next i
        End If

    End Function

    Private Function OpenFuelModelFile() As Boolean

        ' attempt to open file
        '
        On Error GoTo Error_Handler
        ' FreeFile supplies the next unused file number, and lineNum restarts so line counts begin
        ' at this file's first line.
        fHandle = FreeFile()
        lineNum = 0
        FileOpen(fHandle, currFileName, OpenMode.Input)
        OpenFuelModelFile = True
        Exit Function
Error_Handler:
        ' Any error while opening lands here and returns False, so LoadFuelModel neither reads nor
        ' closes the file.
        errStr = "Failed to open Fuel Model file: " & currFileName
        OpenFuelModelFile = False
    End Function

    Private Sub CloseFuelModelFile()
        ' The guard makes a repeated close harmless, and resetting the handle marks the reader as
        ' having no open file.
        If fHandle <> NULL_FILE_HANDLE Then
            FileClose(fHandle)
        End If
        fHandle = NULL_FILE_HANDLE
    End Sub

    Private Function FetchNextFM(ByRef fm As clsFuelModel, ByRef success As Boolean) As Boolean
        '
        'Note: variable success must be passed as byref
        '
        Dim vals() As String
        Dim idx As Short
        Dim inputStr As String
        ' A value that does not convert fails the file like a short line, so the file is closed.
        On Error GoTo Bad_Value
        ' success starts True and is set False only on a bad line, so a clean end of data reports
        ' success.
        success = True
        FetchNextFM = True
        '
        ' Get the next line and parse out the values
        '
        inputStr = ReadInput()
        ' ReadInput returns an empty string only at end of file, because it skips blank and
        ' comment lines.
        If Len(inputStr) = 0 Then
            FetchNextFM = False
            Exit Function
        End If
        inputStr = StripWhiteSpace(inputStr)
        '
        '  There should be 16 values
        '
        vals = Split(inputStr, FM_FLD_DELIM)
        ' A line with fewer than 16 tokens fails: for example, 15 tokens give UBound 14, which is
        ' below EOFMarker - 1 = 15.
        If UBound(vals) < FM_Fields.EOFMarker - 1 Then
            errStr = "Wrong number of values in line number " & lineNum
            success = False
            FetchNextFM = False
            Exit Function
        Else
            ' Values are scaled using the slot chosen by ReadFMUnits, so the unit line must be
            ' read before any data line.
            For idx = LBound(vals) To UBound(vals)
                vals(idx) = Trim(vals(idx))
                If vals(idx) = FM_FLD_NA Then
                    vals(idx) = FM_FLD_NA_VAL
                End If
                Select Case idx
                    Case FM_Fields.FM_Id
                        '
                        ' These variables are not length checked, but probably should be
                        '
                        fm.fuelModelID = CInt(vals(idx))
                    Case FM_Fields.FM_Code
                        fm.fuelModelCode = vals(idx)
                    Case FM_Fields.FM_load1Hr
                        fm.load1Hr = CDbl(vals(idx)) * FMULoadMult(fmUnitsIdx)
                    Case FM_Fields.FM_load10Hr
                        fm.load10Hr = CDbl(vals(idx)) * FMULoadMult(fmUnitsIdx)
                    Case FM_Fields.FM_load100Hr
                        fm.load100Hr = CDbl(vals(idx)) * FMULoadMult(fmUnitsIdx)
                    Case FM_Fields.FM_loadLiveHerb
                        fm.loadLiveHerb = CDbl(vals(idx)) * FMULoadMult(fmUnitsIdx)
                    Case FM_Fields.FM_loadLiveWoody
                        fm.loadLiveWoody = CDbl(vals(idx)) * FMULoadMult(fmUnitsIdx)
                    Case FM_Fields.FM_Type
                        fm.fuelModelType = vals(idx)
                    Case FM_Fields.FM_sav1Hr
                        fm.sav1Hr = CDbl(vals(idx)) * FMUSAVMult(fmUnitsIdx)
                    Case FM_Fields.FM_savLiveHerb
                        fm.savLiveHerb = CDbl(vals(idx)) * FMUSAVMult(fmUnitsIdx)
                    Case FM_Fields.FM_savLiveWoody
                        fm.savLiveWoody = CDbl(vals(idx)) * FMUSAVMult(fmUnitsIdx)
                    Case FM_Fields.FM_fuelBedDepth
                        fm.fuelBedDepth = CDbl(vals(idx)) * FMUBedDpMult(fmUnitsIdx)
                    Case FM_Fields.FM_deadFuelMx
                        ' This value is divided by 100 in both unit systems; for example, 25 is
                        ' stored as 0.25.
                        fm.deadFuelMx = CDbl(vals(idx)) / 100
                    Case FM_Fields.FM_deadHeatContent
                        fm.deadHeatContent = CDbl(vals(idx)) * FMUHeatMult(fmUnitsIdx)
                    Case FM_Fields.FM_liveHeatContent
                        fm.liveHeatContent = CDbl(vals(idx)) * FMUHeatMult(fmUnitsIdx)
                    Case FM_Fields.FM_Name
                        fm.fuelModelName = vals(idx)
                    ' For example, an 18-token line whose name has three words stores the first
                    ' word as FM_Name and appends the other two with single spaces, since
                    ' StripWhiteSpace has already collapsed the gaps.
                    Case Else
                        '
                        ' This happens when string fields have embedded blanks,
                        ' concatenate them
                        '
                        fm.fuelModelName = fm.fuelModelName & " " & vals(idx)
                End Select
            Next idx
        End If
        Exit Function
Bad_Value:
        ' A failed CInt or CDbl lands here. Fields already assigned to fm keep their values, but
        ' the False result ends the load, so fm is not added.
        errStr = "Wrong value in line number " & lineNum
        success = False
        FetchNextFM = False
    End Function

    ''' <summary>
    ''' The first line that is neither blank nor a comment must be ENGLISH or METRIC in any letter
    ''' case; it sets fmUnitsIdx for the rest of the file.
    ''' </summary>
    Private Function ReadFMUnits() As Boolean
        Dim inputStr As String
        ReadFMUnits = True
        '
        ' Input the units
        '
        inputStr = ReadInput()
        Select Case UCase(inputStr)
            Case FMU_ENGLISH_LBL
                fmUnitsIdx = FMU_ENGLISH
            Case FMU_METRIC_LBL
                fmUnitsIdx = FMU_METRIC
            Case Else
                errStr = "Fuel Model file " & currFileName & " is missing a unit indicator."
                ReadFMUnits = False
        End Select
    End Function

    ''' <summary>
    ''' Returns the next line that is not blank and does not start with #, or an empty string at end
    ''' of file. Whitespace is collapsed before the check, so an indented # line is skipped too.
    ''' </summary>
    Private Function ReadInput() As String

        Dim currLine As String
        currLine = ""

        Do While Not EOF(fHandle)
            '
            ' Get the next line
            '
            currLine = LineInput(fHandle)
            currLine = StripWhiteSpace(currLine)
            lineNum = lineNum + 1
            If Len(currLine) > 0 And Left(currLine, 1) <> FM_COMMENT Then
                Exit Do
            Else
                currLine = ""
            End If
        Loop
        ReadInput = currLine
    End Function

    ''' <summary>
    ''' Collapses each run of spaces and tabs into one space and trims both ends, so Split on a
    ''' single space yields one token per value. For example, " 13&lt;tab&gt;&lt;tab&gt;FM  0.5 "
    ''' becomes "13 FM 0.5".
    ''' </summary>
    Private Function StripWhiteSpace(ByRef pStr As String) As String
        Dim i As Short
        Dim currStr As String
        Dim aStr As String
        Dim lastCharNonBlank As Boolean
        aStr = ""
        lastCharNonBlank = False
        For i = 1 To Len(pStr)
            currStr = Mid(pStr, i, 1)
            If Not (currStr = vbTab Or currStr = " ") Then
                aStr = aStr & currStr
                lastCharNonBlank = True
            ElseIf lastCharNonBlank = True Then
                lastCharNonBlank = False
                aStr = aStr & " "
            End If
        Next i
        StripWhiteSpace = Trim(aStr)
    End Function

End Class

''' <summary>
''' Wraps a VB Collection of clsFuelModel keyed by ID strings. Items can be read by 1-based position
''' or by key, and enumeration follows the stored order.
''' </summary>
<ProgId("clsFuelModels_NET.clsFuelModels")> Public Class clsFuelModels
    Implements System.Collections.IEnumerable
    '
    'local variable to hold collection
    '
    Private mCol As Collection
    '
    Public Sub Add(ByRef objNewMember As clsFuelModel, Optional ByRef sKey As String = "")
        'Notes: objNewMember must be cleared for this to work
        '
        'add to the end of the list
        '
        If Len(sKey) = 0 Then
            mCol.Add(objNewMember)
        Else
            mCol.Add(objNewMember, sKey)
        End If
        ' Clears the caller's variable through ByRef, so the caller cannot change the stored model
        ' by reusing that variable.
        objNewMember = Nothing
    End Sub


    ''' <summary>
    ''' Finds the insert point with a linear scan and inserts before the first element whose ID is
    ''' greater than or equal to CInt(sKey). With IDs 1, 5, 9, adding 7 stops at i = 3 and goes
    ''' before 9; adding 12 ends the loop with i = 4, past Count, so it is appended. An empty
    ''' collection appends at once. Unlike Add, this leaves the caller's variable set, and a key
    ''' already present makes Collection.Add raise an error.
    ''' </summary>
    Public Sub AddSorted(ByRef objNewMember As clsFuelModel, ByVal sKey As String)
        'Notes: objNewMember must be cleared for this to work
        '
        Dim aKey As Integer
        Dim i As Short
        Dim currElement As clsFuelModel
        '
        'Find position in collection
        '
        aKey = CInt(sKey)
        For i = 1 To mCol.Count()
            currElement = CType(mCol.Item(i), clsFuelModel)
            If currElement.fuelModelID >= aKey Then
                Exit For
            End If
        Next i
        '
        'Add to collection
        '
        If i > mCol.Count Then
            mCol.Add(objNewMember, sKey)
        Else
            mCol.Add(objNewMember, sKey, i)
        End If

    End Sub

    ''' <summary>
    ''' vntIndexKey may be a 1-based position or a string key; a missing key or an out-of-range
    ''' position raises the Collection's error.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsFuelModel
        Get
            Item = CType(mCol.Item(vntIndexKey), clsFuelModel)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property


    ''' <summary>
    ''' Returns the inner collection's enumerator, which LoadFuelModel walks with For Each when
    ''' merging models.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator()
    End Function


    Public Sub Remove(ByRef vntIndexKey As Object)

        mCol.Remove(vntIndexKey)

    End Sub
    '
    Public Function MemberIsPresent(ByRef vIndexKey As Object) As Boolean
        ' LoadFuelModel calls this with the ID string to find duplicates before adding.
        MemberIsPresent = u.ItemExistInCollection(mCol, vIndexKey)
    End Function

    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        'Store indexed by ID in file: fuelmdl.txt
        mCol = New Collection
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        mCol = Nothing
    End Sub

End Class

Partial Module modNexusCalc

    Public Name As String
    Public srvrStarted As Date

    Private mlngDebugID As Integer
    Public u As New clsUtility
    '
    Private Sub Class_Initialize_Renamed()
        ' Takes the next counter value so that DebugId can report it.
        mlngDebugID = GetDebugID()
        ' Note: Entries not included in original vbp file
    End Sub

    Public Sub Finalize()
        Class_Terminate_Renamed()
        ' Note: Entries not included in original vbp file
    End Sub

    Public Sub Main_Renamed()
        ' Records in srvrStarted the moment this routine runs.
        srvrStarted = [Now]
        ' Note: Entries not included in original vbp file
    End Sub 'Main()
    '
    ' =====================================================
    ' Functions and procedures available to this component
    ' and its subcomponents
    '======================================================
    '
    Public Function GetDebugID() As Integer
        ' Static keeps the counter between calls, so successive calls return 1, 2, 3 and so on.
        Static debugid As Integer

        debugid = debugid + 1
        GetDebugID = debugid

    End Function

    Public ReadOnly Property DebugId() As Object
        Get
            ' Returns the stored ID boxed as an Object.
            DebugId = mlngDebugID
        End Get
    End Property
End Module
