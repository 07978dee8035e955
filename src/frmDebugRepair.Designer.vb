Namespace Repair
Partial Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

#Region "Windows Form Designer generated code "
    Friend WithEvents cmdMacroFrontSetting As System.Windows.Forms.Button
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    Friend WithEvents lblAlternatePart As System.Windows.Forms.Label
    Friend WithEvents cboAlternatePart As FFComboBox.FFComboBox
    Friend WithEvents btnUnitCompChanged As System.Windows.Forms.Button
    Friend WithEvents lblDefectType As System.Windows.Forms.Label
    Friend WithEvents cboDefectType As FFComboBox.FFComboBox
    Friend WithEvents pnlTest As System.Windows.Forms.Panel
    Friend WithEvents cmdFailDetail As System.Windows.Forms.Button
    Friend WithEvents pnlAddFailure As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNewFailureTime As System.Windows.Forms.Label
    Friend WithEvents txtNewFailureTestedTime As System.Windows.Forms.Label
    Friend WithEvents txtNewFailureStation As System.Windows.Forms.Label
    Friend WithEvents txtNewFailureEmployee As System.Windows.Forms.Label
    Friend WithEvents lblNewFailureEmp As System.Windows.Forms.Label
    Friend WithEvents lblNewFailureSt As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents grbAddFailure As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdFailureList As System.Windows.Forms.Button
    Friend WithEvents tvwFailure As System.Windows.Forms.TreeView
    Friend WithEvents txtFailureDes As System.Windows.Forms.Label
    Friend WithEvents lblNewFailureDesc As System.Windows.Forms.Label
    Friend WithEvents lblAddFailure As System.Windows.Forms.Label
    Friend WithEvents txtfailureRemark As System.Windows.Forms.TextBox

    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents rtbNewFailure As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdback2 As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents pnlTestDetail As System.Windows.Forms.Panel
    Friend WithEvents cmdScrap As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveFailure As System.Windows.Forms.Button
    Friend WithEvents lblNewFailure As System.Windows.Forms.Label
    Friend WithEvents cmdComplete As System.Windows.Forms.Button
    Friend WithEvents cmdAddFailure As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTestedTime As System.Windows.Forms.Label
    Friend WithEvents txtTestedTime As System.Windows.Forms.Label
    Friend WithEvents txtStation As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.Label
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents lblStation As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lvwDefect As System.Windows.Forms.ListView
    Friend WithEvents cmdDebug As System.Windows.Forms.Button
    Friend WithEvents lvwTestDetail As System.Windows.Forms.ListView
    Friend WithEvents colDebugedFailure As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDefect As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPartNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRemark As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFailure As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFailureRemark As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlDefect As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents cboDefectLoc As FFComboBox.FFComboBox
    Friend WithEvents rtbDefect As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDesc As System.Windows.Forms.Label
End Class
End Namespace
