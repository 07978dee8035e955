Namespace Repair
Partial Class frmMRB
    Inherits BaseForm.frmSubformBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents txtPart As System.Windows.Forms.TextBox
    Friend WithEvents txtRevision As System.Windows.Forms.TextBox
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents txtLot As System.Windows.Forms.TextBox
    Friend WithEvents cboStatus As FFComboBox.FFComboBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblRevision As System.Windows.Forms.Label
    Friend WithEvents lblSN As System.Windows.Forms.Label
    Friend WithEvents lblLot As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMRB))
        Me.lblPart = New System.Windows.Forms.Label
        Me.lblRevision = New System.Windows.Forms.Label
        Me.lblSN = New System.Windows.Forms.Label
        Me.lblLot = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtPart = New System.Windows.Forms.TextBox
        Me.txtRevision = New System.Windows.Forms.TextBox
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.txtLot = New System.Windows.Forms.TextBox
        Me.cboStatus = New FFComboBox.FFComboBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdReset
        '
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.TabIndex = 6
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.cmdSave)
        Me.pnlButton.Location = New System.Drawing.Point(0, 336)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Controls.SetChildIndex(Me.cmdSave, 0)
        '
        'lblHeader
        '
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Text = ""
        '
        'lblPart
        '
        Me.lblPart.AutoSize = True
        Me.lblPart.Location = New System.Drawing.Point(48, 48)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(39, 23)
        Me.lblPart.TabIndex = 89
        Me.lblPart.Text = "Part"
        '
        'lblRevision
        '
        Me.lblRevision.AutoSize = True
        Me.lblRevision.Location = New System.Drawing.Point(336, 48)
        Me.lblRevision.Name = "lblRevision"
        Me.lblRevision.Size = New System.Drawing.Size(75, 23)
        Me.lblRevision.TabIndex = 90
        Me.lblRevision.Text = "Revision"
        '
        'lblSN
        '
        Me.lblSN.AutoSize = True
        Me.lblSN.Location = New System.Drawing.Point(48, 114)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(125, 23)
        Me.lblSN.TabIndex = 91
        Me.lblSN.Text = "Serial Number"
        '
        'lblLot
        '
        Me.lblLot.AutoSize = True
        Me.lblLot.Location = New System.Drawing.Point(48, 180)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(79, 23)
        Me.lblLot.TabIndex = 92
        Me.lblLot.Text = "Lot Code"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(48, 246)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(59, 23)
        Me.lblStatus.TabIndex = 93
        Me.lblStatus.Text = "Status"
        '
        'txtPart
        '
        Me.txtPart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPart.Location = New System.Drawing.Point(48, 72)
        Me.txtPart.Name = "txtPart"
        Me.txtPart.Size = New System.Drawing.Size(272, 27)
        Me.txtPart.TabIndex = 0
        Me.txtPart.Text = ""
        '
        'txtRevision
        '
        Me.txtRevision.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRevision.Location = New System.Drawing.Point(336, 72)
        Me.txtRevision.Name = "txtRevision"
        Me.txtRevision.Size = New System.Drawing.Size(128, 27)
        Me.txtRevision.TabIndex = 1
        Me.txtRevision.Text = ""
        '
        'txtSN
        '
        Me.txtSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSN.Location = New System.Drawing.Point(48, 138)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(272, 27)
        Me.txtSN.TabIndex = 2
        Me.txtSN.Text = ""
        '
        'txtLot
        '
        Me.txtLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLot.Location = New System.Drawing.Point(48, 204)
        Me.txtLot.Name = "txtLot"
        Me.txtLot.Size = New System.Drawing.Size(272, 27)
        Me.txtLot.TabIndex = 3
        Me.txtLot.Text = ""
        '
        'cboStatus
        '
        Me.cboStatus.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboStatus.Location = New System.Drawing.Point(48, 270)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(272, 26)
        Me.cboStatus.TabIndex = 4
        '
        'cmdSave
        '
        Me.cmdSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(448, 0)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(104, 24)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save"
        '
        'frmMRB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(9, 20)
        Me.ClientSize = New System.Drawing.Size(680, 360)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.txtLot)
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.txtRevision)
        Me.Controls.Add(Me.txtPart)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblLot)
        Me.Controls.Add(Me.lblSN)
        Me.Controls.Add(Me.lblRevision)
        Me.Controls.Add(Me.lblPart)
        Me.Name = "frmMRB"
        Me.Text = "frmMRB"
        Me.Controls.SetChildIndex(Me.lblHeader, 0)
        Me.Controls.SetChildIndex(Me.lblPart, 0)
        Me.Controls.SetChildIndex(Me.pnlButton, 0)
        Me.Controls.SetChildIndex(Me.lblRevision, 0)
        Me.Controls.SetChildIndex(Me.lblSN, 0)
        Me.Controls.SetChildIndex(Me.lblLot, 0)
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        Me.Controls.SetChildIndex(Me.txtPart, 0)
        Me.Controls.SetChildIndex(Me.txtRevision, 0)
        Me.Controls.SetChildIndex(Me.txtSN, 0)
        Me.Controls.SetChildIndex(Me.txtLot, 0)
        Me.Controls.SetChildIndex(Me.cboStatus, 0)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
