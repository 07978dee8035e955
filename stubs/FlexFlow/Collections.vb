' Stand-in for the client's business layer (namespace FlexFlow): the typed lists its lookups return.
Namespace FlexFlow
    Public Class PartCollection : Inherits List(Of Part) : End Class
    Public Class RefDesignatorCollection : Inherits List(Of RefDesignator) : End Class
    Public Class ProductStructureCollection : Inherits List(Of ProductStructure) : End Class
    Public Class TestDisplayInfoCollection : Inherits List(Of TestDisplayInfo) : End Class
    Public Class MeasurementDetailCollection : Inherits List(Of MeasurementDetail) : End Class
    Public Class DebugInfoCol : Inherits List(Of DebugInfo) : End Class
    Public Class DefectTypesCollection : Inherits List(Of DefectType) : End Class
    Public Class RepairCollection : Inherits List(Of Repair) : End Class
    Public Class UnitStateCollection : Inherits List(Of UnitState) : End Class
    Public Class UnitStatusCollection : Inherits List(Of UnitStatus) : End Class
    Public Class UnitStatusReasonCollection : Inherits List(Of UnitStatusReason) : End Class
    Public Class HistoryUnitStatusCollection : Inherits List(Of HistoryUnitStatus) : End Class
    Public Class DefectCollection : Inherits List(Of Defect) : End Class
    Public Class FailureCollection : Inherits List(Of Failure) : End Class

    ''' <summary>The reference designators of a product structure, indexed from 1.</summary>
    Public Class ProdStrucRefDesignatorCollection
        Private ReadOnly m_Locations As New List(Of String)

        Friend Sub New(ByVal locations As IEnumerable(Of String))
            m_Locations.AddRange(locations)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_Locations.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return m_Locations(index - 1)
            End Get
        End Property
    End Class
End Namespace
