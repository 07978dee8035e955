Namespace Repair
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMacroRepair
    Inherits BaseForm.frmSubformBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMacroRepair))
        Me.TabMacroRepair = New System.Windows.Forms.TabControl
        Me.TabMacro = New System.Windows.Forms.TabPage
        Me.tvwDefectList = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtPartDesc = New System.Windows.Forms.Label
        Me.txtMacroName = New System.Windows.Forms.TextBox
        Me.txtShortcutkey = New System.Windows.Forms.TextBox
        Me.lblMacroShortcutKey = New System.Windows.Forms.Label
        Me.lblMacroName = New System.Windows.Forms.Label
        Me.cmdGetDefect = New System.Windows.Forms.Button
        Me.txtReworkDesc = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.Label
        Me.cmdDefect = New System.Windows.Forms.Button
        Me.cmdCloseMacro = New System.Windows.Forms.Button
        Me.cmdDeleteMacro = New System.Windows.Forms.Button
        Me.tvwRepairAction = New System.Windows.Forms.TreeView
        Me.cmdUpdateMacro = New System.Windows.Forms.Button
        Me.lblDefectType = New System.Windows.Forms.Label
        Me.cmdAddMacro = New System.Windows.Forms.Button
        Me.cboDefectType = New FFComboBox.FFComboBox
        Me.RbRefDesignator = New System.Windows.Forms.RadioButton
        Me.RbPartNumber = New System.Windows.Forms.RadioButton
        Me.txtRepairAction = New System.Windows.Forms.Label
        Me.txtDefect = New System.Windows.Forms.Label
        Me.cmdGetRepairAction = New System.Windows.Forms.Button
        Me.lblRepair = New System.Windows.Forms.Label
        Me.cboDefectLoc = New FFComboBox.FFComboBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblPart = New System.Windows.Forms.Label
        Me.lblDefect = New System.Windows.Forms.Label
        Me.txtDefectRemark = New System.Windows.Forms.TextBox
        Me.lblDefectRemark = New System.Windows.Forms.Label
        Me.lblDefectLoc = New System.Windows.Forms.Label
        Me.cboPart = New FFComboBox.FFComboBox
        Me.cmdRepairAction = New System.Windows.Forms.Button
        Me.cmdCriticalComponent = New System.Windows.Forms.Button
        Me.TabOverview = New System.Windows.Forms.TabPage
        Me.lvwOverview = New System.Windows.Forms.ListView
        Me.imgs = New System.Windows.Forms.ImageList(Me.components)
        Me.TabMacroRepair.SuspendLayout()
        Me.TabMacro.SuspendLayout()
        Me.TabOverview.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblHeader.Size = New System.Drawing.Size(693, 10)
        Me.lblHeader.Text = ""
        '
        'cmdReset
        '
        Me.cmdReset.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdReset.Size = New System.Drawing.Size(104, 600)
        Me.cmdReset.Visible = False
        '
        'pnlButton
        '
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlButton.Location = New System.Drawing.Point(0, 0)
        Me.pnlButton.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.pnlButton.Size = New System.Drawing.Size(693, 600)
        Me.pnlButton.Visible = False
        '
        'TabMacroRepair
        '
        Me.TabMacroRepair.Controls.Add(Me.TabMacro)
        Me.TabMacroRepair.Controls.Add(Me.TabOverview)
        Me.TabMacroRepair.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabMacroRepair.Location = New System.Drawing.Point(3, 0)
        Me.TabMacroRepair.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabMacroRepair.Name = "TabMacroRepair"
        Me.TabMacroRepair.SelectedIndex = 0
        Me.TabMacroRepair.Size = New System.Drawing.Size(693, 602)
        Me.TabMacroRepair.TabIndex = 0
        '
        'TabMacro
        '
        Me.TabMacro.Controls.Add(Me.tvwDefectList)
        Me.TabMacro.Controls.Add(Me.txtPartDesc)
        Me.TabMacro.Controls.Add(Me.txtMacroName)
        Me.TabMacro.Controls.Add(Me.txtShortcutkey)
        Me.TabMacro.Controls.Add(Me.lblMacroShortcutKey)
        Me.TabMacro.Controls.Add(Me.lblMacroName)
        Me.TabMacro.Controls.Add(Me.cmdGetDefect)
        Me.TabMacro.Controls.Add(Me.txtReworkDesc)
        Me.TabMacro.Controls.Add(Me.txtDesc)
        Me.TabMacro.Controls.Add(Me.cmdDefect)
        Me.TabMacro.Controls.Add(Me.cmdCloseMacro)
        Me.TabMacro.Controls.Add(Me.cmdDeleteMacro)
        Me.TabMacro.Controls.Add(Me.tvwRepairAction)
        Me.TabMacro.Controls.Add(Me.cmdUpdateMacro)
        Me.TabMacro.Controls.Add(Me.lblDefectType)
        Me.TabMacro.Controls.Add(Me.cmdAddMacro)
        Me.TabMacro.Controls.Add(Me.cboDefectType)
        Me.TabMacro.Controls.Add(Me.RbRefDesignator)
        Me.TabMacro.Controls.Add(Me.RbPartNumber)
        Me.TabMacro.Controls.Add(Me.txtRepairAction)
        Me.TabMacro.Controls.Add(Me.txtDefect)
        Me.TabMacro.Controls.Add(Me.cmdGetRepairAction)
        Me.TabMacro.Controls.Add(Me.lblRepair)
        Me.TabMacro.Controls.Add(Me.cboDefectLoc)
        Me.TabMacro.Controls.Add(Me.lblDescription)
        Me.TabMacro.Controls.Add(Me.lblPart)
        Me.TabMacro.Controls.Add(Me.lblDefect)
        Me.TabMacro.Controls.Add(Me.txtDefectRemark)
        Me.TabMacro.Controls.Add(Me.lblDefectRemark)
        Me.TabMacro.Controls.Add(Me.lblDefectLoc)
        Me.TabMacro.Controls.Add(Me.cboPart)
        Me.TabMacro.Controls.Add(Me.cmdRepairAction)
        Me.TabMacro.Controls.Add(Me.cmdCriticalComponent)
        Me.TabMacro.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabMacro.Location = New System.Drawing.Point(4, 25)
        Me.TabMacro.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabMacro.Name = "TabMacro"
        Me.TabMacro.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabMacro.Size = New System.Drawing.Size(685, 573)
        Me.TabMacro.TabIndex = 0
        Me.TabMacro.Text = "Macro"
        Me.TabMacro.UseVisualStyleBackColor = True
        '
        'tvwDefectList
        '
        Me.tvwDefectList.BackColor = System.Drawing.SystemColors.Window
        Me.tvwDefectList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwDefectList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwDefectList.ImageIndex = 0
        Me.tvwDefectList.ImageList = Me.ImageList1
        Me.tvwDefectList.Location = New System.Drawing.Point(387, 53)
        Me.tvwDefectList.Name = "tvwDefectList"
        Me.tvwDefectList.SelectedImageIndex = 0
        Me.tvwDefectList.Size = New System.Drawing.Size(280, 471)
        Me.tvwDefectList.TabIndex = 268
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
        'txtPartDesc
        '
        Me.txtPartDesc.AutoSize = True
        Me.txtPartDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtPartDesc.Location = New System.Drawing.Point(23, 333)
        Me.txtPartDesc.Name = "txtPartDesc"
        Me.txtPartDesc.Size = New System.Drawing.Size(0, 16)
        Me.txtPartDesc.TabIndex = 266
        '
        'txtMacroName
        '
        Me.txtMacroName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacroName.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtMacroName.Location = New System.Drawing.Point(23, 41)
        Me.txtMacroName.Name = "txtMacroName"
        Me.txtMacroName.Size = New System.Drawing.Size(336, 23)
        Me.txtMacroName.TabIndex = 0
        '
        'txtShortcutkey
        '
        Me.txtShortcutkey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShortcutkey.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtShortcutkey.Location = New System.Drawing.Point(23, 91)
        Me.txtShortcutkey.Name = "txtShortcutkey"
        Me.txtShortcutkey.Size = New System.Drawing.Size(336, 23)
        Me.txtShortcutkey.TabIndex = 1
        '
        'lblMacroShortcutKey
        '
        Me.lblMacroShortcutKey.AutoSize = True
        Me.lblMacroShortcutKey.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lblMacroShortcutKey.Location = New System.Drawing.Point(23, 72)
        Me.lblMacroShortcutKey.Name = "lblMacroShortcutKey"
        Me.lblMacroShortcutKey.Size = New System.Drawing.Size(95, 16)
        Me.lblMacroShortcutKey.TabIndex = 265
        Me.lblMacroShortcutKey.Text = "Shortcut Key"
        '
        'lblMacroName
        '
        Me.lblMacroName.AutoSize = True
        Me.lblMacroName.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lblMacroName.Location = New System.Drawing.Point(24, 21)
        Me.lblMacroName.Name = "lblMacroName"
        Me.lblMacroName.Size = New System.Drawing.Size(89, 16)
        Me.lblMacroName.TabIndex = 264
        Me.lblMacroName.Text = "Macro Name"
        '
        'cmdGetDefect
        '
        Me.cmdGetDefect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdGetDefect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetDefect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGetDefect.Location = New System.Drawing.Point(312, 148)
        Me.cmdGetDefect.Name = "cmdGetDefect"
        Me.cmdGetDefect.Size = New System.Drawing.Size(40, 24)
        Me.cmdGetDefect.TabIndex = 3
        Me.cmdGetDefect.Text = "Get"
        '
        'txtReworkDesc
        '
        Me.txtReworkDesc.AutoSize = True
        Me.txtReworkDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtReworkDesc.Location = New System.Drawing.Point(24, 409)
        Me.txtReworkDesc.Name = "txtReworkDesc"
        Me.txtReworkDesc.Size = New System.Drawing.Size(0, 16)
        Me.txtReworkDesc.TabIndex = 258
        '
        'txtDesc
        '
        Me.txtDesc.AutoSize = True
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtDesc.Location = New System.Drawing.Point(22, 172)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(0, 16)
        Me.txtDesc.TabIndex = 257
        '
        'cmdDefect
        '
        Me.cmdDefect.BackColor = System.Drawing.Color.CornflowerBlue
        Me.cmdDefect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDefect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefect.ForeColor = System.Drawing.Color.White
        Me.cmdDefect.Image = CType(resources.GetObject("cmdDefect.Image"), System.Drawing.Image)
        Me.cmdDefect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDefect.Location = New System.Drawing.Point(386, 23)
        Me.cmdDefect.Name = "cmdDefect"
        Me.cmdDefect.Size = New System.Drawing.Size(280, 24)
        Me.cmdDefect.TabIndex = 255
        Me.cmdDefect.Text = "DEFECT LIST"
        Me.cmdDefect.UseVisualStyleBackColor = False
        '
        'cmdCloseMacro
        '
        Me.cmdCloseMacro.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdCloseMacro.Location = New System.Drawing.Point(564, 544)
        Me.cmdCloseMacro.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdCloseMacro.Name = "cmdCloseMacro"
        Me.cmdCloseMacro.Size = New System.Drawing.Size(104, 24)
        Me.cmdCloseMacro.TabIndex = 11
        Me.cmdCloseMacro.Text = "Close"
        Me.cmdCloseMacro.UseVisualStyleBackColor = True
        '
        'cmdDeleteMacro
        '
        Me.cmdDeleteMacro.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdDeleteMacro.Location = New System.Drawing.Point(450, 544)
        Me.cmdDeleteMacro.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdDeleteMacro.Name = "cmdDeleteMacro"
        Me.cmdDeleteMacro.Size = New System.Drawing.Size(104, 24)
        Me.cmdDeleteMacro.TabIndex = 10
        Me.cmdDeleteMacro.Text = "Delete"
        Me.cmdDeleteMacro.UseVisualStyleBackColor = True
        '
        'tvwRepairAction
        '
        Me.tvwRepairAction.BackColor = System.Drawing.SystemColors.Window
        Me.tvwRepairAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwRepairAction.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwRepairAction.ImageIndex = 6
        Me.tvwRepairAction.ImageList = Me.ImageList1
        Me.tvwRepairAction.Location = New System.Drawing.Point(387, 53)
        Me.tvwRepairAction.Name = "tvwRepairAction"
        Me.tvwRepairAction.SelectedImageIndex = 0
        Me.tvwRepairAction.Size = New System.Drawing.Size(280, 471)
        Me.tvwRepairAction.TabIndex = 254
        '
        'cmdUpdateMacro
        '
        Me.cmdUpdateMacro.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdUpdateMacro.Location = New System.Drawing.Point(336, 544)
        Me.cmdUpdateMacro.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdUpdateMacro.Name = "cmdUpdateMacro"
        Me.cmdUpdateMacro.Size = New System.Drawing.Size(104, 24)
        Me.cmdUpdateMacro.TabIndex = 9
        Me.cmdUpdateMacro.Text = "Update"
        Me.cmdUpdateMacro.UseVisualStyleBackColor = True
        '
        'lblDefectType
        '
        Me.lblDefectType.AutoSize = True
        Me.lblDefectType.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectType.Location = New System.Drawing.Point(386, 23)
        Me.lblDefectType.Name = "lblDefectType"
        Me.lblDefectType.Size = New System.Drawing.Size(90, 16)
        Me.lblDefectType.TabIndex = 251
        Me.lblDefectType.Text = "Defect Type"
        Me.lblDefectType.Visible = False
        '
        'cmdAddMacro
        '
        Me.cmdAddMacro.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdAddMacro.Location = New System.Drawing.Point(221, 544)
        Me.cmdAddMacro.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmdAddMacro.Name = "cmdAddMacro"
        Me.cmdAddMacro.Size = New System.Drawing.Size(104, 25)
        Me.cmdAddMacro.TabIndex = 8
        Me.cmdAddMacro.Text = "New"
        Me.cmdAddMacro.UseVisualStyleBackColor = True
        '
        'cboDefectType
        '
        Me.cboDefectType.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboDefectType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefectType.Location = New System.Drawing.Point(482, 21)
        Me.cboDefectType.Name = "cboDefectType"
        Me.cboDefectType.Size = New System.Drawing.Size(186, 22)
        Me.cboDefectType.Sorted = True
        Me.cboDefectType.TabIndex = 250
        Me.cboDefectType.Visible = False
        '
        'RbRefDesignator
        '
        Me.RbRefDesignator.AutoSize = True
        Me.RbRefDesignator.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbRefDesignator.Location = New System.Drawing.Point(192, 204)
        Me.RbRefDesignator.Name = "RbRefDesignator"
        Me.RbRefDesignator.Size = New System.Drawing.Size(173, 20)
        Me.RbRefDesignator.TabIndex = 248
        Me.RbRefDesignator.Text = "Load All RefDesignator"
        Me.RbRefDesignator.UseVisualStyleBackColor = True
        '
        'RbPartNumber
        '
        Me.RbPartNumber.AutoSize = True
        Me.RbPartNumber.Checked = True
        Me.RbPartNumber.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbPartNumber.Location = New System.Drawing.Point(23, 204)
        Me.RbPartNumber.Name = "RbPartNumber"
        Me.RbPartNumber.Size = New System.Drawing.Size(163, 20)
        Me.RbPartNumber.TabIndex = 247
        Me.RbPartNumber.TabStop = True
        Me.RbPartNumber.Text = "Load All Part Number"
        Me.RbPartNumber.UseVisualStyleBackColor = True
        '
        'txtRepairAction
        '
        Me.txtRepairAction.BackColor = System.Drawing.SystemColors.Window
        Me.txtRepairAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRepairAction.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepairAction.Location = New System.Drawing.Point(23, 385)
        Me.txtRepairAction.Name = "txtRepairAction"
        Me.txtRepairAction.Size = New System.Drawing.Size(280, 24)
        Me.txtRepairAction.TabIndex = 5
        '
        'txtDefect
        '
        Me.txtDefect.BackColor = System.Drawing.SystemColors.Window
        Me.txtDefect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefect.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefect.Location = New System.Drawing.Point(23, 148)
        Me.txtDefect.Name = "txtDefect"
        Me.txtDefect.Size = New System.Drawing.Size(280, 24)
        Me.txtDefect.TabIndex = 2
        '
        'cmdGetRepairAction
        '
        Me.cmdGetRepairAction.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdGetRepairAction.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetRepairAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGetRepairAction.Location = New System.Drawing.Point(311, 385)
        Me.cmdGetRepairAction.Name = "cmdGetRepairAction"
        Me.cmdGetRepairAction.Size = New System.Drawing.Size(40, 24)
        Me.cmdGetRepairAction.TabIndex = 6
        Me.cmdGetRepairAction.Text = "Get"
        '
        'lblRepair
        '
        Me.lblRepair.AutoSize = True
        Me.lblRepair.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepair.Location = New System.Drawing.Point(23, 359)
        Me.lblRepair.Name = "lblRepair"
        Me.lblRepair.Size = New System.Drawing.Size(102, 16)
        Me.lblRepair.TabIndex = 242
        Me.lblRepair.Text = "Rework Action"
        '
        'cboDefectLoc
        '
        Me.cboDefectLoc.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboDefectLoc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefectLoc.Location = New System.Drawing.Point(23, 258)
        Me.cboDefectLoc.Name = "cboDefectLoc"
        Me.cboDefectLoc.Size = New System.Drawing.Size(336, 22)
        Me.cboDefectLoc.Sorted = True
        Me.cboDefectLoc.TabIndex = 4
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(271, 178)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(81, 16)
        Me.lblDescription.TabIndex = 239
        Me.lblDescription.Text = "Description"
        Me.lblDescription.Visible = False
        '
        'lblPart
        '
        Me.lblPart.AutoSize = True
        Me.lblPart.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.Location = New System.Drawing.Point(23, 285)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(35, 16)
        Me.lblPart.TabIndex = 240
        Me.lblPart.Text = "Part"
        '
        'lblDefect
        '
        Me.lblDefect.AutoSize = True
        Me.lblDefect.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefect.Location = New System.Drawing.Point(23, 125)
        Me.lblDefect.Name = "lblDefect"
        Me.lblDefect.Size = New System.Drawing.Size(80, 16)
        Me.lblDefect.TabIndex = 235
        Me.lblDefect.Text = "Defect List"
        '
        'txtDefectRemark
        '
        Me.txtDefectRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefectRemark.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefectRemark.Location = New System.Drawing.Point(23, 468)
        Me.txtDefectRemark.Multiline = True
        Me.txtDefectRemark.Name = "txtDefectRemark"
        Me.txtDefectRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDefectRemark.Size = New System.Drawing.Size(336, 56)
        Me.txtDefectRemark.TabIndex = 7
        '
        'lblDefectRemark
        '
        Me.lblDefectRemark.AutoSize = True
        Me.lblDefectRemark.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectRemark.Location = New System.Drawing.Point(24, 445)
        Me.lblDefectRemark.Name = "lblDefectRemark"
        Me.lblDefectRemark.Size = New System.Drawing.Size(55, 16)
        Me.lblDefectRemark.TabIndex = 245
        Me.lblDefectRemark.Text = "Remark"
        '
        'lblDefectLoc
        '
        Me.lblDefectLoc.AutoSize = True
        Me.lblDefectLoc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefectLoc.Location = New System.Drawing.Point(23, 235)
        Me.lblDefectLoc.Name = "lblDefectLoc"
        Me.lblDefectLoc.Size = New System.Drawing.Size(99, 16)
        Me.lblDefectLoc.TabIndex = 237
        Me.lblDefectLoc.Text = "RefDesignator"
        '
        'cboPart
        '
        Me.cboPart.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboPart.Location = New System.Drawing.Point(23, 306)
        Me.cboPart.Name = "cboPart"
        Me.cboPart.Size = New System.Drawing.Size(336, 24)
        Me.cboPart.TabIndex = 241
        '
        'cmdRepairAction
        '
        Me.cmdRepairAction.BackColor = System.Drawing.Color.LimeGreen
        Me.cmdRepairAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRepairAction.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRepairAction.ForeColor = System.Drawing.Color.White
        Me.cmdRepairAction.Image = CType(resources.GetObject("cmdRepairAction.Image"), System.Drawing.Image)
        Me.cmdRepairAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRepairAction.Location = New System.Drawing.Point(387, 23)
        Me.cmdRepairAction.Name = "cmdRepairAction"
        Me.cmdRepairAction.Size = New System.Drawing.Size(280, 24)
        Me.cmdRepairAction.TabIndex = 261
        Me.cmdRepairAction.Text = "REPAIR ACTION"
        Me.cmdRepairAction.UseVisualStyleBackColor = False
        '
        'cmdCriticalComponent
        '
        Me.cmdCriticalComponent.BackColor = System.Drawing.Color.Red
        Me.cmdCriticalComponent.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCriticalComponent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCriticalComponent.ForeColor = System.Drawing.Color.White
        Me.cmdCriticalComponent.Image = CType(resources.GetObject("cmdCriticalComponent.Image"), System.Drawing.Image)
        Me.cmdCriticalComponent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCriticalComponent.Location = New System.Drawing.Point(387, 23)
        Me.cmdCriticalComponent.Name = "cmdCriticalComponent"
        Me.cmdCriticalComponent.Size = New System.Drawing.Size(280, 24)
        Me.cmdCriticalComponent.TabIndex = 256
        Me.cmdCriticalComponent.Text = "CRITICAL COMPONENT INFORMATION"
        Me.cmdCriticalComponent.UseVisualStyleBackColor = False
        Me.cmdCriticalComponent.Visible = False
        '
        'TabOverview
        '
        Me.TabOverview.Controls.Add(Me.lvwOverview)
        Me.TabOverview.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabOverview.Location = New System.Drawing.Point(4, 25)
        Me.TabOverview.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabOverview.Name = "TabOverview"
        Me.TabOverview.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabOverview.Size = New System.Drawing.Size(685, 573)
        Me.TabOverview.TabIndex = 1
        Me.TabOverview.Text = "Overview"
        Me.TabOverview.UseVisualStyleBackColor = True
        '
        'lvwOverview
        '
        Me.lvwOverview.FullRowSelect = True
        Me.lvwOverview.GridLines = True
        Me.lvwOverview.Location = New System.Drawing.Point(5, 7)
        Me.lvwOverview.MultiSelect = False
        Me.lvwOverview.Name = "lvwOverview"
        Me.lvwOverview.Size = New System.Drawing.Size(669, 538)
        Me.lvwOverview.TabIndex = 1
        Me.lvwOverview.UseCompatibleStateImageBehavior = False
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
        'frmMacroRepair
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 600)
        Me.Controls.Add(Me.TabMacroRepair)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "frmMacroRepair"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MacroRepair"
        Me.Controls.SetChildIndex(Me.pnlButton, 0)
        Me.Controls.SetChildIndex(Me.lblHeader, 0)
        Me.Controls.SetChildIndex(Me.TabMacroRepair, 0)
        Me.TabMacroRepair.ResumeLayout(False)
        Me.TabMacro.ResumeLayout(False)
        Me.TabMacro.PerformLayout()
        Me.TabOverview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabMacroRepair As System.Windows.Forms.TabControl
    Friend WithEvents TabMacro As System.Windows.Forms.TabPage
    Friend WithEvents TabOverview As System.Windows.Forms.TabPage
    Friend WithEvents cmdAddMacro As System.Windows.Forms.Button
    Friend WithEvents cmdCloseMacro As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateMacro As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteMacro As System.Windows.Forms.Button
    Friend WithEvents lblDefectType As System.Windows.Forms.Label
    Friend WithEvents cboDefectType As FFComboBox.FFComboBox
    Friend WithEvents RbRefDesignator As System.Windows.Forms.RadioButton
    Friend WithEvents RbPartNumber As System.Windows.Forms.RadioButton
    Friend WithEvents txtRepairAction As System.Windows.Forms.Label
    Friend WithEvents txtDefect As System.Windows.Forms.Label
    Friend WithEvents cmdGetRepairAction As System.Windows.Forms.Button
    Friend WithEvents lblRepair As System.Windows.Forms.Label
    Friend WithEvents cboDefectLoc As FFComboBox.FFComboBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents lblDefect As System.Windows.Forms.Label
    Friend WithEvents txtDefectRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblDefectRemark As System.Windows.Forms.Label
    Friend WithEvents lblDefectLoc As System.Windows.Forms.Label
    Friend WithEvents cboPart As FFComboBox.FFComboBox
    Friend WithEvents tvwRepairAction As System.Windows.Forms.TreeView
    Friend WithEvents cmdCriticalComponent As System.Windows.Forms.Button
    Friend WithEvents cmdDefect As System.Windows.Forms.Button
    Friend WithEvents txtReworkDesc As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.Label
    Friend WithEvents cmdGetDefect As System.Windows.Forms.Button
    Friend WithEvents cmdRepairAction As System.Windows.Forms.Button
    Friend WithEvents lblMacroShortcutKey As System.Windows.Forms.Label
    Friend WithEvents lblMacroName As System.Windows.Forms.Label
    Friend WithEvents txtShortcutkey As System.Windows.Forms.TextBox
    Friend WithEvents txtMacroName As System.Windows.Forms.TextBox
    Friend WithEvents txtPartDesc As System.Windows.Forms.Label
    Friend WithEvents tvwDefectList As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents imgs As System.Windows.Forms.ImageList
    Friend WithEvents lvwOverview As System.Windows.Forms.ListView
End Class
End Namespace
