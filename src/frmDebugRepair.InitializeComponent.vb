Option Strict Off
Option Explicit On

Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebugRepair))
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cold Solder", 4, 5)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Short Solder", 4, 5)
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Solder", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Missing Part", 4, 5)
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Broken Part", 4, 5)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Part", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Failure", 1, 1, New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode4})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", New System.Windows.Forms.TreeNode() {TreeNode8})
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", New System.Windows.Forms.TreeNode() {TreeNode10})
        Me.pnlTest = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.lvwTestInfor = New System.Windows.Forms.ListView
        Me.colStation = New System.Windows.Forms.ColumnHeader
        Me.colEmployee = New System.Windows.Forms.ColumnHeader
        Me.colTestTime = New System.Windows.Forms.ColumnHeader
        Me.colRepaired = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.lblRHistory = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lvwRepairHisory = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.colRHFailure = New System.Windows.Forms.ColumnHeader
        Me.colRHDefect = New System.Windows.Forms.ColumnHeader
        Me.colRHStation = New System.Windows.Forms.ColumnHeader
        Me.colRHPart = New System.Windows.Forms.ColumnHeader
        Me.colRHLocation = New System.Windows.Forms.ColumnHeader
        Me.colRHReworkAction = New System.Windows.Forms.ColumnHeader
        Me.colRHREmployee = New System.Windows.Forms.ColumnHeader
        Me.colRHRemark = New System.Windows.Forms.ColumnHeader
        Me.colRHRTime = New System.Windows.Forms.ColumnHeader
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblTest = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblDisRepairCount = New System.Windows.Forms.Label
        Me.lblRepairCount = New System.Windows.Forms.Label
        Me.cmdFailDetail = New System.Windows.Forms.Button
        Me.cmdBHome = New System.Windows.Forms.Button
        Me.imgs = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlAddFailure = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblNewFailureTime = New System.Windows.Forms.Label
        Me.txtNewFailureTestedTime = New System.Windows.Forms.Label
        Me.txtNewFailureStation = New System.Windows.Forms.Label
        Me.txtNewFailureEmployee = New System.Windows.Forms.Label
        Me.lblNewFailureEmp = New System.Windows.Forms.Label
        Me.lblNewFailureSt = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.grbAddFailure = New System.Windows.Forms.GroupBox
        Me.txtNewFailure = New System.Windows.Forms.Label
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.cmdFailureList = New System.Windows.Forms.Button
        Me.tvwFailure = New System.Windows.Forms.TreeView
        Me.txtFailureDes = New System.Windows.Forms.Label
        Me.lblNewFailureDesc = New System.Windows.Forms.Label
        Me.lblAddFailure = New System.Windows.Forms.Label
        Me.txtfailureRemark = New System.Windows.Forms.TextBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.rtbNewFailure = New System.Windows.Forms.RichTextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdback2 = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.pnlTestDetail = New System.Windows.Forms.Panel
        Me.lvwTestDetail = New System.Windows.Forms.ListView
        Me.colFailure = New System.Windows.Forms.ColumnHeader
        Me.colFailureRemark = New System.Windows.Forms.ColumnHeader
        Me.colValue = New System.Windows.Forms.ColumnHeader
        Me.colHiLim = New System.Windows.Forms.ColumnHeader
        Me.colLoLim = New System.Windows.Forms.ColumnHeader
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colRule = New System.Windows.Forms.ColumnHeader
        Me.lblDebuggedFailure = New System.Windows.Forms.Label
        Me.picDebuggedFailure = New System.Windows.Forms.PictureBox
        Me.cmdRemoveFailure = New System.Windows.Forms.Button
        Me.lblNewFailure = New System.Windows.Forms.Label
        Me.picNewFailure = New System.Windows.Forms.PictureBox
        Me.cmdAddFailure = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblTestedTime = New System.Windows.Forms.Label
        Me.txtTestedTime = New System.Windows.Forms.Label
        Me.txtStation = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.Label
        Me.lblStation = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.lvwDefect = New System.Windows.Forms.ListView
        Me.colDebugedFailure = New System.Windows.Forms.ColumnHeader
        Me.colDefect = New System.Windows.Forms.ColumnHeader
        Me.colReworkAction = New System.Windows.Forms.ColumnHeader
        Me.colPartNumber = New System.Windows.Forms.ColumnHeader
        Me.colLocation = New System.Windows.Forms.ColumnHeader
        Me.colRemark = New System.Windows.Forms.ColumnHeader
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.lvwOldDefect = New System.Windows.Forms.ListView
        Me.colOldDefect = New System.Windows.Forms.ColumnHeader
        Me.colOldPart = New System.Windows.Forms.ColumnHeader
        Me.colOldLocation = New System.Windows.Forms.ColumnHeader
        Me.colOldRemark = New System.Windows.Forms.ColumnHeader
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.cmdHome = New System.Windows.Forms.Button
        Me.cmdScrap = New System.Windows.Forms.Button
        Me.cmdDebug = New System.Windows.Forms.Button
        Me.cmdComplete = New System.Windows.Forms.Button
        Me.pnlDefect = New System.Windows.Forms.Panel
        Me.gbxTestInfor = New System.Windows.Forms.GroupBox
        Me.rtbFailure = New System.Windows.Forms.RichTextBox
        Me.lblDisplayFailure = New System.Windows.Forms.Label
        Me.lblDefectTime = New System.Windows.Forms.Label
        Me.txtDefectTime = New System.Windows.Forms.Label
        Me.txtDefectStation = New System.Windows.Forms.Label
        Me.txtDefectEmployee = New System.Windows.Forms.Label
        Me.lblDefectEmployee = New System.Windows.Forms.Label
        Me.lblDefectStation = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.cboManDesc = New FFComboBox.FFComboBox
        Me.lblManPartNo = New System.Windows.Forms.Label
        Me.lblManDesc = New System.Windows.Forms.Label
        Me.cboManPartNo = New FFComboBox.FFComboBox
        Me.gbxDefect = New System.Windows.Forms.GroupBox
        Me.cmdMacroSetting = New System.Windows.Forms.Button
        Me.btnComponentChanged = New System.Windows.Forms.Button
        Me.lblDefectType = New System.Windows.Forms.Label
        Me.cboDefectType = New FFComboBox.FFComboBox
        Me.btnUnitCompChanged = New System.Windows.Forms.Button
        Me.cmdCriticalComponent = New System.Windows.Forms.Button
        Me.txtReworkDesc = New System.Windows.Forms.TextBox
        Me.RbRefDesignator = New System.Windows.Forms.RadioButton
        Me.RbPartNumber = New System.Windows.Forms.RadioButton
        Me.txtPartDesc = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cboAlternatePart = New FFComboBox.FFComboBox
        Me.lblAlternatePart = New System.Windows.Forms.Label
        Me.txtDateCode = New System.Windows.Forms.TextBox
        Me.lblDateCode = New System.Windows.Forms.Label
        Me.txtSupplier = New System.Windows.Forms.TextBox
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.txtLotCode = New System.Windows.Forms.TextBox
        Me.lblLotCode = New System.Windows.Forms.Label
        Me.cboPart = New FFComboBox.FFComboBox
        Me.txtRepairAction = New System.Windows.Forms.Label
        Me.txtDefect = New System.Windows.Forms.Label
        Me.cmdGetRepairAction = New System.Windows.Forms.Button
        Me.cmdGetDefect = New System.Windows.Forms.Button
        Me.lblRepair = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.cboDefectLoc = New FFComboBox.FFComboBox
        Me.rtbDefect = New System.Windows.Forms.RichTextBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.txtDesc = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblPart = New System.Windows.Forms.Label
        Me.lblDefect = New System.Windows.Forms.Label
        Me.txtDefectRemark = New System.Windows.Forms.TextBox
        Me.lblDefectRemark = New System.Windows.Forms.Label
        Me.lblDefectLoc = New System.Windows.Forms.Label
        Me.cmdAddDefect = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.tvwDefectList = New System.Windows.Forms.TreeView
        Me.cmdDefect = New System.Windows.Forms.Button
        Me.tvwRepairAction = New System.Windows.Forms.TreeView
        Me.cmdRepairAction = New System.Windows.Forms.Button
        Me.cmdDeassembly = New System.Windows.Forms.Button
        Me.cmdAddFail = New System.Windows.Forms.Button
        Me.cmdMacroFrontSetting = New System.Windows.Forms.Button
        Me.pnlNextOutGoingMaterialUnitStatus.SuspendLayout()
        Me.pnlNextOutGoingUnitState.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.pnlTest.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlAddFailure.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbAddFailure.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTestDetail.SuspendLayout()
        CType(Me.picDebuggedFailure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNewFailure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDefect.SuspendLayout()
        Me.gbxTestInfor.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDefect.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlNextOutGoingMaterialUnitStatus
        '
        Me.pnlNextOutGoingMaterialUnitStatus.Location = New System.Drawing.Point(0, 0)
        Me.pnlNextOutGoingMaterialUnitStatus.Size = New System.Drawing.Size(768, 656)
        '
        'pnlNextOutGoingUnitState
        '
        Me.pnlNextOutGoingUnitState.Location = New System.Drawing.Point(0, 0)
        Me.pnlNextOutGoingUnitState.Size = New System.Drawing.Size(768, 656)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Size = New System.Drawing.Size(768, 16)
        '
        'cmdReset
        '
        Me.cmdReset.TabIndex = 7
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.cmdMacroFrontSetting)
        Me.pnlButton.Controls.Add(Me.cmdAddFail)
        Me.pnlButton.Controls.Add(Me.cmdDeassembly)
        Me.pnlButton.Controls.Add(Me.cmdHome)
        Me.pnlButton.Controls.Add(Me.cmdScrap)
        Me.pnlButton.Controls.Add(Me.cmdDebug)
        Me.pnlButton.Controls.Add(Me.cmdComplete)
        Me.pnlButton.Controls.Add(Me.cmdBHome)
        Me.pnlButton.Controls.Add(Me.cmdFailDetail)
        Me.pnlButton.Location = New System.Drawing.Point(0, 632)
        Me.pnlButton.Size = New System.Drawing.Size(768, 24)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdFailDetail, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdBHome, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdComplete, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdDebug, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdScrap, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdHome, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdDeassembly, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdAddFail, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.cmdMacroFrontSetting, 0)
        '
        'pnlTest
        '
        Me.pnlTest.AutoScroll = True
        Me.pnlTest.Controls.Add(Me.Panel7)
        Me.pnlTest.Controls.Add(Me.Panel6)
        Me.pnlTest.Controls.Add(Me.Panel5)
        Me.pnlTest.Controls.Add(Me.Panel4)
        Me.pnlTest.Controls.Add(Me.Panel3)
        Me.pnlTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTest.Location = New System.Drawing.Point(0, 16)
        Me.pnlTest.Name = "pnlTest"
        Me.pnlTest.Size = New System.Drawing.Size(768, 616)
        Me.pnlTest.TabIndex = 198
        '
        'Panel7
        '
        Me.Panel7.AutoScroll = True
        Me.Panel7.Controls.Add(Me.lvwTestInfor)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 32)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(768, 256)
        Me.Panel7.TabIndex = 165
        '
        'lvwTestInfor
        '
        Me.lvwTestInfor.BackColor = System.Drawing.Color.White
        Me.lvwTestInfor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwTestInfor.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colStation, Me.colEmployee, Me.colTestTime, Me.colRepaired})
        Me.lvwTestInfor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTestInfor.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwTestInfor.FullRowSelect = True
        Me.lvwTestInfor.GridLines = True
        Me.lvwTestInfor.Location = New System.Drawing.Point(0, 0)
        Me.lvwTestInfor.Name = "lvwTestInfor"
        Me.lvwTestInfor.Size = New System.Drawing.Size(768, 256)
        Me.lvwTestInfor.SmallImageList = Me.ImageList1
        Me.lvwTestInfor.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwTestInfor.TabIndex = 149
        Me.lvwTestInfor.UseCompatibleStateImageBehavior = False
        Me.lvwTestInfor.View = System.Windows.Forms.View.Details
        '
        'colStation
        '
        Me.colStation.Text = "Station"
        Me.colStation.Width = 201
        '
        'colEmployee
        '
        Me.colEmployee.Text = "Employee"
        Me.colEmployee.Width = 259
        '
        'colTestTime
        '
        Me.colTestTime.Text = "Test Time"
        Me.colTestTime.Width = 229
        '
        'colRepaired
        '
        Me.colRepaired.Text = "Repaired"
        Me.colRepaired.Width = 79
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lblRHistory)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 288)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(768, 16)
        Me.Panel6.TabIndex = 164
        '
        'lblRHistory
        '
        Me.lblRHistory.BackColor = System.Drawing.Color.DarkGray
        Me.lblRHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRHistory.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRHistory.ForeColor = System.Drawing.Color.White
        Me.lblRHistory.Location = New System.Drawing.Point(0, 0)
        Me.lblRHistory.Name = "lblRHistory"
        Me.lblRHistory.Size = New System.Drawing.Size(768, 16)
        Me.lblRHistory.TabIndex = 0
        Me.lblRHistory.Text = "Unit Repair History"
        '
        'Panel5
        '
        Me.Panel5.AutoScroll = True
        Me.Panel5.Controls.Add(Me.lvwRepairHisory)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 304)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(768, 312)
        Me.Panel5.TabIndex = 163
        '
        'lvwRepairHisory
        '
        Me.lvwRepairHisory.BackColor = System.Drawing.SystemColors.Window
        Me.lvwRepairHisory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.colRHFailure, Me.colRHDefect, Me.colRHStation, Me.colRHPart, Me.colRHLocation, Me.colRHReworkAction, Me.colRHREmployee, Me.colRHRemark, Me.colRHRTime})
        Me.lvwRepairHisory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwRepairHisory.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwRepairHisory.FullRowSelect = True
        Me.lvwRepairHisory.GridLines = True
        Me.lvwRepairHisory.Location = New System.Drawing.Point(0, 0)
        Me.lvwRepairHisory.Name = "lvwRepairHisory"
        Me.lvwRepairHisory.Scrollable = False
        Me.lvwRepairHisory.Size = New System.Drawing.Size(768, 312)
        Me.lvwRepairHisory.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwRepairHisory.TabIndex = 147
        Me.lvwRepairHisory.UseCompatibleStateImageBehavior = False
        Me.lvwRepairHisory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 2
        '
        'colRHFailure
        '
        Me.colRHFailure.Text = "Failure"
        Me.colRHFailure.Width = 129
        '
        'colRHDefect
        '
        Me.colRHDefect.Text = "Defect"
        Me.colRHDefect.Width = 88
        '
        'colRHStation
        '
        Me.colRHStation.Text = "From"
        Me.colRHStation.Width = 76
        '
        'colRHPart
        '
        Me.colRHPart.Text = "Part"
        Me.colRHPart.Width = 67
        '
        'colRHLocation
        '
        Me.colRHLocation.Text = "Location"
        Me.colRHLocation.Width = 71
        '
        'colRHReworkAction
        '
        Me.colRHReworkAction.Text = "Rework Action"
        Me.colRHReworkAction.Width = 112
        '
        'colRHREmployee
        '
        Me.colRHREmployee.Text = "By"
        Me.colRHREmployee.Width = 26
        '
        'colRHRemark
        '
        Me.colRHRemark.Text = "Remark"
        Me.colRHRemark.Width = 114
        '
        'colRHRTime
        '
        Me.colRHRTime.Text = "Time"
        Me.colRHRTime.Width = 82
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblTest)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 16)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(768, 16)
        Me.Panel4.TabIndex = 162
        '
        'lblTest
        '
        Me.lblTest.BackColor = System.Drawing.Color.DarkGray
        Me.lblTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTest.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTest.ForeColor = System.Drawing.Color.White
        Me.lblTest.Location = New System.Drawing.Point(0, 0)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.Size = New System.Drawing.Size(768, 16)
        Me.lblTest.TabIndex = 0
        Me.lblTest.Text = "Unit Tested Fail Information"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(768, 16)
        Me.Panel3.TabIndex = 161
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(0, 624)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(768, 32)
        Me.Panel2.TabIndex = 160
        '
        'lblDisRepairCount
        '
        Me.lblDisRepairCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDisRepairCount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisRepairCount.Location = New System.Drawing.Point(720, 0)
        Me.lblDisRepairCount.Name = "lblDisRepairCount"
        Me.lblDisRepairCount.Size = New System.Drawing.Size(48, 16)
        Me.lblDisRepairCount.TabIndex = 162
        Me.lblDisRepairCount.Text = "0"
        '
        'lblRepairCount
        '
        Me.lblRepairCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRepairCount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepairCount.Location = New System.Drawing.Point(616, 0)
        Me.lblRepairCount.Name = "lblRepairCount"
        Me.lblRepairCount.Size = New System.Drawing.Size(96, 16)
        Me.lblRepairCount.TabIndex = 161
        Me.lblRepairCount.Text = "Repair Count"
        '
        'cmdFailDetail
        '
        Me.cmdFailDetail.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdFailDetail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFailDetail.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFailDetail.Image = CType(resources.GetObject("cmdFailDetail.Image"), System.Drawing.Image)
        Me.cmdFailDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFailDetail.Location = New System.Drawing.Point(320, 0)
        Me.cmdFailDetail.Name = "cmdFailDetail"
        Me.cmdFailDetail.Size = New System.Drawing.Size(104, 24)
        Me.cmdFailDetail.TabIndex = 6
        Me.cmdFailDetail.Text = "Fail Detail"
        '
        'cmdBHome
        '
        Me.cmdBHome.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdBHome.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBHome.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBHome.ImageIndex = 8
        Me.cmdBHome.ImageList = Me.imgs
        Me.cmdBHome.Location = New System.Drawing.Point(216, 0)
        Me.cmdBHome.Name = "cmdBHome"
        Me.cmdBHome.Size = New System.Drawing.Size(104, 24)
        Me.cmdBHome.TabIndex = 5
        Me.cmdBHome.Text = "Back"
        Me.cmdBHome.Visible = False
        '
        'imgs
        '
        Me.imgs.ImageStream = CType(resources.GetObject("imgs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgs.TransparentColor = System.Drawing.Color.Transparent
        Me.imgs.Images.SetKeyName(0, "")
        Me.imgs.Images.SetKeyName(1, "")
        Me.imgs.Images.SetKeyName(2, "")
        Me.imgs.Images.SetKeyName(3, "")
        Me.imgs.Images.SetKeyName(4, "")
        Me.imgs.Images.SetKeyName(5, "")
        Me.imgs.Images.SetKeyName(6, "")
        Me.imgs.Images.SetKeyName(7, "")
        Me.imgs.Images.SetKeyName(8, "")
        '
        'pnlAddFailure
        '
        Me.pnlAddFailure.AutoScroll = True
        Me.pnlAddFailure.Controls.Add(Me.GroupBox3)
        Me.pnlAddFailure.Controls.Add(Me.grbAddFailure)
        Me.pnlAddFailure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAddFailure.Location = New System.Drawing.Point(0, 0)
        Me.pnlAddFailure.Name = "pnlAddFailure"
        Me.pnlAddFailure.Size = New System.Drawing.Size(768, 656)
        Me.pnlAddFailure.TabIndex = 200
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblNewFailureTime)
        Me.GroupBox3.Controls.Add(Me.txtNewFailureTestedTime)
        Me.GroupBox3.Controls.Add(Me.txtNewFailureStation)
        Me.GroupBox3.Controls.Add(Me.txtNewFailureEmployee)
        Me.GroupBox3.Controls.Add(Me.lblNewFailureEmp)
        Me.GroupBox3.Controls.Add(Me.lblNewFailureSt)
        Me.GroupBox3.Controls.Add(Me.PictureBox8)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(40, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(704, 80)
        Me.GroupBox3.TabIndex = 204
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "        Test Information"
        '
        'lblNewFailureTime
        '
        Me.lblNewFailureTime.AutoSize = True
        Me.lblNewFailureTime.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewFailureTime.Location = New System.Drawing.Point(464, 27)
        Me.lblNewFailureTime.Name = "lblNewFailureTime"
        Me.lblNewFailureTime.Size = New System.Drawing.Size(90, 16)
        Me.lblNewFailureTime.TabIndex = 201
        Me.lblNewFailureTime.Text = "Tested Time"
        '
        'txtNewFailureTestedTime
        '
        Me.txtNewFailureTestedTime.AutoSize = True
        Me.txtNewFailureTestedTime.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewFailureTestedTime.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtNewFailureTestedTime.Location = New System.Drawing.Point(464, 51)
        Me.txtNewFailureTestedTime.Name = "txtNewFailureTestedTime"
        Me.txtNewFailureTestedTime.Size = New System.Drawing.Size(0, 16)
        Me.txtNewFailureTestedTime.TabIndex = 200
        '
        'txtNewFailureStation
        '
        Me.txtNewFailureStation.AutoSize = True
        Me.txtNewFailureStation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewFailureStation.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtNewFailureStation.Location = New System.Drawing.Point(56, 51)
        Me.txtNewFailureStation.Name = "txtNewFailureStation"
        Me.txtNewFailureStation.Size = New System.Drawing.Size(0, 16)
        Me.txtNewFailureStation.TabIndex = 199
        '
        'txtNewFailureEmployee
        '
        Me.txtNewFailureEmployee.AutoSize = True
        Me.txtNewFailureEmployee.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewFailureEmployee.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtNewFailureEmployee.Location = New System.Drawing.Point(256, 51)
        Me.txtNewFailureEmployee.Name = "txtNewFailureEmployee"
        Me.txtNewFailureEmployee.Size = New System.Drawing.Size(0, 16)
        Me.txtNewFailureEmployee.TabIndex = 198
        '
        'lblNewFailureEmp
        '
        Me.lblNewFailureEmp.AutoSize = True
        Me.lblNewFailureEmp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewFailureEmp.Location = New System.Drawing.Point(256, 27)
        Me.lblNewFailureEmp.Name = "lblNewFailureEmp"
        Me.lblNewFailureEmp.Size = New System.Drawing.Size(70, 16)
        Me.lblNewFailureEmp.TabIndex = 197
        Me.lblNewFailureEmp.Text = "Employee"
        '
        'lblNewFailureSt
        '
        Me.lblNewFailureSt.AutoSize = True
        Me.lblNewFailureSt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewFailureSt.Location = New System.Drawing.Point(56, 27)
        Me.lblNewFailureSt.Name = "lblNewFailureSt"
        Me.lblNewFailureSt.Size = New System.Drawing.Size(56, 16)
        Me.lblNewFailureSt.TabIndex = 196
        Me.lblNewFailureSt.Text = "Station"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(8, -3)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox8.TabIndex = 199
        Me.PictureBox8.TabStop = False
        '
        'grbAddFailure
        '
        Me.grbAddFailure.Controls.Add(Me.txtNewFailure)
        Me.grbAddFailure.Controls.Add(Me.PictureBox9)
        Me.grbAddFailure.Controls.Add(Me.cmdFailureList)
        Me.grbAddFailure.Controls.Add(Me.tvwFailure)
        Me.grbAddFailure.Controls.Add(Me.txtFailureDes)
        Me.grbAddFailure.Controls.Add(Me.lblNewFailureDesc)
        Me.grbAddFailure.Controls.Add(Me.lblAddFailure)
        Me.grbAddFailure.Controls.Add(Me.txtfailureRemark)
        Me.grbAddFailure.Controls.Add(Me.lblComment)
        Me.grbAddFailure.Controls.Add(Me.rtbNewFailure)
        Me.grbAddFailure.Controls.Add(Me.PictureBox1)
        Me.grbAddFailure.Controls.Add(Me.cmdback2)
        Me.grbAddFailure.Controls.Add(Me.cmdAdd)
        Me.grbAddFailure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbAddFailure.Location = New System.Drawing.Point(40, 128)
        Me.grbAddFailure.Name = "grbAddFailure"
        Me.grbAddFailure.Size = New System.Drawing.Size(704, 360)
        Me.grbAddFailure.TabIndex = 157
        Me.grbAddFailure.TabStop = False
        '
        'txtNewFailure
        '
        Me.txtNewFailure.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewFailure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewFailure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewFailure.Location = New System.Drawing.Point(16, 92)
        Me.txtNewFailure.Name = "txtNewFailure"
        Me.txtNewFailure.Size = New System.Drawing.Size(288, 24)
        Me.txtNewFailure.TabIndex = 160
        '
        'PictureBox9
        '
        Me.PictureBox9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox9.Location = New System.Drawing.Point(16, 304)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(664, 4)
        Me.PictureBox9.TabIndex = 203
        Me.PictureBox9.TabStop = False
        '
        'cmdFailureList
        '
        Me.cmdFailureList.BackColor = System.Drawing.Color.DarkOrange
        Me.cmdFailureList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFailureList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFailureList.ForeColor = System.Drawing.Color.White
        Me.cmdFailureList.Image = CType(resources.GetObject("cmdFailureList.Image"), System.Drawing.Image)
        Me.cmdFailureList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFailureList.Location = New System.Drawing.Point(408, 64)
        Me.cmdFailureList.Name = "cmdFailureList"
        Me.cmdFailureList.Size = New System.Drawing.Size(272, 16)
        Me.cmdFailureList.TabIndex = 162
        Me.cmdFailureList.Text = "FAILURE LIST"
        Me.cmdFailureList.UseVisualStyleBackColor = False
        '
        'tvwFailure
        '
        Me.tvwFailure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwFailure.ImageIndex = 0
        Me.tvwFailure.ImageList = Me.ImageList1
        Me.tvwFailure.Location = New System.Drawing.Point(408, 79)
        Me.tvwFailure.Name = "tvwFailure"
        TreeNode2.ImageIndex = 4
        TreeNode2.Name = ""
        TreeNode2.SelectedImageIndex = 5
        TreeNode2.Text = "Cold Solder"
        TreeNode3.ImageIndex = 4
        TreeNode3.Name = ""
        TreeNode3.SelectedImageIndex = 5
        TreeNode3.Text = "Short Solder"
        TreeNode1.ImageIndex = 4
        TreeNode1.Name = ""
        TreeNode1.SelectedImageIndex = 4
        TreeNode1.Text = "Solder"
        TreeNode5.ImageIndex = 4
        TreeNode5.Name = ""
        TreeNode5.SelectedImageIndex = 5
        TreeNode5.Text = "Missing Part"
        TreeNode6.ImageIndex = 4
        TreeNode6.Name = ""
        TreeNode6.SelectedImageIndex = 5
        TreeNode6.Text = "Broken Part"
        TreeNode4.ImageIndex = 4
        TreeNode4.Name = ""
        TreeNode4.SelectedImageIndex = 4
        TreeNode4.Text = "Part"
        TreeNode7.ImageIndex = 1
        TreeNode7.Name = ""
        TreeNode7.SelectedImageIndex = 1
        TreeNode7.Text = "Failure"
        Me.tvwFailure.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode7})
        Me.tvwFailure.SelectedImageIndex = 0
        Me.tvwFailure.Size = New System.Drawing.Size(272, 177)
        Me.tvwFailure.TabIndex = 163
        '
        'txtFailureDes
        '
        Me.txtFailureDes.AutoSize = True
        Me.txtFailureDes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFailureDes.Location = New System.Drawing.Point(16, 144)
        Me.txtFailureDes.Name = "txtFailureDes"
        Me.txtFailureDes.Size = New System.Drawing.Size(0, 16)
        Me.txtFailureDes.TabIndex = 162
        '
        'lblNewFailureDesc
        '
        Me.lblNewFailureDesc.AutoSize = True
        Me.lblNewFailureDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewFailureDesc.Location = New System.Drawing.Point(16, 120)
        Me.lblNewFailureDesc.Name = "lblNewFailureDesc"
        Me.lblNewFailureDesc.Size = New System.Drawing.Size(81, 16)
        Me.lblNewFailureDesc.TabIndex = 161
        Me.lblNewFailureDesc.Text = "Description"
        '
        'lblAddFailure
        '
        Me.lblAddFailure.AutoSize = True
        Me.lblAddFailure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddFailure.Location = New System.Drawing.Point(16, 72)
        Me.lblAddFailure.Name = "lblAddFailure"
        Me.lblAddFailure.Size = New System.Drawing.Size(51, 16)
        Me.lblAddFailure.TabIndex = 159
        Me.lblAddFailure.Text = "Failure"
        '
        'txtfailureRemark
        '
        Me.txtfailureRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtfailureRemark.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfailureRemark.Location = New System.Drawing.Point(16, 200)
        Me.txtfailureRemark.Multiline = True
        Me.txtfailureRemark.Name = "txtfailureRemark"
        Me.txtfailureRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtfailureRemark.Size = New System.Drawing.Size(328, 48)
        Me.txtfailureRemark.TabIndex = 165
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.Location = New System.Drawing.Point(16, 176)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(69, 16)
        Me.lblComment.TabIndex = 164
        Me.lblComment.Text = "Comment"
        '
        'rtbNewFailure
        '
        Me.rtbNewFailure.AutoSize = True
        Me.rtbNewFailure.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.rtbNewFailure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbNewFailure.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbNewFailure.ForeColor = System.Drawing.Color.SteelBlue
        Me.rtbNewFailure.Location = New System.Drawing.Point(64, 24)
        Me.rtbNewFailure.Name = "rtbNewFailure"
        Me.rtbNewFailure.Size = New System.Drawing.Size(600, 40)
        Me.rtbNewFailure.TabIndex = 202
        Me.rtbNewFailure.Text = "Enter Failure information and remark if applicable. When finish click ""Add"" butto" & _
            "n to go back to main debug screen"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 201
        Me.PictureBox1.TabStop = False
        '
        'cmdback2
        '
        Me.cmdback2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdback2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdback2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdback2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdback2.ImageIndex = 8
        Me.cmdback2.ImageList = Me.imgs
        Me.cmdback2.Location = New System.Drawing.Point(584, 328)
        Me.cmdback2.Name = "cmdback2"
        Me.cmdback2.Size = New System.Drawing.Size(104, 24)
        Me.cmdback2.TabIndex = 167
        Me.cmdback2.Text = "Back"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.ImageIndex = 2
        Me.cmdAdd.ImageList = Me.imgs
        Me.cmdAdd.Location = New System.Drawing.Point(448, 328)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(104, 24)
        Me.cmdAdd.TabIndex = 166
        Me.cmdAdd.Text = "Add"
        '
        'pnlTestDetail
        '
        Me.pnlTestDetail.AutoScroll = True
        Me.pnlTestDetail.Controls.Add(Me.lvwTestDetail)
        Me.pnlTestDetail.Controls.Add(Me.lblDebuggedFailure)
        Me.pnlTestDetail.Controls.Add(Me.picDebuggedFailure)
        Me.pnlTestDetail.Controls.Add(Me.cmdRemoveFailure)
        Me.pnlTestDetail.Controls.Add(Me.lblNewFailure)
        Me.pnlTestDetail.Controls.Add(Me.picNewFailure)
        Me.pnlTestDetail.Controls.Add(Me.cmdAddFailure)
        Me.pnlTestDetail.Controls.Add(Me.GroupBox2)
        Me.pnlTestDetail.Controls.Add(Me.lvwDefect)
        Me.pnlTestDetail.Controls.Add(Me.lvwOldDefect)
        Me.pnlTestDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTestDetail.Location = New System.Drawing.Point(0, 0)
        Me.pnlTestDetail.Name = "pnlTestDetail"
        Me.pnlTestDetail.Size = New System.Drawing.Size(768, 656)
        Me.pnlTestDetail.TabIndex = 201
        '
        'lvwTestDetail
        '
        Me.lvwTestDetail.BackColor = System.Drawing.SystemColors.Window
        Me.lvwTestDetail.CheckBoxes = True
        Me.lvwTestDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFailure, Me.colFailureRemark, Me.colValue, Me.colHiLim, Me.colLoLim, Me.colName, Me.colRule})
        Me.lvwTestDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwTestDetail.FullRowSelect = True
        Me.lvwTestDetail.GridLines = True
        Me.lvwTestDetail.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTestDetail.Location = New System.Drawing.Point(32, 104)
        Me.lvwTestDetail.MultiSelect = False
        Me.lvwTestDetail.Name = "lvwTestDetail"
        Me.lvwTestDetail.Size = New System.Drawing.Size(704, 120)
        Me.lvwTestDetail.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwTestDetail.TabIndex = 199
        Me.lvwTestDetail.UseCompatibleStateImageBehavior = False
        Me.lvwTestDetail.View = System.Windows.Forms.View.Details
        '
        'colFailure
        '
        Me.colFailure.Text = "Failure"
        Me.colFailure.Width = 218
        '
        'colFailureRemark
        '
        Me.colFailureRemark.Text = "Remarks"
        Me.colFailureRemark.Width = 184
        '
        'colValue
        '
        Me.colValue.Text = "Value"
        '
        'colHiLim
        '
        Me.colHiLim.Text = "HiLim"
        Me.colHiLim.Width = 57
        '
        'colLoLim
        '
        Me.colLoLim.Text = "LoLim"
        '
        'colName
        '
        Me.colName.Text = "Name"
        '
        'colRule
        '
        Me.colRule.Text = "Rule"
        '
        'lblDebuggedFailure
        '
        Me.lblDebuggedFailure.AutoSize = True
        Me.lblDebuggedFailure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebuggedFailure.ForeColor = System.Drawing.Color.Black
        Me.lblDebuggedFailure.Location = New System.Drawing.Point(56, 256)
        Me.lblDebuggedFailure.Name = "lblDebuggedFailure"
        Me.lblDebuggedFailure.Size = New System.Drawing.Size(121, 16)
        Me.lblDebuggedFailure.TabIndex = 208
        Me.lblDebuggedFailure.Text = "Debugged Failure"
        '
        'picDebuggedFailure
        '
        Me.picDebuggedFailure.BackColor = System.Drawing.Color.AliceBlue
        Me.picDebuggedFailure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picDebuggedFailure.Location = New System.Drawing.Point(32, 256)
        Me.picDebuggedFailure.Name = "picDebuggedFailure"
        Me.picDebuggedFailure.Size = New System.Drawing.Size(16, 16)
        Me.picDebuggedFailure.TabIndex = 207
        Me.picDebuggedFailure.TabStop = False
        '
        'cmdRemoveFailure
        '
        Me.cmdRemoveFailure.Enabled = False
        Me.cmdRemoveFailure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveFailure.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveFailure.Image = CType(resources.GetObject("cmdRemoveFailure.Image"), System.Drawing.Image)
        Me.cmdRemoveFailure.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRemoveFailure.Location = New System.Drawing.Point(608, 224)
        Me.cmdRemoveFailure.Name = "cmdRemoveFailure"
        Me.cmdRemoveFailure.Size = New System.Drawing.Size(128, 24)
        Me.cmdRemoveFailure.TabIndex = 1
        Me.cmdRemoveFailure.Text = "Remove Failure"
        '
        'lblNewFailure
        '
        Me.lblNewFailure.AutoSize = True
        Me.lblNewFailure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewFailure.ForeColor = System.Drawing.Color.Black
        Me.lblNewFailure.Location = New System.Drawing.Point(56, 224)
        Me.lblNewFailure.Name = "lblNewFailure"
        Me.lblNewFailure.Size = New System.Drawing.Size(130, 16)
        Me.lblNewFailure.TabIndex = 204
        Me.lblNewFailure.Text = "New Added Failure"
        '
        'picNewFailure
        '
        Me.picNewFailure.BackColor = System.Drawing.Color.LemonChiffon
        Me.picNewFailure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picNewFailure.Location = New System.Drawing.Point(32, 224)
        Me.picNewFailure.Name = "picNewFailure"
        Me.picNewFailure.Size = New System.Drawing.Size(16, 16)
        Me.picNewFailure.TabIndex = 203
        Me.picNewFailure.TabStop = False
        '
        'cmdAddFailure
        '
        Me.cmdAddFailure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddFailure.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddFailure.Image = CType(resources.GetObject("cmdAddFailure.Image"), System.Drawing.Image)
        Me.cmdAddFailure.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddFailure.Location = New System.Drawing.Point(472, 224)
        Me.cmdAddFailure.Name = "cmdAddFailure"
        Me.cmdAddFailure.Size = New System.Drawing.Size(120, 24)
        Me.cmdAddFailure.TabIndex = 0
        Me.cmdAddFailure.Text = "Add Failure"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTestedTime)
        Me.GroupBox2.Controls.Add(Me.txtTestedTime)
        Me.GroupBox2.Controls.Add(Me.txtStation)
        Me.GroupBox2.Controls.Add(Me.txtEmployee)
        Me.GroupBox2.Controls.Add(Me.lblEmployee)
        Me.GroupBox2.Controls.Add(Me.lblStation)
        Me.GroupBox2.Controls.Add(Me.PictureBox4)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(32, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(704, 64)
        Me.GroupBox2.TabIndex = 202
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "        Test Information"
        '
        'lblTestedTime
        '
        Me.lblTestedTime.AutoSize = True
        Me.lblTestedTime.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestedTime.Location = New System.Drawing.Point(464, 16)
        Me.lblTestedTime.Name = "lblTestedTime"
        Me.lblTestedTime.Size = New System.Drawing.Size(90, 16)
        Me.lblTestedTime.TabIndex = 201
        Me.lblTestedTime.Text = "Tested Time"
        '
        'txtTestedTime
        '
        Me.txtTestedTime.AutoSize = True
        Me.txtTestedTime.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTestedTime.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtTestedTime.Location = New System.Drawing.Point(464, 40)
        Me.txtTestedTime.Name = "txtTestedTime"
        Me.txtTestedTime.Size = New System.Drawing.Size(0, 16)
        Me.txtTestedTime.TabIndex = 200
        '
        'txtStation
        '
        Me.txtStation.AutoSize = True
        Me.txtStation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStation.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtStation.Location = New System.Drawing.Point(56, 40)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(0, 16)
        Me.txtStation.TabIndex = 199
        '
        'txtEmployee
        '
        Me.txtEmployee.AutoSize = True
        Me.txtEmployee.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmployee.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtEmployee.Location = New System.Drawing.Point(256, 40)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.Size = New System.Drawing.Size(0, 16)
        Me.txtEmployee.TabIndex = 198
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStation.Location = New System.Drawing.Point(56, 16)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.Size = New System.Drawing.Size(56, 16)
        Me.lblStation.TabIndex = 196
        Me.lblStation.Text = "Station"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(8, -3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox4.TabIndex = 199
        Me.PictureBox4.TabStop = False
        '
        'lvwDefect
        '
        Me.lvwDefect.BackColor = System.Drawing.Color.GhostWhite
        Me.lvwDefect.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDebugedFailure, Me.colDefect, Me.colReworkAction, Me.colPartNumber, Me.colLocation, Me.colRemark, Me.colIndex})
        Me.lvwDefect.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwDefect.FullRowSelect = True
        Me.lvwDefect.GridLines = True
        Me.lvwDefect.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDefect.Location = New System.Drawing.Point(32, 288)
        Me.lvwDefect.Name = "lvwDefect"
        Me.lvwDefect.Size = New System.Drawing.Size(704, 240)
        Me.lvwDefect.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwDefect.TabIndex = 201
        Me.lvwDefect.UseCompatibleStateImageBehavior = False
        Me.lvwDefect.View = System.Windows.Forms.View.Details
        '
        'colDebugedFailure
        '
        Me.colDebugedFailure.Text = "Failure"
        Me.colDebugedFailure.Width = 119
        '
        'colDefect
        '
        Me.colDefect.Text = "Defect"
        Me.colDefect.Width = 121
        '
        'colReworkAction
        '
        Me.colReworkAction.Text = "Rework Action"
        Me.colReworkAction.Width = 123
        '
        'colPartNumber
        '
        Me.colPartNumber.Text = "Part"
        Me.colPartNumber.Width = 90
        '
        'colLocation
        '
        Me.colLocation.Text = "Ref Designator"
        Me.colLocation.Width = 110
        '
        'colRemark
        '
        Me.colRemark.Text = "Remark"
        Me.colRemark.Width = 137
        '
        'colIndex
        '
        Me.colIndex.Text = ""
        Me.colIndex.Width = 0
        '
        'lvwOldDefect
        '
        Me.lvwOldDefect.BackColor = System.Drawing.Color.White
        Me.lvwOldDefect.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colOldDefect, Me.colOldPart, Me.colOldLocation, Me.colOldRemark})
        Me.lvwOldDefect.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwOldDefect.FullRowSelect = True
        Me.lvwOldDefect.GridLines = True
        Me.lvwOldDefect.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwOldDefect.Location = New System.Drawing.Point(32, 96)
        Me.lvwOldDefect.Name = "lvwOldDefect"
        Me.lvwOldDefect.Size = New System.Drawing.Size(704, 152)
        Me.lvwOldDefect.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwOldDefect.TabIndex = 205
        Me.lvwOldDefect.UseCompatibleStateImageBehavior = False
        Me.lvwOldDefect.View = System.Windows.Forms.View.Details
        Me.lvwOldDefect.Visible = False
        '
        'colOldDefect
        '
        Me.colOldDefect.Text = "Defect"
        Me.colOldDefect.Width = 126
        '
        'colOldPart
        '
        Me.colOldPart.Text = "Part Number"
        Me.colOldPart.Width = 217
        '
        'colOldLocation
        '
        Me.colOldLocation.Text = "Ref Designator"
        Me.colOldLocation.Width = 184
        '
        'colOldRemark
        '
        Me.colOldRemark.Text = "Remark"
        Me.colOldRemark.Width = 172
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployee.Location = New System.Drawing.Point(256, 16)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(70, 19)
        Me.lblEmployee.TabIndex = 197
        Me.lblEmployee.Text = "Employee"
        '
        'cmdHome
        '
        Me.cmdHome.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdHome.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHome.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHome.ImageIndex = 8
        Me.cmdHome.ImageList = Me.imgs
        Me.cmdHome.Location = New System.Drawing.Point(-200, 0)
        Me.cmdHome.Name = "cmdHome"
        Me.cmdHome.Size = New System.Drawing.Size(104, 24)
        Me.cmdHome.TabIndex = 0
        Me.cmdHome.Text = "Back"
        Me.cmdHome.Visible = False
        '
        'cmdScrap
        '
        Me.cmdScrap.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdScrap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdScrap.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScrap.Image = CType(resources.GetObject("cmdScrap.Image"), System.Drawing.Image)
        Me.cmdScrap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdScrap.Location = New System.Drawing.Point(-96, 0)
        Me.cmdScrap.Name = "cmdScrap"
        Me.cmdScrap.Size = New System.Drawing.Size(104, 24)
        Me.cmdScrap.TabIndex = 1
        Me.cmdScrap.Text = "Scrap"
        '
        'cmdDebug
        '
        Me.cmdDebug.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdDebug.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDebug.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDebug.Image = CType(resources.GetObject("cmdDebug.Image"), System.Drawing.Image)
        Me.cmdDebug.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDebug.Location = New System.Drawing.Point(8, 0)
        Me.cmdDebug.Name = "cmdDebug"
        Me.cmdDebug.Size = New System.Drawing.Size(104, 24)
        Me.cmdDebug.TabIndex = 2
        Me.cmdDebug.Text = "Debug"
        '
        'cmdComplete
        '
        Me.cmdComplete.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdComplete.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComplete.Image = CType(resources.GetObject("cmdComplete.Image"), System.Drawing.Image)
        Me.cmdComplete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComplete.Location = New System.Drawing.Point(112, 0)
        Me.cmdComplete.Name = "cmdComplete"
        Me.cmdComplete.Size = New System.Drawing.Size(104, 24)
        Me.cmdComplete.TabIndex = 3
        Me.cmdComplete.Text = "Complete"
        '
        'pnlDefect
        '
        Me.pnlDefect.AutoScroll = True
        Me.pnlDefect.Controls.Add(Me.gbxTestInfor)
        Me.pnlDefect.Controls.Add(Me.cboManDesc)
        Me.pnlDefect.Controls.Add(Me.lblManPartNo)
        Me.pnlDefect.Controls.Add(Me.lblManDesc)
        Me.pnlDefect.Controls.Add(Me.cboManPartNo)
        Me.pnlDefect.Controls.Add(Me.gbxDefect)
        Me.pnlDefect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDefect.Location = New System.Drawing.Point(0, 0)
        Me.pnlDefect.Name = "pnlDefect"
        Me.pnlDefect.Size = New System.Drawing.Size(768, 656)
        Me.pnlDefect.TabIndex = 202
        '
        'gbxTestInfor
        '
        Me.gbxTestInfor.Controls.Add(Me.rtbFailure)
        Me.gbxTestInfor.Controls.Add(Me.lblDisplayFailure)
        Me.gbxTestInfor.Controls.Add(Me.lblDefectTime)
        Me.gbxTestInfor.Controls.Add(Me.txtDefectTime)
        Me.gbxTestInfor.Controls.Add(Me.txtDefectStation)
        Me.gbxTestInfor.Controls.Add(Me.txtDefectEmployee)
        Me.gbxTestInfor.Controls.Add(Me.lblDefectEmployee)
        Me.gbxTestInfor.Controls.Add(Me.lblDefectStation)
        Me.gbxTestInfor.Controls.Add(Me.PictureBox3)
        Me.gbxTestInfor.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxTestInfor.ForeColor = System.Drawing.Color.Black
        Me.gbxTestInfor.Location = New System.Drawing.Point(40, 4)
        Me.gbxTestInfor.Name = "gbxTestInfor"
        Me.gbxTestInfor.Size = New System.Drawing.Size(704, 80)
        Me.gbxTestInfor.TabIndex = 205
        Me.gbxTestInfor.TabStop = False
        Me.gbxTestInfor.Text = "        Test Information"
        '
        'rtbFailure
        '
        Me.rtbFailure.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.rtbFailure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbFailure.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbFailure.ForeColor = System.Drawing.Color.Crimson
        Me.rtbFailure.Location = New System.Drawing.Point(136, 48)
        Me.rtbFailure.Name = "rtbFailure"
        Me.rtbFailure.ReadOnly = True
        Me.rtbFailure.Size = New System.Drawing.Size(560, 24)
        Me.rtbFailure.TabIndex = 204
        Me.rtbFailure.Text = ""
        '
        'lblDisplayFailure
        '
        Me.lblDisplayFailure.AutoSize = True
        Me.lblDisplayFailure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayFailure.Location = New System.Drawing.Point(48, 48)
        Me.lblDisplayFailure.Name = "lblDisplayFailure"
        Me.lblDisplayFailure.Size = New System.Drawing.Size(79, 16)
        Me.lblDisplayFailure.TabIndex = 202
        Me.lblDisplayFailure.Text = "Failure List"
        '
        'lblDefectTime
        '
        Me.lblDefectTime.AutoSize = True
        Me.lblDefectTime.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectTime.Location = New System.Drawing.Point(400, 16)
        Me.lblDefectTime.Name = "lblDefectTime"
        Me.lblDefectTime.Size = New System.Drawing.Size(90, 16)
        Me.lblDefectTime.TabIndex = 201
        Me.lblDefectTime.Text = "Tested Time"
        '
        'txtDefectTime
        '
        Me.txtDefectTime.AutoSize = True
        Me.txtDefectTime.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefectTime.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtDefectTime.Location = New System.Drawing.Point(488, 16)
        Me.txtDefectTime.Name = "txtDefectTime"
        Me.txtDefectTime.Size = New System.Drawing.Size(0, 16)
        Me.txtDefectTime.TabIndex = 200
        '
        'txtDefectStation
        '
        Me.txtDefectStation.AutoSize = True
        Me.txtDefectStation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefectStation.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtDefectStation.Location = New System.Drawing.Point(104, 16)
        Me.txtDefectStation.Name = "txtDefectStation"
        Me.txtDefectStation.Size = New System.Drawing.Size(0, 16)
        Me.txtDefectStation.TabIndex = 199
        '
        'txtDefectEmployee
        '
        Me.txtDefectEmployee.AutoSize = True
        Me.txtDefectEmployee.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefectEmployee.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtDefectEmployee.Location = New System.Drawing.Point(304, 16)
        Me.txtDefectEmployee.Name = "txtDefectEmployee"
        Me.txtDefectEmployee.Size = New System.Drawing.Size(0, 16)
        Me.txtDefectEmployee.TabIndex = 198
        '
        'lblDefectEmployee
        '
        Me.lblDefectEmployee.AutoSize = True
        Me.lblDefectEmployee.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectEmployee.Location = New System.Drawing.Point(224, 16)
        Me.lblDefectEmployee.Name = "lblDefectEmployee"
        Me.lblDefectEmployee.Size = New System.Drawing.Size(70, 16)
        Me.lblDefectEmployee.TabIndex = 197
        Me.lblDefectEmployee.Text = "Employee"
        '
        'lblDefectStation
        '
        Me.lblDefectStation.AutoSize = True
        Me.lblDefectStation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectStation.Location = New System.Drawing.Point(48, 16)
        Me.lblDefectStation.Name = "lblDefectStation"
        Me.lblDefectStation.Size = New System.Drawing.Size(56, 16)
        Me.lblDefectStation.TabIndex = 196
        Me.lblDefectStation.Text = "Station"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(8, -3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox3.TabIndex = 199
        Me.PictureBox3.TabStop = False
        '
        'cboManDesc
        '
        Me.cboManDesc.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboManDesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboManDesc.Enabled = False
        Me.cboManDesc.Location = New System.Drawing.Point(4, 593)
        Me.cboManDesc.Name = "cboManDesc"
        Me.cboManDesc.Size = New System.Drawing.Size(280, 24)
        Me.cboManDesc.TabIndex = 219
        Me.cboManDesc.Visible = False
        '
        'lblManPartNo
        '
        Me.lblManPartNo.AutoSize = True
        Me.lblManPartNo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManPartNo.Location = New System.Drawing.Point(4, 513)
        Me.lblManPartNo.Name = "lblManPartNo"
        Me.lblManPartNo.Size = New System.Drawing.Size(155, 16)
        Me.lblManPartNo.TabIndex = 215
        Me.lblManPartNo.Text = "Manufacturer Part No."
        '
        'lblManDesc
        '
        Me.lblManDesc.AutoSize = True
        Me.lblManDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManDesc.Location = New System.Drawing.Point(4, 569)
        Me.lblManDesc.Name = "lblManDesc"
        Me.lblManDesc.Size = New System.Drawing.Size(138, 16)
        Me.lblManDesc.TabIndex = 217
        Me.lblManDesc.Text = "Manufacturer Desc."
        '
        'cboManPartNo
        '
        Me.cboManPartNo.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboManPartNo.Location = New System.Drawing.Point(4, 537)
        Me.cboManPartNo.Name = "cboManPartNo"
        Me.cboManPartNo.Size = New System.Drawing.Size(280, 26)
        Me.cboManPartNo.TabIndex = 218
        '
        'gbxDefect
        '
        Me.gbxDefect.Controls.Add(Me.cmdMacroSetting)
        Me.gbxDefect.Controls.Add(Me.btnComponentChanged)
        Me.gbxDefect.Controls.Add(Me.lblDefectType)
        Me.gbxDefect.Controls.Add(Me.cboDefectType)
        Me.gbxDefect.Controls.Add(Me.btnUnitCompChanged)
        Me.gbxDefect.Controls.Add(Me.cmdCriticalComponent)
        Me.gbxDefect.Controls.Add(Me.txtReworkDesc)
        Me.gbxDefect.Controls.Add(Me.RbRefDesignator)
        Me.gbxDefect.Controls.Add(Me.RbPartNumber)
        Me.gbxDefect.Controls.Add(Me.txtPartDesc)
        Me.gbxDefect.Controls.Add(Me.GroupBox4)
        Me.gbxDefect.Controls.Add(Me.cboPart)
        Me.gbxDefect.Controls.Add(Me.txtRepairAction)
        Me.gbxDefect.Controls.Add(Me.txtDefect)
        Me.gbxDefect.Controls.Add(Me.cmdGetRepairAction)
        Me.gbxDefect.Controls.Add(Me.cmdGetDefect)
        Me.gbxDefect.Controls.Add(Me.lblRepair)
        Me.gbxDefect.Controls.Add(Me.PictureBox6)
        Me.gbxDefect.Controls.Add(Me.cboDefectLoc)
        Me.gbxDefect.Controls.Add(Me.rtbDefect)
        Me.gbxDefect.Controls.Add(Me.PictureBox5)
        Me.gbxDefect.Controls.Add(Me.txtDesc)
        Me.gbxDefect.Controls.Add(Me.lblDescription)
        Me.gbxDefect.Controls.Add(Me.lblPart)
        Me.gbxDefect.Controls.Add(Me.lblDefect)
        Me.gbxDefect.Controls.Add(Me.txtDefectRemark)
        Me.gbxDefect.Controls.Add(Me.lblDefectRemark)
        Me.gbxDefect.Controls.Add(Me.lblDefectLoc)
        Me.gbxDefect.Controls.Add(Me.cmdAddDefect)
        Me.gbxDefect.Controls.Add(Me.cmdBack)
        Me.gbxDefect.Controls.Add(Me.tvwDefectList)
        Me.gbxDefect.Controls.Add(Me.cmdDefect)
        Me.gbxDefect.Controls.Add(Me.tvwRepairAction)
        Me.gbxDefect.Controls.Add(Me.cmdRepairAction)
        Me.gbxDefect.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxDefect.Location = New System.Drawing.Point(40, 84)
        Me.gbxDefect.Name = "gbxDefect"
        Me.gbxDefect.Size = New System.Drawing.Size(704, 492)
        Me.gbxDefect.TabIndex = 0
        Me.gbxDefect.TabStop = False
        '
        'cmdMacroSetting
        '
        Me.cmdMacroSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMacroSetting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMacroSetting.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdMacroSetting.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMacroSetting.ImageIndex = 2
        Me.cmdMacroSetting.ImageList = Me.imgs
        Me.cmdMacroSetting.Location = New System.Drawing.Point(366, 450)
        Me.cmdMacroSetting.Name = "cmdMacroSetting"
        Me.cmdMacroSetting.Size = New System.Drawing.Size(104, 24)
        Me.cmdMacroSetting.TabIndex = 235
        Me.cmdMacroSetting.Text = "Macro Setting"
        Me.cmdMacroSetting.Visible = False
        '
        'btnComponentChanged
        '
        Me.btnComponentChanged.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComponentChanged.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComponentChanged.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnComponentChanged.ImageIndex = 0
        Me.btnComponentChanged.ImageList = Me.ImageList1
        Me.btnComponentChanged.Location = New System.Drawing.Point(558, 372)
        Me.btnComponentChanged.Name = "btnComponentChanged"
        Me.btnComponentChanged.Size = New System.Drawing.Size(113, 39)
        Me.btnComponentChanged.TabIndex = 234
        Me.btnComponentChanged.Text = "Component Change"
        '
        'lblDefectType
        '
        Me.lblDefectType.AutoSize = True
        Me.lblDefectType.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectType.Location = New System.Drawing.Point(389, 40)
        Me.lblDefectType.Name = "lblDefectType"
        Me.lblDefectType.Size = New System.Drawing.Size(90, 16)
        Me.lblDefectType.TabIndex = 232
        Me.lblDefectType.Text = "Defect Type"
        '
        'cboDefectType
        '
        Me.cboDefectType.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboDefectType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefectType.Location = New System.Drawing.Point(485, 40)
        Me.cboDefectType.Name = "cboDefectType"
        Me.cboDefectType.Size = New System.Drawing.Size(186, 22)
        Me.cboDefectType.Sorted = True
        Me.cboDefectType.TabIndex = 231
        '
        'btnUnitCompChanged
        '
        Me.btnUnitCompChanged.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnitCompChanged.Location = New System.Drawing.Point(271, 204)
        Me.btnUnitCompChanged.Name = "btnUnitCompChanged"
        Me.btnUnitCompChanged.Size = New System.Drawing.Size(97, 23)
        Me.btnUnitCompChanged.TabIndex = 230
        Me.btnUnitCompChanged.Text = "Component"
        Me.btnUnitCompChanged.UseVisualStyleBackColor = True
        Me.btnUnitCompChanged.Visible = False
        '
        'cmdCriticalComponent
        '
        Me.cmdCriticalComponent.BackColor = System.Drawing.Color.Red
        Me.cmdCriticalComponent.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCriticalComponent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCriticalComponent.ForeColor = System.Drawing.Color.White
        Me.cmdCriticalComponent.Image = CType(resources.GetObject("cmdCriticalComponent.Image"), System.Drawing.Image)
        Me.cmdCriticalComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCriticalComponent.Location = New System.Drawing.Point(392, 71)
        Me.cmdCriticalComponent.Name = "cmdCriticalComponent"
        Me.cmdCriticalComponent.Size = New System.Drawing.Size(280, 24)
        Me.cmdCriticalComponent.TabIndex = 223
        Me.cmdCriticalComponent.Text = "CRITICAL COMPONENT INFORMATION"
        Me.cmdCriticalComponent.UseVisualStyleBackColor = False
        Me.cmdCriticalComponent.Visible = False
        '
        'txtReworkDesc
        '
        Me.txtReworkDesc.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtReworkDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReworkDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReworkDesc.Location = New System.Drawing.Point(32, 331)
        Me.txtReworkDesc.Name = "txtReworkDesc"
        Me.txtReworkDesc.Size = New System.Drawing.Size(328, 16)
        Me.txtReworkDesc.TabIndex = 229
        '
        'RbRefDesignator
        '
        Me.RbRefDesignator.AutoSize = True
        Me.RbRefDesignator.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbRefDesignator.Location = New System.Drawing.Point(201, 127)
        Me.RbRefDesignator.Name = "RbRefDesignator"
        Me.RbRefDesignator.Size = New System.Drawing.Size(173, 20)
        Me.RbRefDesignator.TabIndex = 228
        Me.RbRefDesignator.Text = "Load All RefDesignator"
        Me.RbRefDesignator.UseVisualStyleBackColor = True
        '
        'RbPartNumber
        '
        Me.RbPartNumber.AutoSize = True
        Me.RbPartNumber.Checked = True
        Me.RbPartNumber.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbPartNumber.Location = New System.Drawing.Point(32, 127)
        Me.RbPartNumber.Name = "RbPartNumber"
        Me.RbPartNumber.Size = New System.Drawing.Size(163, 20)
        Me.RbPartNumber.TabIndex = 227
        Me.RbPartNumber.TabStop = True
        Me.RbPartNumber.Text = "Load All Part Number"
        Me.RbPartNumber.UseVisualStyleBackColor = True
        '
        'txtPartDesc
        '
        Me.txtPartDesc.AutoSize = True
        Me.txtPartDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartDesc.Location = New System.Drawing.Point(31, 256)
        Me.txtPartDesc.Name = "txtPartDesc"
        Me.txtPartDesc.Size = New System.Drawing.Size(0, 16)
        Me.txtPartDesc.TabIndex = 226
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboAlternatePart)
        Me.GroupBox4.Controls.Add(Me.lblAlternatePart)
        Me.GroupBox4.Controls.Add(Me.txtDateCode)
        Me.GroupBox4.Controls.Add(Me.lblDateCode)
        Me.GroupBox4.Controls.Add(Me.txtSupplier)
        Me.GroupBox4.Controls.Add(Me.lblSupplier)
        Me.GroupBox4.Controls.Add(Me.txtLotCode)
        Me.GroupBox4.Controls.Add(Me.lblLotCode)
        Me.GroupBox4.Location = New System.Drawing.Point(391, 94)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 265)
        Me.GroupBox4.TabIndex = 221
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Visible = False
        '
        'cboAlternatePart
        '
        Me.cboAlternatePart.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboAlternatePart.Location = New System.Drawing.Point(12, 223)
        Me.cboAlternatePart.Name = "cboAlternatePart"
        Me.cboAlternatePart.Size = New System.Drawing.Size(256, 24)
        Me.cboAlternatePart.TabIndex = 230
        '
        'lblAlternatePart
        '
        Me.lblAlternatePart.AutoSize = True
        Me.lblAlternatePart.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lblAlternatePart.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlternatePart.Location = New System.Drawing.Point(12, 197)
        Me.lblAlternatePart.Name = "lblAlternatePart"
        Me.lblAlternatePart.Size = New System.Drawing.Size(89, 16)
        Me.lblAlternatePart.TabIndex = 200
        Me.lblAlternatePart.Text = "Part Number"
        '
        'txtDateCode
        '
        Me.txtDateCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateCode.Location = New System.Drawing.Point(12, 160)
        Me.txtDateCode.Name = "txtDateCode"
        Me.txtDateCode.Size = New System.Drawing.Size(256, 23)
        Me.txtDateCode.TabIndex = 199
        Me.txtDateCode.Tag = ""
        '
        'lblDateCode
        '
        Me.lblDateCode.AutoSize = True
        Me.lblDateCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lblDateCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateCode.Location = New System.Drawing.Point(12, 136)
        Me.lblDateCode.Name = "lblDateCode"
        Me.lblDateCode.Size = New System.Drawing.Size(146, 16)
        Me.lblDateCode.TabIndex = 198
        Me.lblDateCode.Text = "Date Code (optional)"
        '
        'txtSupplier
        '
        Me.txtSupplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSupplier.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupplier.Location = New System.Drawing.Point(12, 96)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(256, 23)
        Me.txtSupplier.TabIndex = 197
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lblSupplier.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.ForeColor = System.Drawing.Color.Black
        Me.lblSupplier.Location = New System.Drawing.Point(12, 72)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(60, 16)
        Me.lblSupplier.TabIndex = 196
        Me.lblSupplier.Text = "Supplier"
        '
        'txtLotCode
        '
        Me.txtLotCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLotCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotCode.Location = New System.Drawing.Point(12, 40)
        Me.txtLotCode.Name = "txtLotCode"
        Me.txtLotCode.Size = New System.Drawing.Size(256, 23)
        Me.txtLotCode.TabIndex = 195
        '
        'lblLotCode
        '
        Me.lblLotCode.AutoSize = True
        Me.lblLotCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lblLotCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLotCode.ForeColor = System.Drawing.Color.Black
        Me.lblLotCode.Location = New System.Drawing.Point(12, 16)
        Me.lblLotCode.Name = "lblLotCode"
        Me.lblLotCode.Size = New System.Drawing.Size(67, 16)
        Me.lblLotCode.TabIndex = 194
        Me.lblLotCode.Text = "Lot Code"
        '
        'cboPart
        '
        Me.cboPart.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboPart.Location = New System.Drawing.Point(32, 229)
        Me.cboPart.Name = "cboPart"
        Me.cboPart.Size = New System.Drawing.Size(336, 24)
        Me.cboPart.TabIndex = 193
        '
        'txtRepairAction
        '
        Me.txtRepairAction.BackColor = System.Drawing.SystemColors.Window
        Me.txtRepairAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRepairAction.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepairAction.Location = New System.Drawing.Point(32, 299)
        Me.txtRepairAction.Name = "txtRepairAction"
        Me.txtRepairAction.Size = New System.Drawing.Size(280, 24)
        Me.txtRepairAction.TabIndex = 201
        '
        'txtDefect
        '
        Me.txtDefect.BackColor = System.Drawing.SystemColors.Window
        Me.txtDefect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefect.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefect.Location = New System.Drawing.Point(32, 71)
        Me.txtDefect.Name = "txtDefect"
        Me.txtDefect.Size = New System.Drawing.Size(280, 24)
        Me.txtDefect.TabIndex = 188
        '
        'cmdGetRepairAction
        '
        Me.cmdGetRepairAction.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdGetRepairAction.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetRepairAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGetRepairAction.Location = New System.Drawing.Point(320, 299)
        Me.cmdGetRepairAction.Name = "cmdGetRepairAction"
        Me.cmdGetRepairAction.Size = New System.Drawing.Size(40, 24)
        Me.cmdGetRepairAction.TabIndex = 202
        Me.cmdGetRepairAction.Text = "Get"
        '
        'cmdGetDefect
        '
        Me.cmdGetDefect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdGetDefect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetDefect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGetDefect.Location = New System.Drawing.Point(320, 71)
        Me.cmdGetDefect.Name = "cmdGetDefect"
        Me.cmdGetDefect.Size = New System.Drawing.Size(40, 24)
        Me.cmdGetDefect.TabIndex = 189
        Me.cmdGetDefect.Text = "Get"
        '
        'lblRepair
        '
        Me.lblRepair.AutoSize = True
        Me.lblRepair.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepair.Location = New System.Drawing.Point(32, 279)
        Me.lblRepair.Name = "lblRepair"
        Me.lblRepair.Size = New System.Drawing.Size(95, 16)
        Me.lblRepair.TabIndex = 200
        Me.lblRepair.Text = "Repair Action"
        '
        'PictureBox6
        '
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox6.Location = New System.Drawing.Point(24, 440)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(664, 4)
        Me.PictureBox6.TabIndex = 202
        Me.PictureBox6.TabStop = False
        '
        'cboDefectLoc
        '
        Me.cboDefectLoc.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboDefectLoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefectLoc.Location = New System.Drawing.Point(32, 179)
        Me.cboDefectLoc.Name = "cboDefectLoc"
        Me.cboDefectLoc.Size = New System.Drawing.Size(336, 22)
        Me.cboDefectLoc.Sorted = True
        Me.cboDefectLoc.TabIndex = 191
        '
        'rtbDefect
        '
        Me.rtbDefect.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.rtbDefect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbDefect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbDefect.ForeColor = System.Drawing.Color.SteelBlue
        Me.rtbDefect.Location = New System.Drawing.Point(64, 11)
        Me.rtbDefect.Name = "rtbDefect"
        Me.rtbDefect.Size = New System.Drawing.Size(600, 32)
        Me.rtbDefect.TabIndex = 200
        Me.rtbDefect.Text = "Enter Defect information for above failure. After that click Add button to get ba" & _
            "ck to Test Detail screen"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(24, 13)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox5.TabIndex = 193
        Me.PictureBox5.TabStop = False
        '
        'txtDesc
        '
        Me.txtDesc.AutoSize = True
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(31, 100)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(0, 16)
        Me.txtDesc.TabIndex = 192
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(280, 101)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(81, 16)
        Me.lblDescription.TabIndex = 191
        Me.lblDescription.Text = "Description"
        Me.lblDescription.Visible = False
        '
        'lblPart
        '
        Me.lblPart.AutoSize = True
        Me.lblPart.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.Location = New System.Drawing.Point(32, 208)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(35, 16)
        Me.lblPart.TabIndex = 192
        Me.lblPart.Text = "Part"
        '
        'lblDefect
        '
        Me.lblDefect.AutoSize = True
        Me.lblDefect.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefect.Location = New System.Drawing.Point(32, 48)
        Me.lblDefect.Name = "lblDefect"
        Me.lblDefect.Size = New System.Drawing.Size(52, 16)
        Me.lblDefect.TabIndex = 187
        Me.lblDefect.Text = "Defect"
        '
        'txtDefectRemark
        '
        Me.txtDefectRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefectRemark.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefectRemark.Location = New System.Drawing.Point(32, 382)
        Me.txtDefectRemark.Multiline = True
        Me.txtDefectRemark.Name = "txtDefectRemark"
        Me.txtDefectRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDefectRemark.Size = New System.Drawing.Size(336, 56)
        Me.txtDefectRemark.TabIndex = 204
        '
        'lblDefectRemark
        '
        Me.lblDefectRemark.AutoSize = True
        Me.lblDefectRemark.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectRemark.Location = New System.Drawing.Point(33, 359)
        Me.lblDefectRemark.Name = "lblDefectRemark"
        Me.lblDefectRemark.Size = New System.Drawing.Size(69, 16)
        Me.lblDefectRemark.TabIndex = 203
        Me.lblDefectRemark.Text = "Comment"
        '
        'lblDefectLoc
        '
        Me.lblDefectLoc.AutoSize = True
        Me.lblDefectLoc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectLoc.Location = New System.Drawing.Point(32, 158)
        Me.lblDefectLoc.Name = "lblDefectLoc"
        Me.lblDefectLoc.Size = New System.Drawing.Size(64, 16)
        Me.lblDefectLoc.TabIndex = 190
        Me.lblDefectLoc.Text = "Location"
        '
        'cmdAddDefect
        '
        Me.cmdAddDefect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddDefect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddDefect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddDefect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddDefect.ImageIndex = 2
        Me.cmdAddDefect.ImageList = Me.imgs
        Me.cmdAddDefect.Location = New System.Drawing.Point(474, 450)
        Me.cmdAddDefect.Name = "cmdAddDefect"
        Me.cmdAddDefect.Size = New System.Drawing.Size(104, 24)
        Me.cmdAddDefect.TabIndex = 205
        Me.cmdAddDefect.Text = "Add"
        '
        'cmdBack
        '
        Me.cmdBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBack.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.ImageIndex = 8
        Me.cmdBack.ImageList = Me.imgs
        Me.cmdBack.Location = New System.Drawing.Point(584, 450)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(104, 24)
        Me.cmdBack.TabIndex = 206
        Me.cmdBack.Text = "Back"
        '
        'tvwDefectList
        '
        Me.tvwDefectList.BackColor = System.Drawing.SystemColors.Window
        Me.tvwDefectList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwDefectList.ImageIndex = 0
        Me.tvwDefectList.ImageList = Me.ImageList1
        Me.tvwDefectList.Location = New System.Drawing.Point(391, 94)
        Me.tvwDefectList.Name = "tvwDefectList"
        TreeNode8.Name = ""
        TreeNode8.Text = "Node1"
        TreeNode9.Name = ""
        TreeNode9.Text = "Node0"
        Me.tvwDefectList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode9})
        Me.tvwDefectList.SelectedImageIndex = 0
        Me.tvwDefectList.Size = New System.Drawing.Size(280, 265)
        Me.tvwDefectList.TabIndex = 0
        '
        'cmdDefect
        '
        Me.cmdDefect.BackColor = System.Drawing.Color.CornflowerBlue
        Me.cmdDefect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDefect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefect.ForeColor = System.Drawing.Color.White
        Me.cmdDefect.Image = CType(resources.GetObject("cmdDefect.Image"), System.Drawing.Image)
        Me.cmdDefect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDefect.Location = New System.Drawing.Point(391, 71)
        Me.cmdDefect.Name = "cmdDefect"
        Me.cmdDefect.Size = New System.Drawing.Size(280, 24)
        Me.cmdDefect.TabIndex = 203
        Me.cmdDefect.Text = "DEFECT LIST"
        Me.cmdDefect.UseVisualStyleBackColor = False
        '
        'tvwRepairAction
        '
        Me.tvwRepairAction.BackColor = System.Drawing.SystemColors.Window
        Me.tvwRepairAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwRepairAction.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwRepairAction.ImageIndex = 0
        Me.tvwRepairAction.ImageList = Me.ImageList1
        Me.tvwRepairAction.Location = New System.Drawing.Point(391, 94)
        Me.tvwRepairAction.Name = "tvwRepairAction"
        TreeNode10.Name = ""
        TreeNode10.Text = "Node1"
        TreeNode11.Name = ""
        TreeNode11.Text = "Node0"
        Me.tvwRepairAction.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode11})
        Me.tvwRepairAction.SelectedImageIndex = 0
        Me.tvwRepairAction.Size = New System.Drawing.Size(280, 265)
        Me.tvwRepairAction.TabIndex = 206
        '
        'cmdRepairAction
        '
        Me.cmdRepairAction.BackColor = System.Drawing.Color.LimeGreen
        Me.cmdRepairAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRepairAction.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRepairAction.ForeColor = System.Drawing.Color.White
        Me.cmdRepairAction.Image = CType(resources.GetObject("cmdRepairAction.Image"), System.Drawing.Image)
        Me.cmdRepairAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRepairAction.Location = New System.Drawing.Point(391, 71)
        Me.cmdRepairAction.Name = "cmdRepairAction"
        Me.cmdRepairAction.Size = New System.Drawing.Size(280, 24)
        Me.cmdRepairAction.TabIndex = 207
        Me.cmdRepairAction.Text = "REPAIR ACTION"
        Me.cmdRepairAction.UseVisualStyleBackColor = False
        '
        'cmdDeassembly
        '
        Me.cmdDeassembly.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdDeassembly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDeassembly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeassembly.Location = New System.Drawing.Point(-304, 0)
        Me.cmdDeassembly.Name = "cmdDeassembly"
        Me.cmdDeassembly.Size = New System.Drawing.Size(104, 24)
        Me.cmdDeassembly.TabIndex = 90
        Me.cmdDeassembly.Text = "Deassembly"
        Me.cmdDeassembly.Visible = False
        '
        'cmdAddFail
        '
        Me.cmdAddFail.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdAddFail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddFail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddFail.Location = New System.Drawing.Point(-408, 0)
        Me.cmdAddFail.Name = "cmdAddFail"
        Me.cmdAddFail.Size = New System.Drawing.Size(104, 24)
        Me.cmdAddFail.TabIndex = 91
        Me.cmdAddFail.Text = "Add Fail Test"
        Me.cmdAddFail.Visible = False
        '
        'cmdMacroFrontSetting
        '
        Me.cmdMacroFrontSetting.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdMacroFrontSetting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMacroFrontSetting.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdMacroFrontSetting.Location = New System.Drawing.Point(-512, 0)
        Me.cmdMacroFrontSetting.Name = "cmdMacroFrontSetting"
        Me.cmdMacroFrontSetting.Size = New System.Drawing.Size(104, 24)
        Me.cmdMacroFrontSetting.TabIndex = 112
        Me.cmdMacroFrontSetting.Text = "Macro Setting"
        Me.cmdMacroFrontSetting.Visible = False
        '
        'frmDebugRepair
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(9, 20)
        Me.ClientSize = New System.Drawing.Size(768, 656)
        Me.Controls.Add(Me.pnlTest)
        Me.Controls.Add(Me.lblDisRepairCount)
        Me.Controls.Add(Me.lblRepairCount)
        Me.Controls.Add(Me.pnlTestDetail)
        Me.Controls.Add(Me.pnlAddFailure)
        Me.Controls.Add(Me.pnlDefect)
        Me.KeyPreview = True
        Me.Name = "frmDebugRepair"
        Me.Controls.SetChildIndex(Me.pnlDefect, 0)
        Me.Controls.SetChildIndex(Me.pnlNextOutGoingUnitState, 0)
        Me.Controls.SetChildIndex(Me.pnlNextOutGoingMaterialUnitStatus, 0)
        Me.Controls.SetChildIndex(Me.pnlAddFailure, 0)
        Me.Controls.SetChildIndex(Me.pnlTestDetail, 0)
        Me.Controls.SetChildIndex(Me.lblHeader, 0)
        Me.Controls.SetChildIndex(Me.lblRepairCount, 0)
        Me.Controls.SetChildIndex(Me.lblDisRepairCount, 0)
        Me.Controls.SetChildIndex(Me.pnlButton, 0)
        Me.Controls.SetChildIndex(Me.pnlTest, 0)
        Me.pnlNextOutGoingMaterialUnitStatus.ResumeLayout(False)
        Me.pnlNextOutGoingMaterialUnitStatus.PerformLayout()
        Me.pnlNextOutGoingUnitState.ResumeLayout(False)
        Me.pnlNextOutGoingUnitState.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.pnlButton.PerformLayout()
        Me.pnlTest.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.pnlAddFailure.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbAddFailure.ResumeLayout(False)
        Me.grbAddFailure.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTestDetail.ResumeLayout(False)
        Me.pnlTestDetail.PerformLayout()
        CType(Me.picDebuggedFailure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNewFailure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDefect.ResumeLayout(False)
        Me.pnlDefect.PerformLayout()
        Me.gbxTestInfor.ResumeLayout(False)
        Me.gbxTestInfor.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDefect.ResumeLayout(False)
        Me.gbxDefect.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
