' Stand-in for the client's business layer (namespace FlexFlow): the entities the screens read,
' each built from a row of the data file.
Namespace FlexFlow

    ''' <summary>A row known by its id and description, which it shows as its text.</summary>
    Public MustInherit Class DescribedRow
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property Description As String

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            Description = Str(e, "description")
        End Sub

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    Public Class Unit
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property SerialNumber As String
        Public ReadOnly Property Part As Part
        Public ReadOnly Property LooperCount As Integer

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            SerialNumber = Str(e, "serial")
            Part = Part.ById(Int(e, "part"))
            LooperCount = Int(e, "looper")
        End Sub

        Friend ReadOnly Property Row As XElement
            Get
                Return Store.Row("Unit", ID)
            End Get
        End Property
    End Class

    Public Class PartFamily
        Inherits DescribedRow

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
        End Sub
    End Class

    Public Class Part
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property PartNumber As String
        Public ReadOnly Property Revision As String
        Public ReadOnly Property Description As String
        Public ReadOnly Property PartFamily As PartFamily

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            PartNumber = Str(e, "number")
            Revision = Str(e, "revision")
            Description = Str(e, "description")
            Dim family As XElement = Row("PartFamily", Int(e, "family"))
            If family IsNot Nothing Then PartFamily = New PartFamily(family)
        End Sub

        Friend Shared Function ById(ByVal id As Integer) As Part
            Dim e As XElement = Row("Part", id)
            Return If(e Is Nothing, Nothing, New Part(e))
        End Function

        ''' <summary>The top part of the product structure this part was read from; Nothing when read on its own.</summary>
        Friend m_StructureTop As Part

        ''' <summary>The part of a row of the product structure under top.</summary>
        Friend Shared Function InStructure(ByVal bom As XElement, ByVal top As Part) As Part
            InStructure = ById(Int(bom, "part"))
            InStructure.m_StructureTop = top
        End Function

        ''' <summary>The locations where this part is placed in the structure it was read from, or in any.</summary>
        Public Function ReferenceDesignators() As RefDesignatorCollection
            Dim result As New RefDesignatorCollection
            For Each location As String In If(m_StructureTop Is Nothing, Rows("Bom"), PartMgr.StructureRows(m_StructureTop)).Where(Function(b) Int(b, "part") = ID).SelectMany(Function(b) PartMgr.Locations(b)).Distinct()
                result.Add(New RefDesignator With {.Location = location})
            Next
            Return result
        End Function

        Public Overrides Function ToString() As String
            Return PartNumber & If(Revision = "", "", "_" & Revision)
        End Function
    End Class

    Public Class RefDesignator
        Public Property Location As String
    End Class

    Public Class ProductStructure
        Public ReadOnly Property Part As Part

        Friend Sub New(ByVal part As Part)
            Me.Part = part
        End Sub

        Public ReadOnly Property PartNumber As String
            Get
                Return Part.PartNumber
            End Get
        End Property

        Public ReadOnly Property PartRevision As String
            Get
                Return Part.Revision
            End Get
        End Property

        ''' <summary>The parts placed directly on this part.</summary>
        Public Function GetChildren() As ProductStructureCollection
            Dim result As New ProductStructureCollection
            For Each bom As XElement In Rows("Bom").Where(Function(b) Int(b, "parent") = Part.ID)
                result.Add(New ProductStructure(Part.InStructure(bom, If(Part.m_StructureTop, Part))))
            Next
            Return result
        End Function
    End Class

    Public Class TaskGroup
        Public ReadOnly Property ID As Integer

        Friend Sub New(ByVal id As Integer)
            Me.ID = id
        End Sub
    End Class

    Public Class Task
        Public ReadOnly Property TaskGroup As TaskGroup
        Private ReadOnly m_Row As XElement

        Friend Sub New(ByVal e As XElement)
            m_Row = e
            TaskGroup = New TaskGroup(Int(e, "group"))
        End Sub

        ''' <summary>The value of a task setting, or "" when the task has none.</summary>
        Public Function GetSetting(ByVal name As String) As String
            Return GetSettingCollection(name).FirstOrDefault()
        End Function

        ''' <summary>Every value of a setting that the task holds several times.</summary>
        Public Function GetSettingCollection(ByVal name As String) As List(Of String)
            Dim values As List(Of String) = m_Row.Elements("Setting").Where(Function(s) Same(Str(s, "name"), name)).Select(Function(s) Str(s, "value")).ToList()
            If values.Count = 0 Then values.Add("")
            Return values
        End Function
    End Class

    Public Class StationType
        Inherits DescribedRow

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
        End Sub
    End Class

    Public Class Station
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property Description As String
        Public ReadOnly Property StationType As StationType

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            Description = Str(e, "description")
            StationType = New StationType(Row("StationType", Int(e, "type")))
        End Sub

        Friend Shared Function ById(ByVal id As Integer) As Station
            Dim e As XElement = Row("Station", id)
            Return If(e Is Nothing, Nothing, New Station(e))
        End Function
    End Class

    Public Class Employee
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property UserName As String
        Public ReadOnly Property Firstname As String
        Public ReadOnly Property Lastname As String
        Friend ReadOnly Row As XElement

        Friend Sub New(ByVal e As XElement)
            Row = e
            ID = Int(e, "id")
            UserName = Str(e, "user")
            Firstname = Str(e, "first")
            Lastname = Str(e, "last")
        End Sub

        Friend Shared Function ById(ByVal id As Integer) As Employee
            Dim e As XElement = Store.Row("Employee", id)
            Return If(e Is Nothing, Nothing, New Employee(e))
        End Function

        ''' <summary>True when the operator holds the right for this operation.</summary>
        Public Function HasAccess(ByVal appType As String, ByVal appSection As String, ByVal operation As String) As Boolean
            Return Row.Elements("Right").Any(Function(r) Same(Str(r, "type"), appType) AndAlso Same(Str(r, "section"), appSection) AndAlso Same(Str(r, "operation"), operation))
        End Function
    End Class

    ''' <summary>A test of a unit as the test list shows it.</summary>
    Public Class TestDisplayInfo
        Public ReadOnly Property TestID As Integer
        Public ReadOnly Property Station As Station
        Public ReadOnly Property Employee As Employee
        Public ReadOnly Property TestStartTime As String

        Friend Sub New(ByVal e As XElement)
            TestID = Int(e, "id")
            Station = Station.ById(Int(e, "station"))
            Employee = Employee.ById(Int(e, "employee"))
            TestStartTime = Str(e, "start")
        End Sub
    End Class

    Public Class Test
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property Employee As Employee

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            Employee = Employee.ById(Int(e, "employee"))
        End Sub
    End Class

    Public Class MeasurementDetail
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property FailureCode As String
        Public ReadOnly Property IsPass As Boolean
        Public ReadOnly Property Remark As String
        Public ReadOnly Property Value As String
        Public ReadOnly Property HiLim As String
        Public ReadOnly Property LoLim As String
        Public ReadOnly Property Name As String
        Public ReadOnly Property Rule As String

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            FailureCode = Str(e, "failureCode")
            IsPass = Same(Str(e, "pass"), "true")
            Remark = Str(e, "remark")
            Value = Str(e, "value")
            HiLim = Str(e, "hi")
            LoLim = Str(e, "lo")
            Name = Str(e, "name")
            Rule = Str(e, "rule")
        End Sub
    End Class

    Public Class Failure
        Inherits DescribedRow
        Public ReadOnly Property FailureCode As String

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
            FailureCode = Str(e, "code")
        End Sub
    End Class

    Public Class FailureStructure
        Inherits StructureNode(Of FailureStructure)
        Public Property Failure As Failure
    End Class

    Public Class Defect
        Inherits DescribedRow
        Public ReadOnly Property DefectCode As String

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
            DefectCode = Str(e, "code")
        End Sub
    End Class

    Public Class DefectsStructure
        Inherits StructureNode(Of DefectsStructure)
        Public Property Defect As Defect
    End Class

    Public Class DefectType
        Inherits DescribedRow

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
        End Sub
    End Class

    Public Class ReworkAction
        Inherits DescribedRow
        Public ReadOnly Property ReworkActionCode As String

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
            ReworkActionCode = Str(e, "code")
        End Sub
    End Class

    Public Class ReworkActionStructure
        Inherits StructureNode(Of ReworkActionStructure)
        Public Property ReworkAction As ReworkAction
    End Class

    ''' <summary>A debug record: the defect found for a test's failures.</summary>
    Public Class DebugInfo
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property Test As Test
        Public ReadOnly Property Defect As Defect
        Public ReadOnly Property Part As Part
        Public ReadOnly Property Location As String
        Public ReadOnly Property Comment As String
        Public ReadOnly Property FailureCodes As New Microsoft.VisualBasic.Collection

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            Test = New Test(Row("Test", Int(e, "test")))
            Dim defectRow As XElement = Row("Defect", Int(e, "defect"))
            If defectRow IsNot Nothing Then Defect = New Defect(defectRow)
            Part = Part.ById(Int(e, "part"))
            Location = Str(e, "location")
            Comment = Str(e, "comment")
            For Each code As XElement In e.Elements("FailureCode")
                FailureCodes.Add(code.Value)
            Next
        End Sub
    End Class

    ''' <summary>One rework action recorded against a debug record.</summary>
    Public Class Repair
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property Debug As DebugInfo
        Public ReadOnly Property Station As Station
        Public ReadOnly Property ReworkAction As ReworkAction
        Public ReadOnly Property Employee As Employee
        Public ReadOnly Property Comment As String
        Public ReadOnly Property Time As String

        Friend Sub New(ByVal e As XElement)
            ID = Int(e, "id")
            Debug = New DebugInfo(Row("Debug", Int(e, "debug")))
            Station = Station.ById(Int(e, "station"))
            ReworkAction = New ReworkAction(Row("ReworkAction", Int(e, "action")))
            Employee = Employee.ById(Int(e, "employee"))
            Comment = Str(e, "remark")
            Time = Str(e, "time")
        End Sub
    End Class

    Public Class UnitState
        Inherits DescribedRow

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
        End Sub
    End Class

    Public Class UnitStatus
        Inherits DescribedRow

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
        End Sub
    End Class

    Public Class UnitStatusReason
        Inherits DescribedRow

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
        End Sub
    End Class

    Public Class HistoryUnitStatus
        Public ReadOnly Property UnitStatusReason As UnitStatusReason
        Public ReadOnly Property Comment As String
        Public ReadOnly Property Employee As Employee

        Friend Sub New(ByVal e As XElement)
            Dim reason As XElement = Row("Reason", Int(e, "reason"))
            If reason IsNot Nothing Then UnitStatusReason = New UnitStatusReason(reason)
            Comment = Str(e, "comment")
            Employee = Employee.ById(Int(e, "employee"))
        End Sub
    End Class

    Public Class MRBStatus
        Inherits DescribedRow

        Friend Sub New(ByVal e As XElement)
            MyBase.New(e)
        End Sub
    End Class

    Public Class Vendor
        Public ReadOnly Property Code As String

        Friend Sub New(ByVal e As XElement)
            Code = Str(e, "code")
        End Sub
    End Class

    Public Class MaterialUnit
        Public ReadOnly Property SerialNumber As String

        Friend Sub New(ByVal e As XElement)
            SerialNumber = Str(e, "serial")
        End Sub
    End Class

End Namespace
