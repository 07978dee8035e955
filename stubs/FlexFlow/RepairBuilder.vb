' Stand-in for the client's business layer (namespace FlexFlow): collects the reworks of one
' repair for RepairMgr.AddRepair.
Namespace FlexFlow

    Public Class RepairBuilder
        Friend ReadOnly Reworks As New List(Of Rework)

        Public Sub AddDebugRepairActionToRepair(ByVal rework As Rework)
            Reworks.Add(rework)
        End Sub

        ''' <summary>One defect found and what was done about it.</summary>
        Public Class Rework
            Public Property DebugInfo As DebugInfo
            Public Property Defect As Defect
            Public Property Part As Part
            Public Property Location As String
            Public Property Remark As String
            Public Property LotCodeOfNewComponent As String
            Public Property DateCodeOfNewComponent As String
            Public Property SupplierOfNewComponent As String
            Public Property PartIDOfNewComponent As Integer
            Public Property MPN As String
            Public Property TraceCode As String
            Public Property vendor As Vendor
            Public Property materialUnit As MaterialUnit
            Friend ReadOnly Actions As New List(Of KeyValuePair(Of ReworkAction, String))
            Friend ReadOnly FailureCodes As New List(Of XElement)
            Private ReadOnly m_Components As New List(Of XElement)

            Public Sub AddReworkAction(ByVal action As ReworkAction, ByVal remark As String)
                Actions.Add(New KeyValuePair(Of ReworkAction, String)(action, remark))
            End Sub

            Public Sub AddFailedMeasurement(ByVal measurement As MeasurementDetail)
                FailureCodes.Add(New XElement("FailureCode", measurement.FailureCode))
            End Sub

            Public Sub AddFailure(ByVal failure As Failure, ByVal remark As String)
                If failure IsNot Nothing Then FailureCodes.Add(New XElement("FailureCode", New XAttribute("remark", If(remark, "")), failure.FailureCode))
            End Sub

            Public Sub AddOldUnitComponent(ByVal part As Part, ByVal serialNumber As String, ByVal position As String, ByVal lot As String, ByVal nextState As Object,
                                           ByVal hasConfirmLoad As Integer, ByVal traceUnitId As Integer, ByVal isByMachine As Integer, ByVal ussdId As Object)
                m_Components.Add(Component("Removed", part, serialNumber, position, lot, traceUnitId, "confirmLoad", hasConfirmLoad, "byMachine", isByMachine))
            End Sub

            Public Sub AddNewUnitComponent(ByVal part As Part, ByVal serialNumber As String, ByVal position As String, ByVal lot As String, ByVal nextState As Object, ByVal traceUnitId As Integer)
                m_Components.Add(Component("Fitted", part, serialNumber, position, lot, traceUnitId))
            End Sub

            Private Shared Function Component(ByVal kind As String, ByVal part As Part, ByVal serialNumber As String, ByVal position As String, ByVal lot As String,
                                              ByVal traceUnitId As Integer, ByVal ParamArray more() As Object) As XElement
                Return New XElement(kind, Attributes("part", part.ID, "serial", serialNumber, "position", position, "lot", lot, "traceUnit", traceUnitId), Attributes(more))
            End Function

            ''' <summary>Attributes from name/value pairs, leaving out empty values.</summary>
            Private Shared Function Attributes(ByVal ParamArray pairs() As Object) As List(Of XAttribute)
                Dim result As New List(Of XAttribute)
                For i As Integer = 0 To pairs.Length - 1 Step 2
                    If pairs(i + 1) IsNot Nothing AndAlso CStr(pairs(i + 1)) <> "" Then result.Add(New XAttribute(CStr(pairs(i)), pairs(i + 1)))
                Next
                Return result
            End Function

            Friend Function DebugAttributes() As List(Of XAttribute)
                Return Attributes("defect", If(Defect Is Nothing, Nothing, CObj(Defect.ID)), "part", If(Part Is Nothing, Nothing, CObj(Part.ID)), "location", Location)
            End Function

            ''' <summary>The critical-component, traceability and replaced-component data.</summary>
            Friend Function ComponentData() As List(Of XObject)
                Dim result As New List(Of XObject)(Attributes("lot", LotCodeOfNewComponent, "dateCode", DateCodeOfNewComponent, "supplier", SupplierOfNewComponent,
                    "newPart", If(PartIDOfNewComponent = 0, Nothing, CObj(PartIDOfNewComponent)), "mpn", MPN, "traceCode", TraceCode,
                    "vendor", If(vendor Is Nothing, Nothing, vendor.Code), "materialUnit", If(materialUnit Is Nothing, Nothing, materialUnit.SerialNumber)))
                result.AddRange(m_Components)
                Return result
            End Function
        End Class
    End Class

End Namespace
