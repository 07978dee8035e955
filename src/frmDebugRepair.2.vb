Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

End Class
End Namespace
