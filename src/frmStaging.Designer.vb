Namespace Repair
Partial Class frmStaging

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (Components Is Nothing) Then
                Components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private Components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents pnlUnitInfor As System.Windows.Forms.Panel
    Friend WithEvents grpUnitInfor As System.Windows.Forms.GroupBox
    Friend WithEvents lblHoldType As System.Windows.Forms.Label
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents btnScrap As System.Windows.Forms.Button
    Friend WithEvents btnRelease As System.Windows.Forms.Button
    Friend WithEvents pnlReason As System.Windows.Forms.Panel
    Friend WithEvents lblReason As System.Windows.Forms.Label
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents cboReasonCode As FFComboBox.FFComboBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents txtCommentInfor As System.Windows.Forms.TextBox
    Friend WithEvents txtHoldTypeInfor As System.Windows.Forms.TextBox
    Friend WithEvents txtUserInfor As System.Windows.Forms.TextBox
    Friend WithEvents lblOutgoingUnitState As System.Windows.Forms.Label
    Friend WithEvents cboOutgoingUnitState As FFComboBox.FFComboBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStaging))
        Me.pnlUnitInfor = New System.Windows.Forms.Panel()
        Me.grpUnitInfor = New System.Windows.Forms.GroupBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.txtUserInfor = New System.Windows.Forms.TextBox()
        Me.txtHoldTypeInfor = New System.Windows.Forms.TextBox()
        Me.txtCommentInfor = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblHoldType = New System.Windows.Forms.Label()
        Me.btnScrap = New System.Windows.Forms.Button()
        Me.btnRelease = New System.Windows.Forms.Button()
        Me.pnlReason = New System.Windows.Forms.Panel()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.cboOutgoingUnitState = New FFComboBox.FFComboBox()
        Me.lblReason = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.lblOutgoingUnitState = New System.Windows.Forms.Label()
        Me.cboReasonCode = New FFComboBox.FFComboBox()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.pnlButton.SuspendLayout()
        Me.pnlUnitInfor.SuspendLayout()
        Me.grpUnitInfor.SuspendLayout()
        Me.pnlReason.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnBack)
        Me.pnlButton.Controls.Add(Me.btnComplete)
        Me.pnlButton.Controls.Add(Me.btnRelease)
        Me.pnlButton.Controls.Add(Me.btnScrap)
        Me.pnlButton.Location = New System.Drawing.Point(0, 448)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Controls.SetChildIndex(Me.btnScrap, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.btnRelease, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.btnComplete, 0)
        Me.pnlButton.Controls.SetChildIndex(Me.btnBack, 0)
        '
        'cmdReset
        '
        Me.cmdReset.Name = "cmdReset"
        '
        'lblHeader
        '
        Me.lblHeader.Name = "lblHeader"
        '
        'pnlUnitInfor
        '
        Me.pnlUnitInfor.Controls.Add(Me.grpUnitInfor)
        Me.pnlUnitInfor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUnitInfor.Location = New System.Drawing.Point(0, 0)
        Me.pnlUnitInfor.Name = "pnlUnitInfor"
        Me.pnlUnitInfor.Size = New System.Drawing.Size(680, 472)
        Me.pnlUnitInfor.TabIndex = 89
        '
        'grpUnitInfor
        '
        Me.grpUnitInfor.Controls.Add(Me.PictureBox3)
        Me.grpUnitInfor.Controls.Add(Me.txtUserInfor)
        Me.grpUnitInfor.Controls.Add(Me.txtHoldTypeInfor)
        Me.grpUnitInfor.Controls.Add(Me.txtCommentInfor)
        Me.grpUnitInfor.Controls.Add(Me.lblUser)
        Me.grpUnitInfor.Controls.Add(Me.lblComment)
        Me.grpUnitInfor.Controls.Add(Me.lblHoldType)
        Me.grpUnitInfor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpUnitInfor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpUnitInfor.Location = New System.Drawing.Point(32, 16)
        Me.grpUnitInfor.Name = "grpUnitInfor"
        Me.grpUnitInfor.Size = New System.Drawing.Size(648, 320)
        Me.grpUnitInfor.TabIndex = 0
        Me.grpUnitInfor.TabStop = False
        Me.grpUnitInfor.Text = "         Hold Unit Information"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(8, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox3.TabIndex = 201
        Me.PictureBox3.TabStop = False
        '
        'txtUserInfor
        '
        Me.txtUserInfor.BackColor = System.Drawing.SystemColors.Control
        Me.txtUserInfor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUserInfor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserInfor.Location = New System.Drawing.Point(16, 152)
        Me.txtUserInfor.Name = "txtUserInfor"
        Me.txtUserInfor.ReadOnly = True
        Me.txtUserInfor.Size = New System.Drawing.Size(552, 15)
        Me.txtUserInfor.TabIndex = 8
        Me.txtUserInfor.Text = ""
        '
        'txtHoldTypeInfor
        '
        Me.txtHoldTypeInfor.BackColor = System.Drawing.SystemColors.Control
        Me.txtHoldTypeInfor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHoldTypeInfor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoldTypeInfor.Location = New System.Drawing.Point(16, 72)
        Me.txtHoldTypeInfor.Name = "txtHoldTypeInfor"
        Me.txtHoldTypeInfor.ReadOnly = True
        Me.txtHoldTypeInfor.Size = New System.Drawing.Size(560, 15)
        Me.txtHoldTypeInfor.TabIndex = 7
        Me.txtHoldTypeInfor.Text = ""
        '
        'txtCommentInfor
        '
        Me.txtCommentInfor.BackColor = System.Drawing.SystemColors.Control
        Me.txtCommentInfor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCommentInfor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommentInfor.Location = New System.Drawing.Point(16, 232)
        Me.txtCommentInfor.Multiline = True
        Me.txtCommentInfor.Name = "txtCommentInfor"
        Me.txtCommentInfor.ReadOnly = True
        Me.txtCommentInfor.Size = New System.Drawing.Size(552, 64)
        Me.txtCommentInfor.TabIndex = 6
        Me.txtCommentInfor.Text = ""
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUser.Location = New System.Drawing.Point(16, 120)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(34, 18)
        Me.lblUser.TabIndex = 2
        Me.lblUser.Text = "User"
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.Location = New System.Drawing.Point(16, 200)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(72, 18)
        Me.lblComment.TabIndex = 1
        Me.lblComment.Text = "Comments"
        '
        'lblHoldType
        '
        Me.lblHoldType.AutoSize = True
        Me.lblHoldType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHoldType.Location = New System.Drawing.Point(16, 48)
        Me.lblHoldType.Name = "lblHoldType"
        Me.lblHoldType.Size = New System.Drawing.Size(89, 18)
        Me.lblHoldType.TabIndex = 0
        Me.lblHoldType.Text = "Reason Code"
        '
        'btnScrap
        '
        Me.btnScrap.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnScrap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnScrap.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScrap.Location = New System.Drawing.Point(448, 0)
        Me.btnScrap.Name = "btnScrap"
        Me.btnScrap.Size = New System.Drawing.Size(104, 24)
        Me.btnScrap.TabIndex = 90
        Me.btnScrap.Text = "Scrap"
        '
        'btnRelease
        '
        Me.btnRelease.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRelease.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRelease.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRelease.Location = New System.Drawing.Point(344, 0)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.Size = New System.Drawing.Size(104, 24)
        Me.btnRelease.TabIndex = 91
        Me.btnRelease.Text = "Release"
        '
        'pnlReason
        '
        Me.pnlReason.Controls.Add(Me.lblComments)
        Me.pnlReason.Controls.Add(Me.cboOutgoingUnitState)
        Me.pnlReason.Controls.Add(Me.lblReason)
        Me.pnlReason.Controls.Add(Me.txtComments)
        Me.pnlReason.Controls.Add(Me.lblOutgoingUnitState)
        Me.pnlReason.Controls.Add(Me.cboReasonCode)
        Me.pnlReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReason.Location = New System.Drawing.Point(0, 0)
        Me.pnlReason.Name = "pnlReason"
        Me.pnlReason.Size = New System.Drawing.Size(680, 472)
        Me.pnlReason.TabIndex = 90
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.Location = New System.Drawing.Point(24, 104)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(85, 19)
        Me.lblComments.TabIndex = 1
        Me.lblComments.Text = "Comments"
        '
        'cboOutgoingUnitState
        '
        Me.cboOutgoingUnitState.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboOutgoingUnitState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutgoingUnitState.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOutgoingUnitState.Location = New System.Drawing.Point(24, 288)
        Me.cboOutgoingUnitState.Name = "cboOutgoingUnitState"
        Me.cboOutgoingUnitState.Size = New System.Drawing.Size(640, 24)
        Me.cboOutgoingUnitState.TabIndex = 4
        '
        'lblReason
        '
        Me.lblReason.AutoSize = True
        Me.lblReason.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReason.Location = New System.Drawing.Point(24, 48)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(102, 19)
        Me.lblReason.TabIndex = 0
        Me.lblReason.Text = "Reason Code"
        '
        'txtComments
        '
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(24, 128)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(640, 88)
        Me.txtComments.TabIndex = 3
        Me.txtComments.Text = ""
        '
        'lblOutgoingUnitState
        '
        Me.lblOutgoingUnitState.AutoSize = True
        Me.lblOutgoingUnitState.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutgoingUnitState.Location = New System.Drawing.Point(24, 264)
        Me.lblOutgoingUnitState.Name = "lblOutgoingUnitState"
        Me.lblOutgoingUnitState.Size = New System.Drawing.Size(154, 19)
        Me.lblOutgoingUnitState.TabIndex = 4
        Me.lblOutgoingUnitState.Text = "Outgoing Unit State"
        '
        'cboReasonCode
        '
        Me.cboReasonCode.ButtonColor = System.Drawing.SystemColors.Control
        Me.cboReasonCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReasonCode.Location = New System.Drawing.Point(24, 72)
        Me.cboReasonCode.Name = "cboReasonCode"
        Me.cboReasonCode.Size = New System.Drawing.Size(640, 24)
        Me.cboReasonCode.TabIndex = 2
        '
        'btnComplete
        '
        Me.btnComplete.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnComplete.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComplete.Location = New System.Drawing.Point(240, 0)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(104, 24)
        Me.btnComplete.TabIndex = 5
        Me.btnComplete.Text = "Complete"
        '
        'btnBack
        '
        Me.btnBack.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(136, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(104, 24)
        Me.btnBack.TabIndex = 93
        Me.btnBack.Text = "Back"
        '
        'frmStaging
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(9, 20)
        Me.ClientSize = New System.Drawing.Size(680, 472)
        Me.Controls.Add(Me.pnlUnitInfor)
        Me.Controls.Add(Me.pnlReason)
        Me.Name = "frmStaging"
        Me.Text = "Form1"
        Me.Controls.SetChildIndex(Me.pnlReason, 0)
        Me.Controls.SetChildIndex(Me.pnlUnitInfor, 0)
        Me.Controls.SetChildIndex(Me.pnlButton, 0)
        Me.Controls.SetChildIndex(Me.lblHeader, 0)
        Me.pnlButton.ResumeLayout(False)
        Me.pnlUnitInfor.ResumeLayout(False)
        Me.grpUnitInfor.ResumeLayout(False)
        Me.pnlReason.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
