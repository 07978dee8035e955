' Stand-in for the client's BaseForm library: the base of every sub-form the client hosts, with
' the button panel, the header and the choice of the unit's next outgoing state.
Namespace BaseForm

    Public Class frmSubformBase
        Inherits Form

        ''' <summary>The unit and task the client hands the sub-form.</summary>
        Public Property Unit As FlexFlow.Unit
        Public Property Task As FlexFlow.Task
        Private m_ConfirmNextOutGoingUnitState As FlexFlow.UnitState

        Protected WithEvents pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 24}
        Protected WithEvents cmdReset As New Button With {.Name = "cmdReset", .Text = "Reset", .Dock = DockStyle.Right, .Width = 104}
        Protected WithEvents lblHeader As New Label With {.Name = "lblHeader", .Dock = DockStyle.Top, .AutoSize = True}
        Protected pnlNextOutGoingUnitState As New Panel With {.Name = "pnlNextOutGoingUnitState", .Visible = False, .Size = New Size(400, 120)}
        Protected pnlNextOutGoingMaterialUnitStatus As New Panel With {.Name = "pnlNextOutGoingMaterialUnitStatus", .Visible = False}
        Protected cboUnitOutputStatus As New ComboBox With {.Name = "cboUnitOutputStatus", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(16, 40), .Width = 240}
        Protected WithEvents btnUnitOutputOK As New Button With {.Name = "btnUnitOutputOK", .Text = "OK", .Location = New Point(272, 40)}

        Public Sub New()
            ' The client's sub-forms are laid out for this font.
            Font = New Font("Verdana", 12.0!)
            pnlNextOutGoingUnitState.Controls.AddRange(New Control() {New Label With {.Text = "Next unit state", .Location = New Point(16, 16)}, cboUnitOutputStatus, btnUnitOutputOK})
            pnlButton.Controls.Add(cmdReset)
            Controls.AddRange(New Control() {pnlNextOutGoingUnitState, pnlNextOutGoingMaterialUnitStatus, lblHeader, pnlButton})
        End Sub

        ''' <summary>The next state chosen for the unit, or Nothing while the operator still has to choose.</summary>
        Protected ReadOnly Property ConfirmNextOutGoingUnitState As FlexFlow.UnitState
            Get
                Return m_ConfirmNextOutGoingUnitState
            End Get
        End Property

        Public Overridable Sub ShowSubForm()
            m_ConfirmNextOutGoingUnitState = Nothing
            pnlNextOutGoingUnitState.Visible = False
        End Sub

        ''' <summary>Closes the sub-form; the client goes on with the next unit.</summary>
        Protected Sub CloseSubForm()
            Close()
        End Sub

        ''' <summary>Leaves the sub-form for the client's default task group.</summary>
        Protected Sub ReloadDefaultTaskGroup()
            Close()
        End Sub

        ''' <summary>
        ''' Reads the states the unit may move to. One is taken at once; several are offered on
        ''' the panel for the operator to choose; none returns False.
        ''' </summary>
        Protected Function GetNextOutgoingUnitState(ByVal u As FlexFlow.Unit) As Boolean
            Dim states As FlexFlow.UnitStateCollection = FlexFlow.UnitMgr.GetAllPossibleNextUnitStates(u)
            m_ConfirmNextOutGoingUnitState = Nothing
            cboUnitOutputStatus.Items.Clear()
            If states.Count = 1 Then m_ConfirmNextOutGoingUnitState = states(0)
            If states.Count > 1 Then
                cboUnitOutputStatus.Items.AddRange(states.ToArray())
                pnlNextOutGoingUnitState.Visible = True
                pnlNextOutGoingUnitState.BringToFront()
            End If
            Return states.Count > 0
        End Function

        ''' <summary>Takes the state chosen on the panel; False when none is chosen.</summary>
        Protected Function SetNextOutGoingUnitStateID() As Boolean
            m_ConfirmNextOutGoingUnitState = CType(cboUnitOutputStatus.SelectedItem, FlexFlow.UnitState)
            If m_ConfirmNextOutGoingUnitState Is Nothing Then Return False
            pnlNextOutGoingUnitState.Visible = False
            Return True
        End Function
    End Class

End Namespace
