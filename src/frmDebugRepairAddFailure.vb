Namespace Repair
Public Class frmDebugRepairAddFailure
    Inherits Form
    Public m_FilterLookUp As String
    Public m_FilterLookUp_StTyID As String
    Public m_FilterLookUp_Part As String
    Public m_FilterLookUp_PartFamily As String
    Public WriteOnly Property AddFailure_MyBaseUnit() As Object
        Set(ByVal Value As Object)
        End Set
    End Property
    Public WriteOnly Property AddFailure_MyBaseTask() As Object
        Set(ByVal Value As Object)
        End Set
    End Property
End Class
End Namespace
