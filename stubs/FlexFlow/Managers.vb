' Stand-in for the client's business layer (namespace FlexFlow): the managers the screens call.
' Lookups answer from the data file; every write is saved back to it.
Namespace FlexFlow

    Public NotInheritable Class FlexFlowMgr
        ''' <summary>Opens a data file and signs in the operator at the station (the host's part).</summary>
        Public Shared Sub Open(ByVal dataFile As String, ByVal userName As String, ByVal stationName As String)
            Doc = XDocument.Load(dataFile)
            DataPath = dataFile
            EmployeeMgr.CurrentEmployee = EmployeeMgr.GetEmployee(userName)
            Dim station As XElement = Find("Station", "description", stationName)
            If EmployeeMgr.CurrentEmployee Is Nothing OrElse station Is Nothing Then Throw New FFSystem.FFException("Unknown operator or station: " & userName & ", " & stationName)
            StationMgr.CurrentStation = New Station(station)
        End Sub

        ''' <summary>The task of this name (the host's part).</summary>
        Public Shared Function GetTask(ByVal name As String) As Task
            Dim e As XElement = Find("Task", "name", name)
            Return If(e Is Nothing, Nothing, New Task(e))
        End Function

        ''' <summary>Saves the status and state changes made for the task group.</summary>
        Public Shared Sub CommitTaskGroupTransaction(ByVal group As TaskGroup)
            Save()
        End Sub
    End Class

    Public NotInheritable Class ConfigurationMgr
        Public Shared Function GetLabelTextFromCode(ByVal code As Integer) As String
            Return Text("Label", code)
        End Function

        Public Shared Function GetMessageFromCode(ByVal code As Integer) As String
            Return Text("Message", code)
        End Function

        ''' <summary>The text for a code, or the code itself when the data holds none.</summary>
        Private Shared Function Text(ByVal table As String, ByVal code As Integer) As String
            Dim e As XElement = Rows(table).FirstOrDefault(Function(t) Int(t, "code") = code)
            Return If(e Is Nothing, CStr(code), Str(e, "text"))
        End Function
    End Class

    Public NotInheritable Class EmployeeMgr
        Public Shared Property CurrentEmployee As Employee

        Friend Shared Function GetEmployee(ByVal userName As String) As Employee
            Dim e As XElement = Find("Employee", "user", userName)
            Return If(e Is Nothing, Nothing, New Employee(e))
        End Function
    End Class

    Public NotInheritable Class StationMgr
        Public Shared Property CurrentStation As Station
    End Class

    Public NotInheritable Class UtilityMgr
        Private Shared ReadOnly m_CustomData As New Dictionary(Of String, Object)

        Public Shared Function FormatToFFTime(ByVal value As Date) As String
            Return value.ToString("yyyy-MM-dd HH:mm:ss")
        End Function

        Public Shared Sub AddCustomData(ByVal key As String, ByVal value As Object)
            m_CustomData(key) = value
        End Sub

        Public Shared Function GetCustomData(ByVal key As String) As Object
            Dim value As Object = Nothing
            m_CustomData.TryGetValue(key, value)
            Return value
        End Function
    End Class

    Public NotInheritable Class VendorMgr
        Public Shared Function GetVendorByCode(ByVal code As String) As Vendor
            Dim e As XElement = Find("Vendor", "code", code)
            Return If(e Is Nothing, Nothing, New Vendor(e))
        End Function
    End Class

    Public NotInheritable Class MaterialUnitMgr
        Public Shared Function GetMaterialUnitBySerialNumber(ByVal serial As String) As MaterialUnit
            Dim e As XElement = Find("MaterialUnit", "serial", serial)
            Return If(e Is Nothing, Nothing, New MaterialUnit(e))
        End Function
    End Class

    Public NotInheritable Class PartMgr
        Friend Shared Function Locations(ByVal bom As XElement) As String()
            Return Str(bom, "refs").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        ''' <summary>Every row of the part's product structure, at any depth.</summary>
        Friend Shared Function StructureRows(ByVal part As Part) As List(Of XElement)
            Dim result As New List(Of XElement)
            For Each bom As XElement In Rows("Bom").Where(Function(b) Int(b, "parent") = part.ID)
                result.Add(bom)
                result.AddRange(StructureRows(Part.ById(Int(bom, "part"))))
            Next
            Return result
        End Function

        ''' <summary>A part by number and revision; an empty revision takes any.</summary>
        Public Shared Function GetPart(ByVal partNumber As String, ByVal revision As String) As Part
            Dim e As XElement = Rows("Part").FirstOrDefault(Function(p) Same(Str(p, "number"), partNumber) AndAlso (revision = "" OrElse Same(Str(p, "revision"), revision)))
            Return If(e Is Nothing, Nothing, New Part(e))
        End Function

        ''' <summary>The parts placed at a location of the unit's product structure.</summary>
        Public Shared Function GetPartFromLocation(ByVal unit As Unit, ByVal location As String, ByVal a As Boolean, ByVal b As Boolean) As PartCollection
            Dim result As New PartCollection
            For Each bom As XElement In StructureRows(unit.Part).Where(Function(r) Locations(r).Any(Function(l) Same(l, location)))
                result.Add(Part.InStructure(bom, unit.Part))
            Next
            Return result
        End Function

        Public Shared Function GetCriticalParts(ByVal part As Part) As PartCollection
            Dim result As New PartCollection
            For Each bom As XElement In StructureRows(part).Where(Function(r) Same(Str(r, "critical"), "true"))
                result.Add(Part.InStructure(bom, part))
            Next
            Return result
        End Function

        ''' <summary>The part itself and everything in its product structure.</summary>
        Public Shared Function GetAllProductStructure(ByVal part As Part) As ProductStructureCollection
            Dim result As New ProductStructureCollection From {New ProductStructure(part)}
            For Each bom As XElement In StructureRows(part)
                result.Add(New ProductStructure(Part.InStructure(bom, part)))
            Next
            Return result
        End Function

        Public Shared Function GetProductStructure(ByVal part As Part) As ProductStructure
            Return New ProductStructure(part)
        End Function

        Public Shared Function GetAllProdStrucRefDesignator(ByVal part As Part, ByVal a As Boolean) As ProdStrucRefDesignatorCollection
            Return New ProdStrucRefDesignatorCollection(StructureRows(part).SelectMany(Function(r) Locations(r)))
        End Function
    End Class

    Public NotInheritable Class TestMgr
        ''' <summary>The unit's failed tests in the order they ran, so the last one is the latest.</summary>
        Public Shared Function GetTestDisplayInfo(ByVal unit As Unit) As TestDisplayInfoCollection
            Dim result As New TestDisplayInfoCollection
            For Each e As XElement In Rows("Test").Where(Function(t) Int(t, "unit") = unit.ID AndAlso Same(Str(t, "result"), "FAIL")).OrderBy(Function(t) Str(t, "start"))
                result.Add(New TestDisplayInfo(e))
            Next
            Return result
        End Function

        Public Shared Function GetFailedTestMeasurements(ByVal test As TestDisplayInfo) As MeasurementDetailCollection
            Dim result As New MeasurementDetailCollection
            For Each e As XElement In Row("Test", test.TestID).Elements("Measurement")
                result.Add(New MeasurementDetail(e))
            Next
            Return result
        End Function

        Public Shared Function GetFailureStructure(ByVal partId As Integer, ByVal partFamilyId As Integer, ByVal stationTypeId As Integer) As FailureStructure
            Return BuildTree(Of FailureStructure)("Failure", Sub(n, e) n.Failure = New Failure(e), "part", partId, "family", partFamilyId, "stationType", stationTypeId)
        End Function

        ''' <summary>Records a failed test of the unit at the current station, by the current operator.</summary>
        Public Shared Sub AddFailedTest(ByVal unit As Unit, ByVal failures As IEnumerable(Of KeyValuePair(Of Failure, String)))
            Dim measurements As New List(Of XElement)
            For Each f As KeyValuePair(Of Failure, String) In failures
                measurements.Add(New XElement("Measurement", New XAttribute("id", measurements.Count + 1), New XAttribute("failureCode", f.Key.FailureCode),
                    New XAttribute("name", f.Key.Description), New XAttribute("remark", f.Value), New XAttribute("pass", "false")))
            Next
            Insert("Test", New XAttribute("unit", unit.ID), New XAttribute("station", StationMgr.CurrentStation.ID), New XAttribute("employee", EmployeeMgr.CurrentEmployee.ID),
                New XAttribute("start", UtilityMgr.FormatToFFTime(Now)), New XAttribute("result", "FAIL"), measurements)
            Save()
        End Sub
    End Class

    Public NotInheritable Class RepairMgr
        Private Shared Function UnitRepairs(ByVal unit As Unit) As IEnumerable(Of XElement)
            Return Rows("Repair").Where(Function(r) Int(r, "unit") = unit.ID)
        End Function

        ''' <summary>How many times the unit went through repair.</summary>
        Public Shared Function GetRepairCount(ByVal unit As Unit) As Integer
            Return UnitRepairs(unit).Select(Function(r) Int(r, "visit")).Distinct().Count()
        End Function

        Public Shared Function GetRepairs(ByVal unit As Unit) As RepairCollection
            Dim result As New RepairCollection
            result.AddRange(UnitRepairs(unit).Select(Function(r) New Repair(r)))
            Return result
        End Function

        Public Shared Function GetRepairs(ByVal unit As Unit, ByVal test As TestDisplayInfo) As RepairCollection
            Dim result As New RepairCollection
            result.AddRange(UnitRepairs(unit).Where(Function(r) Int(Row("Debug", Int(r, "debug")), "test") = test.TestID).Select(Function(r) New Repair(r)))
            Return result
        End Function

        ''' <summary>The test's debug records that no repair has used yet.</summary>
        Public Shared Function GetDebugInfoForTest(ByVal test As TestDisplayInfo) As DebugInfoCol
            Dim result As New DebugInfoCol
            For Each e As XElement In Rows("Debug").Where(Function(d) Int(d, "test") = test.TestID)
                If Not Rows("Repair").Any(Function(r) Int(r, "debug") = Int(e, "id")) Then result.Add(New DebugInfo(e))
            Next
            Return result
        End Function

        Public Shared Function GetReworkActionStructure(ByVal partId As Integer, ByVal partFamilyId As Integer, ByVal stationTypeId As Integer) As ReworkActionStructure
            Return BuildTree(Of ReworkActionStructure)("ReworkAction", Sub(n, e) n.ReworkAction = New ReworkAction(e), "part", partId, "family", partFamilyId, "stationType", stationTypeId)
        End Function

        Public Shared Function GetDefectsStructure(ByVal partId As Integer, ByVal partFamilyId As Integer, ByVal stationTypeId As Integer, ByVal defectTypeId As Integer, ByVal defectLocId As Integer, ByVal defectLoc As String) As DefectsStructure
            Return BuildTree(Of DefectsStructure)("Defect", Sub(n, e) n.Defect = New Defect(e), "part", partId, "family", partFamilyId, "stationType", stationTypeId,
                "defectType", defectTypeId, "locationPart", defectLocId, "location", defectLoc)
        End Function

        Public Shared Function GetAllDefectTypes() As DefectTypesCollection
            Dim result As New DefectTypesCollection
            result.AddRange(Rows("DefectType").Select(Function(e) New DefectType(e)))
            Return result
        End Function

        Public Shared Function GetMRBStatus() As List(Of MRBStatus)
            Return Rows("MRBStatus").Select(Function(e) New MRBStatus(e)).ToList()
        End Function

        Public Shared Sub SaveMRB(ByVal part As Part, ByVal serialNumber As String, ByVal status As MRBStatus, ByVal lot As String)
            Insert("MRB", New XAttribute("part", part.ID), New XAttribute("serial", serialNumber), New XAttribute("status", status.ID), New XAttribute("lot", lot),
                New XAttribute("employee", EmployeeMgr.CurrentEmployee.ID), New XAttribute("time", UtilityMgr.FormatToFFTime(Now)))
            Save()
        End Sub

        ''' <summary>
        ''' Records the reworks the builder collected: each gets a debug record (or updates the one
        ''' it repairs) and a repair for each of its rework actions. The unit then moves to the
        ''' next state.
        ''' </summary>
        Public Shared Sub AddRepair(ByVal unit As Unit, ByVal test As TestDisplayInfo, ByVal builder As RepairBuilder, ByVal startTime As String, ByVal completeTime As String,
                                    ByVal nextState As UnitState, ByVal updateDebug As Boolean, ByVal createMU As Boolean, ByVal autoDeduct As Boolean)
            Dim visit As Integer = If(UnitRepairs(unit).Any(), UnitRepairs(unit).Max(Function(r) Int(r, "visit")), 0) + 1
            Dim who As New XAttribute("employee", EmployeeMgr.CurrentEmployee.ID)
            Dim where As New XAttribute("station", StationMgr.CurrentStation.ID)
            For Each rework As RepairBuilder.Rework In builder.Reworks
                Dim debug As XElement
                If rework.DebugInfo Is Nothing Then
                    debug = Insert("Debug", New XAttribute("test", If(test Is Nothing, 0, test.TestID)), rework.DebugAttributes(), New XAttribute("comment", If(rework.Remark, "")),
                        who, where, New XAttribute("time", completeTime), rework.FailureCodes)
                Else
                    debug = Row("Debug", rework.DebugInfo.ID)
                    If updateDebug Then rework.DebugAttributes().ForEach(Sub(a) debug.SetAttributeValue(a.Name, a.Value))
                End If
                For Each action As KeyValuePair(Of ReworkAction, String) In rework.Actions
                    Insert("Repair", New XAttribute("unit", unit.ID), New XAttribute("visit", visit), New XAttribute("debug", Int(debug, "id")), New XAttribute("action", action.Key.ID),
                        New XAttribute("remark", If(action.Value, "")), who, where, New XAttribute("start", startTime), New XAttribute("time", completeTime),
                        New XAttribute("createMU", createMU), New XAttribute("autoDeduct", autoDeduct), rework.ComponentData())
                Next
            Next
            If nextState IsNot Nothing Then unit.Row.SetAttributeValue("state", nextState.ID)
            Save()
        End Sub
    End Class

    Public NotInheritable Class UnitMgr
        Public Shared Function GetUnit(ByVal serialNumber As String, ByVal unitType As String, ByVal other As String) As Unit
            Dim e As XElement = Find("Unit", "serial", serialNumber)
            Return If(e Is Nothing, Nothing, New Unit(e))
        End Function

        ''' <summary>Sets the unit's status and records it in the status history; not saved until the commit.</summary>
        Public Shared Sub ChangeUnitStatus(ByVal unit As Unit, ByVal status As String, ByVal reason As String, ByVal comment As String)
            Dim statusRow As XElement = Find("UnitStatus", "description", status)
            If statusRow Is Nothing Then Throw New FFSystem.FFException("Unknown unit status: " & status)
            Dim reasonRow As XElement = Rows("Reason").FirstOrDefault(Function(r) Int(r, "status") = Int(statusRow, "id") AndAlso Same(Str(r, "description"), reason))
            unit.Row.SetAttributeValue("status", Int(statusRow, "id"))
            Insert("History", New XAttribute("unit", unit.ID), New XAttribute("status", Int(statusRow, "id")), New XAttribute("reason", If(reasonRow Is Nothing, 0, Int(reasonRow, "id"))),
                New XAttribute("comment", comment), New XAttribute("employee", EmployeeMgr.CurrentEmployee.ID), New XAttribute("looper", unit.LooperCount),
                New XAttribute("time", UtilityMgr.FormatToFFTime(Now)))
        End Sub

        ''' <summary>Moves the unit to the state; not saved until the commit.</summary>
        Public Shared Sub ChangeUnitState(ByVal unit As Unit, ByVal state As UnitState)
            unit.Row.SetAttributeValue("state", state.ID)
        End Sub

        Public Shared Sub ChangeUnitStatusAndState(ByVal unit As Unit, ByVal status As String, ByVal stateId As Integer, ByVal reason As String, ByVal comment As String)
            ChangeUnitStatus(unit, status, reason, comment)
            unit.Row.SetAttributeValue("state", stateId)
            Save()
        End Sub

        Public Shared Function GetReasonByNextUnitStatus(ByVal statusId As Integer, ByVal activeOnly As Boolean) As UnitStatusReasonCollection
            Dim result As New UnitStatusReasonCollection
            result.AddRange(Rows("Reason").Where(Function(r) Int(r, "status") = statusId).Select(Function(r) New UnitStatusReason(r)))
            Return result
        End Function

        Public Shared Function GetAllUnitStatuses() As UnitStatusCollection
            Dim result As New UnitStatusCollection
            result.AddRange(Rows("UnitStatus").Select(Function(s) New UnitStatus(s)))
            Return result
        End Function

        ''' <summary>The unit's status history for one pass through the line (its looper count).</summary>
        Public Shared Function GetUnitLatestStatusHistory(ByVal unit As Unit, ByVal looperCount As Integer, ByVal a As Boolean) As HistoryUnitStatusCollection
            Dim result As New HistoryUnitStatusCollection
            result.AddRange(Rows("History").Where(Function(h) Int(h, "unit") = unit.ID AndAlso Int(h, "looper") = looperCount).Select(Function(h) New HistoryUnitStatus(h)))
            Return result
        End Function

        ''' <summary>The states the unit may move to from its current state.</summary>
        Public Shared Function GetAllPossibleNextUnitStates(ByVal unit As Unit) As UnitStateCollection
            Dim result As New UnitStateCollection
            Dim current As XElement = Row("UnitState", Int(unit.Row, "state"))
            If current IsNot Nothing Then result.AddRange(current.Elements("Next").Select(Function(n) New UnitState(Row("UnitState", Int(n, "state")))))
            Return result
        End Function
    End Class

End Namespace
