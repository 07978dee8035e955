Namespace Repair
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebugRepairAddFailure
    Inherits System.Windows.Forms.Form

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
        Me.lblFailure = New System.Windows.Forms.Label
        Me.tvwFailure = New System.Windows.Forms.TreeView
        Me.lblRemark = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.lvwFailure = New System.Windows.Forms.ListView
        Me.colFailure = New System.Windows.Forms.ColumnHeader
        Me.colDescription = New System.Windows.Forms.ColumnHeader
        Me.colRemark = New System.Windows.Forms.ColumnHeader
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblFailure
        '
        Me.lblFailure.AutoSize = True
        Me.lblFailure.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lblFailure.Location = New System.Drawing.Point(12, 12)
        Me.lblFailure.Name = "lblFailure"
        Me.lblFailure.Size = New System.Drawing.Size(56, 16)
        Me.lblFailure.TabIndex = 0
        Me.lblFailure.Text = "Failure"
        '
        'tvwFailure
        '
        Me.tvwFailure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwFailure.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.tvwFailure.HideSelection = False
        Me.tvwFailure.Location = New System.Drawing.Point(12, 32)
        Me.tvwFailure.Name = "tvwFailure"
        Me.tvwFailure.Size = New System.Drawing.Size(280, 360)
        Me.tvwFailure.TabIndex = 1
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lblRemark.Location = New System.Drawing.Point(308, 12)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(59, 16)
        Me.lblRemark.TabIndex = 2
        Me.lblRemark.Text = "Remark"
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtRemark.Location = New System.Drawing.Point(308, 32)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(380, 23)
        Me.txtRemark.TabIndex = 3
        '
        'cmdAdd
        '
        Me.cmdAdd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdAdd.Location = New System.Drawing.Point(308, 64)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(120, 24)
        Me.cmdAdd.TabIndex = 4
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdRemove.Location = New System.Drawing.Point(436, 64)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(120, 24)
        Me.cmdRemove.TabIndex = 5
        Me.cmdRemove.Text = "Remove Failure"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'lvwFailure
        '
        Me.lvwFailure.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFailure, Me.colDescription, Me.colRemark})
        Me.lvwFailure.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lvwFailure.FullRowSelect = True
        Me.lvwFailure.GridLines = True
        Me.lvwFailure.HideSelection = False
        Me.lvwFailure.Location = New System.Drawing.Point(308, 96)
        Me.lvwFailure.MultiSelect = False
        Me.lvwFailure.Name = "lvwFailure"
        Me.lvwFailure.Size = New System.Drawing.Size(380, 296)
        Me.lvwFailure.TabIndex = 6
        Me.lvwFailure.UseCompatibleStateImageBehavior = False
        Me.lvwFailure.View = System.Windows.Forms.View.Details
        '
        'colFailure
        '
        Me.colFailure.Text = "Failure"
        Me.colFailure.Width = 90
        '
        'colDescription
        '
        Me.colDescription.Text = "Description"
        Me.colDescription.Width = 160
        '
        'colRemark
        '
        Me.colRemark.Text = "Remark"
        Me.colRemark.Width = 125
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdOK.Location = New System.Drawing.Point(476, 404)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(104, 24)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdCancel.Location = New System.Drawing.Point(584, 404)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 24)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Back"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmDebugRepairAddFailure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(700, 440)
        Me.Controls.Add(Me.lblFailure)
        Me.Controls.Add(Me.tvwFailure)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.lvwFailure)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDebugRepairAddFailure"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Fail Test"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFailure As System.Windows.Forms.Label
    Friend WithEvents tvwFailure As System.Windows.Forms.TreeView
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents lvwFailure As System.Windows.Forms.ListView
    Friend WithEvents colFailure As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRemark As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
End Namespace
