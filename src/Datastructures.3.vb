' Allocates the nested arrays inside the shared data-file records and working arrays, so that
' later code can index gates, curve points and 256-entry image buffers in them. Outer sizes come
' from Models.GetMaxPanels, GetMaxAlogs and GetMaxBScans at call time, so each rebuild follows
' whatever limits Models reports at that moment. ReInitialise_PCData runs every PCDataFile slot
' through ReInitialise_PCDataFileStruct, and redimention_arrays sizes the module-level Panels,
' Alogs, DFD and DFDBScan arrays. The remaining routines rebuild a single record or one file's
' B-scan list. Each outer array is recreated with a plain ReDim before its inner arrays are sized,
' so whatever those records held before is dropped.
Option Strict On
Option Explicit On

Imports ZALNOTIX.VB9


Partial Public Module DataStructures


    ''' <summary>
    ''' Counter selects the PCDataFile slot. DataSet chooses what to rebuild: 1 rebuilds panels, 2
    ''' rebuilds A-logs, 3 rebuilds B-scans, and 4 rebuilds all three and also marks the slot as
    ''' unloaded. Any other value changes nothing.
    ''' </summary>
    Public Sub ReInitialise_PCDataFileStruct(ByVal Counter As Integer, Optional ByVal DataSet As Integer = 4)
        Dim i As Integer, j As Integer, k As Integer
        Dim Vl, Al, Bl As Integer

        ' These limits are upper bounds, not counts, because VB's ReDim x(n) creates n+1 elements.
        ' For example, Vl = 7 gives eight panels indexed 0 to 7.
        Vl = Models.GetMaxPanels()
        Al = Models.GetMaxAlogs()
        Bl = Models.GetMaxBScans()

        '1.   PCDataFile(Counter).IsLoaded = False
        If DataSet = 4 Then
            PCDataFile(Counter).IsLoaded = False
            PCDataFile(Counter).Filename = "No File Loaded"
        End If
        '2.   ReDim PCDataFile(Counter).Panels(Vl)
        If DataSet = 1 Or DataSet = 4 Then
            ' This ReDim creates fresh records with no inner arrays, so the ReDim Preserve calls
            ' below have nothing to keep and simply create each array.
            ReDim PCDataFile(Counter).Panels(Vl)
            For i = 0 To Vl
                ' Each panel gets four gates (0 to 3), eleven-point DAC and TCG curves (0 to 10),
                ' and 256-entry image buffers (0 to 255). The same shapes are used for A-logs and
                ' DFD records elsewhere in this module.
                ReDim Preserve PCDataFile(Counter).Panels(i).GATE(3)
                ReDim Preserve PCDataFile(Counter).Panels(i).DAC.CurvesPoints.CurveX(10)
                ReDim Preserve PCDataFile(Counter).Panels(i).DAC.CurvesPoints.CurveY(10)
                ReDim Preserve PCDataFile(Counter).Panels(i).DAC.CurveY_N(10)
                ReDim Preserve PCDataFile(Counter).Panels(i).TCG.CurvesPoints.CurveX(10)
                ReDim Preserve PCDataFile(Counter).Panels(i).TCG.CurvesPoints.CurveY(10)
                ReDim Preserve PCDataFile(Counter).Panels(i).ALog.minVals(255)
                ReDim Preserve PCDataFile(Counter).Panels(i).ALog.maxVals(255)
                ReDim Preserve PCDataFile(Counter).Panels(i).DAC.DacCurveImage.minVals(255)
                ReDim Preserve PCDataFile(Counter).Panels(i).DAC.DacCurveImage.maxVals(255)
                ReDim Preserve PCDataFile(Counter).Panels(i).AVG.AvgCurveImage.minVals(255)
                ReDim Preserve PCDataFile(Counter).Panels(i).AVG.AvgCurveImage.maxVals(255)
                ReDim Preserve PCDataFile(Counter).Panels(i).TCG.TCGCurveImage.Values(255)
            Next
        End If
        '3.   ReDim PCDataFile(Counter).Alogs(Al)
        If DataSet = 2 Or DataSet = 4 Then
            ReDim PCDataFile(Counter).Alogs(Al)
            For j = 0 To Al
                ReDim Preserve PCDataFile(Counter).Alogs(j).GATE(3)
                ReDim Preserve PCDataFile(Counter).Alogs(j).DAC.CurvesPoints.CurveX(10)
                ReDim Preserve PCDataFile(Counter).Alogs(j).DAC.CurvesPoints.CurveY(10)
                ReDim Preserve PCDataFile(Counter).Alogs(j).DAC.CurveY_N(10)
                ReDim Preserve PCDataFile(Counter).Alogs(j).TCG.CurvesPoints.CurveX(10)
                ReDim Preserve PCDataFile(Counter).Alogs(j).TCG.CurvesPoints.CurveY(10)
                ReDim Preserve PCDataFile(Counter).Alogs(j).ALog.minVals(255)
                ReDim Preserve PCDataFile(Counter).Alogs(j).ALog.maxVals(255)
                ReDim Preserve PCDataFile(Counter).Alogs(j).DAC.DacCurveImage.minVals(255)
                ReDim Preserve PCDataFile(Counter).Alogs(j).DAC.DacCurveImage.maxVals(255)
                ReDim Preserve PCDataFile(Counter).Alogs(j).AVG.AvgCurveImage.minVals(255)
                ReDim Preserve PCDataFile(Counter).Alogs(j).AVG.AvgCurveImage.maxVals(255)
                ReDim Preserve PCDataFile(Counter).Alogs(j).TCG.TCGCurveImage.Values(255)
            Next
        End If
        '4.   ReDim PCDataFile(Counter).DFDBScan(Bl)
        If DataSet = 3 Or DataSet = 4 Then
            ' B-scan records here get only three gates (0 to 2) and no curve or image arrays.
            ReDim PCDataFile(Counter).DFDBScan(Bl)
            For k = 0 To Bl
                ReDim Preserve PCDataFile(Counter).DFDBScan(k).GATE(2)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The loop bound is inclusive, so it touches MaxNumberofDFDFiles + 1 slots. The default
    ''' DataSet of 4 fully resets each slot, including its Filename and IsLoaded flag.
    ''' </summary>
    Public Sub ReInitialise_PCData()
        Dim i As Integer
        For i = 0 To AppGlobals.MaxNumberofDFDFiles
            ReInitialise_PCDataFileStruct(i)
        Next
    End Sub

    ''' <summary>
    ''' Index always starts at 0, so the result is 0, or -1 only when MaxNumberofDFDFiles is itself
    ''' 0.
    ''' </summary>
    Public Function IsFileFree() As Integer
        Dim Index As Integer
        Index = 0
        If (Index = AppGlobals.MaxNumberofDFDFiles) Then Index = -1
        Return Index
    End Function

    '==========================================================
    'PROCEDURE: RedimentionArrays
    'Purpose:   to redimentional all the arrays
    Public Sub redimention_arrays()
        Dim k As Integer


        ' Only the panel and A-log limits are refreshed here. DFDBScan below is sized from
        ' whatever MaxBscans already holds.
        MaxPanels = Models.GetMaxPanels()
        MaxALogs = Models.GetMaxAlogs()

        ' DFD holds panels and A-logs together. For example, MaxPanels = 7 and MaxALogs = 15 give
        ' DFD(22), which is 23 records, and the loop starting at 129 covers indexes 0 to 22.
        ReDim DFD(MaxALogs + MaxPanels)
        ReDim Panels(MaxPanels)
        ReDim Alogs(MaxALogs)
        ' Records in this array get no GATE or other inner arrays in this routine.
        ReDim DFDBScan(MaxBscans)
        For k = 0 To MaxPanels
            ReDim Preserve Panels(k).GATE(3)
            ReDim Preserve Panels(k).DAC.CurvesPoints.CurveX(10)
            ReDim Preserve Panels(k).DAC.CurvesPoints.CurveY(10)
            ReDim Preserve Panels(k).DAC.CurveY_N(10)
            ReDim Preserve Panels(k).TCG.CurvesPoints.CurveX(10)
            ReDim Preserve Panels(k).TCG.CurvesPoints.CurveY(10)
            ReDim Preserve Panels(k).ALog.minVals(255)
            ReDim Preserve Panels(k).ALog.maxVals(255)
            ReDim Preserve Panels(k).DAC.DacCurveImage.minVals(255)
            ReDim Preserve Panels(k).DAC.DacCurveImage.maxVals(255)
            ReDim Preserve Panels(k).AVG.AvgCurveImage.minVals(255)
            ReDim Preserve Panels(k).AVG.AvgCurveImage.maxVals(255)
            ReDim Preserve Panels(k).TCG.TCGCurveImage.Values(255)
        Next
        For k = 0 To MaxALogs
            ReDim Preserve Alogs(k).GATE(3)
            ReDim Preserve Alogs(k).DAC.CurvesPoints.CurveX(10)
            ReDim Preserve Alogs(k).DAC.CurvesPoints.CurveY(10)
            ReDim Preserve Alogs(k).DAC.CurveY_N(10)
            ReDim Preserve Alogs(k).TCG.CurvesPoints.CurveX(10)
            ReDim Preserve Alogs(k).TCG.CurvesPoints.CurveY(10)
            ReDim Preserve Alogs(k).ALog.minVals(255)
            ReDim Preserve Alogs(k).ALog.maxVals(255)
            ReDim Preserve Alogs(k).DAC.DacCurveImage.minVals(255)
            ReDim Preserve Alogs(k).DAC.DacCurveImage.maxVals(255)
            ReDim Preserve Alogs(k).AVG.AvgCurveImage.minVals(255)
            ReDim Preserve Alogs(k).AVG.AvgCurveImage.maxVals(255)
            ReDim Preserve Alogs(k).TCG.TCGCurveImage.Values(255)
        Next
        For k = 0 To MaxPanels + MaxALogs
            ReDim Preserve DFD(k).GATE(3)
            ReDim Preserve DFD(k).DAC.CurvesPoints.CurveX(10)
            ReDim Preserve DFD(k).DAC.CurvesPoints.CurveY(10)
            ReDim Preserve DFD(k).DAC.CurveY_N(10)
            ReDim Preserve DFD(k).TCG.CurvesPoints.CurveX(10)
            ReDim Preserve DFD(k).TCG.CurvesPoints.CurveY(10)
            ReDim Preserve DFD(k).ALog.minVals(255)
            ReDim Preserve DFD(k).ALog.maxVals(255)
            ReDim Preserve DFD(k).DAC.DacCurveImage.minVals(255)
            ReDim Preserve DFD(k).DAC.DacCurveImage.maxVals(255)
            ReDim Preserve DFD(k).AVG.AvgCurveImage.minVals(255)
            ReDim Preserve DFD(k).AVG.AvgCurveImage.maxVals(255)
            ReDim Preserve DFD(k).TCG.TCGCurveImage.Values(255)
        Next

        ' These index tables have fixed sizes of 101 and 801 entries, independent of the Models
        ' limits.
        ReDim Panel_info.Store_Index(100)
        ReDim Alog_info.Store_Index(800)
    End Sub

    '==========================================================
    'PROCEDURE: Initialise_DFDStruct
    Public Sub InitialiseDFDTypeStruct(ByRef DFD As DFDType)
        ' DFD is passed ByRef, so the caller's own record receives the new arrays. ClearPanel runs
        ' only after every inner array exists.
        ReDim DFD.GATE(3)
        ReDim DFD.DAC.CurvesPoints.CurveX(10)
        ReDim DFD.DAC.CurvesPoints.CurveY(10)
        ReDim DFD.DAC.CurveY_N(10)
        ReDim DFD.TCG.CurvesPoints.CurveX(10)
        ReDim DFD.TCG.CurvesPoints.CurveY(10)
        ReDim DFD.ALog.minVals(255)
        ReDim DFD.ALog.maxVals(255)
        ReDim DFD.DAC.DacCurveImage.minVals(255)
        ReDim DFD.DAC.DacCurveImage.maxVals(255)
        ReDim DFD.AVG.AvgCurveImage.minVals(255)
        ReDim DFD.AVG.AvgCurveImage.maxVals(255)
        ReDim DFD.TCG.TCGCurveImage.Values(255)

        ClearPanel(DFD)
    End Sub

    '==========================================================
    'PROCEDURE: Initialise_DFDBscanStruct
    'Purpose:   To initialise the BScan structure
    Public Sub InitialiseDFDBscanStruct(ByRef BScan As T_BScanStore)
        ' This gives four gates (0 to 3), whereas the B-scans inside PCDataFile are given three.
        ' ApplyTags then runs on the record with its gates in place.
        ReDim BScan.GATE(3)
        ApplyTags(BScan)
    End Sub

    ' This sub will Re intialise a particular BScan structure and resize it to be able to cope with the A-Scan size. 
    ' This facility should only really be used when dealing with a special DFR file.
    Public Sub InitialiseBScan(ByVal PCIndexFile As Integer, Optional ByVal MaxBScans As Integer = 0)
        Dim MaxScans As Integer
        Dim i As Integer

        ' The argument can only enlarge the size, never shrink it. For example, if Models gives
        ' 500 and MaxBScans is 800, the file gets 801 records. A value of 0 or less keeps the
        ' model size. In both cases the file's existing B-scan records are replaced.
        MaxScans = Models.GetMaxBScans()                              ' Get current Bscan Size 
        If MaxBScans > MaxScans Then MaxScans = MaxBScans       ' Get bigger of two
        ReDim PCDataFile(PCIndexFile).DFDBScan(MaxScans)
        For i = 0 To MaxScans
            ReDim Preserve PCDataFile(PCIndexFile).DFDBScan(i).GATE(2)
        Next i
    End Sub

End Module
