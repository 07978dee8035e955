Namespace Repair
Partial Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents lblDefect As System.Windows.Forms.Label
    Friend WithEvents txtDefectRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblDefectRemark As System.Windows.Forms.Label
    Friend WithEvents lblDefectLoc As System.Windows.Forms.Label
    Friend WithEvents cmdAddDefect As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdDefect As System.Windows.Forms.Button
    Friend WithEvents tvwDefectList As System.Windows.Forms.TreeView
    Friend WithEvents lblRepair As System.Windows.Forms.Label
    Friend WithEvents cmdRepairAction As System.Windows.Forms.Button
    Friend WithEvents tvwRepairAction As System.Windows.Forms.TreeView
    Friend WithEvents cmdGetDefect As System.Windows.Forms.Button
    Friend WithEvents cmdGetRepairAction As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents colReworkAction As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwOldDefect As System.Windows.Forms.ListView
    Friend WithEvents colOldDefect As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOldPart As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOldLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOldRemark As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDefect As System.Windows.Forms.Label
    Friend WithEvents txtRepairAction As System.Windows.Forms.Label
    Friend WithEvents txtNewFailure As System.Windows.Forms.Label
    Friend WithEvents gbxTestInfor As System.Windows.Forms.GroupBox
    Friend WithEvents lblDefectTime As System.Windows.Forms.Label
    Friend WithEvents txtDefectTime As System.Windows.Forms.Label
    Friend WithEvents txtDefectStation As System.Windows.Forms.Label
    Friend WithEvents txtDefectEmployee As System.Windows.Forms.Label
    Friend WithEvents lblDefectEmployee As System.Windows.Forms.Label
    Friend WithEvents lblDefectStation As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDebuggedFailure As System.Windows.Forms.Label
    Friend WithEvents picDebuggedFailure As System.Windows.Forms.PictureBox
    Friend WithEvents colValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHiLim As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLoLim As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdHome As System.Windows.Forms.Button
    Friend WithEvents imgs As System.Windows.Forms.ImageList
    Friend WithEvents cmdBHome As System.Windows.Forms.Button
    Friend WithEvents lblRepairCount As System.Windows.Forms.Label
    Friend WithEvents lblDisRepairCount As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblRHistory As System.Windows.Forms.Label
    Friend WithEvents lblTest As System.Windows.Forms.Label
    Friend WithEvents lvwRepairHisory As System.Windows.Forms.ListView
    Friend WithEvents colRHStation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHFailure As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHDefect As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHPart As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHReworkAction As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHREmployee As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHRemark As System.Windows.Forms.ColumnHeader
    Friend WithEvents picNewFailure As System.Windows.Forms.PictureBox
    Friend WithEvents lblDisplayFailure As System.Windows.Forms.Label
    Friend WithEvents rtbFailure As System.Windows.Forms.RichTextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRHRTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdDeassembly As System.Windows.Forms.Button
    Friend WithEvents cboPart As FFComboBox.FFComboBox

End Class
End Namespace
