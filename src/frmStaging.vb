' A repair staging subform that shows the current unit's latest status history and lets the
' operator move the unit to a processing or scrap status, with a reason code, a comment and an
' outgoing unit state. ShowSubForm resets the stored status, fills the info panel from the
' history, loads the possible next states and localizes the captions. Release or Scrap switches to
' the reason panel and calls LoadReason with a status description, which stores the matching
' status in oUSAssigned. Complete validates the inputs and hands oUSAssigned's description, the
' chosen state and the reason to UnitMgr, so Release or Scrap must be clicked before Complete.
' Most methods catch their own errors and report them through the shared error form instead of
' letting them propagate.
Imports FlexFlow
Imports FlexFlow.ComponentMgr
Imports FlexFlow.ConfigDataMgr
Imports FlexFlow.ConfigurationMgr
Imports FlexFlow.ControlMgr
Imports FlexFlow.CustomerExcelMgr
Imports FlexFlow.EmployeeMgr
Imports FlexFlow.EntityMgr
Imports FlexFlow.FacilityMgr
Imports FlexFlow.FixtureMgr
Imports FlexFlow.FolderMgr
Imports FlexFlow.FunctionalAreaMgr
Imports FlexFlow.HeadMgr
Imports FlexFlow.LocalizationMgr
Imports FlexFlow.LogMgr
Imports FlexFlow.ManifestMgr
Imports FlexFlow.MasterConfigurationMgr
Imports FlexFlow.Message
Imports FlexFlow.ModelMgr
Imports FlexFlow.NumberMgr
Imports FlexFlow.PartMgr
Imports FlexFlow.QueueMgr
Imports FlexFlow.RepairMgr
Imports FlexFlow.ReportMgr
Imports FlexFlow.RoleMgr
Imports FlexFlow.RuleMgr
Imports FlexFlow.ScriptMgr
Imports FlexFlow.SearchMgr
Imports FlexFlow.SecurityMgr
Imports FlexFlow.SegmentMgr
Imports FlexFlow.StationMgr
Imports FlexFlow.TaskMgr
Imports FlexFlow.TicketMgr
Imports FlexFlow.TranslationMgr
Imports FlexFlow.UnitMgr
Imports FlexFlow.UniversalMgr
Imports FlexFlow.UserInterfaceMgr
Imports FlexFlow.UtilityMgr
Imports FlexFlow.WorkOrderMgr
Imports FlexFlow.ZoneMgr
Imports FlexFlow.ffInterfaces
Imports FFComboBox

Namespace Repair
Public Class frmStaging
    Inherits BaseForm.frmSubformBase

#Region "member variables"
    ''' <summary>
    ''' The error form is fetched once for each form instance; every catch block reports through it,
    ''' passing an FFException whole but only the message of any other exception.
    ''' </summary>
    Private m_oErrForm As IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
    ''' <summary>
    ''' The status picked by the last Release or Scrap click is set by GetUnitStatusID and read by
    ''' btnComplete_Click. It is cleared on each ShowSubForm, so it stays Nothing until a
    ''' description matches.
    ''' </summary>
    Private oUSAssigned As UnitStatus
#End Region

    Public Sub New()
        MyBase.New()

        '
        ' Required for Windows Form Designer support
        '

        InitializeComponent()
        '
        ' Add any constructor code after InitializeComponent call
        '

    End Sub

#Region "Handlers"

    ''' <summary>
    ''' Clearing the reason list, reason text and comments first keeps entries from an earlier Scrap
    ''' choice out of this one. LoadReason then appends only reasons for the "Processing" status and
    ''' sets oUSAssigned to it.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click
        Try
            Call ShowReasonPnl()
            cboReasonCode.Items.Clear()
            cboReasonCode.Text = ""
            txtComments.Text = ""

            Call LoadReason("Processing")

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Release, but the reasons and oUSAssigned come from the "Scrap" status.
    ''' </summary>
    Private Sub btnScrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScrap.Click
        Try
            Call ShowReasonPnl()
            cboReasonCode.Items.Clear()
            cboReasonCode.Text = ""
            txtComments.Text = ""
            Call LoadReason("Scrap")

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Try
            ' ItemData at the selected index holds the UnitState object stored by
            ' LoadOutgoingUnitState for that combo entry.
            Dim oUSNext As UnitState = cboOutgoingUnitState.ItemData(cboOutgoingUnitState.SelectedIndex)

            ' The checks run in order: empty reason, reason not found in the list, then empty
            ' outgoing state. Each raises a numbered message with the serial number, focuses the
            ' control at fault and returns without changing the unit.
            If cboReasonCode.Text = "" Then
                m_oErrForm.RaiseError(1000129, Unit.SerialNumber)
                cboReasonCode.Focus()
                Exit Sub
            End If

            If SearchComboBox(cboReasonCode, cboReasonCode.Text) = False Then
                m_oErrForm.RaiseError(1000133, Unit.SerialNumber)
                cboReasonCode.Focus()
                Exit Sub
            End If

            If cboOutgoingUnitState.Text = "" Then
                m_oErrForm.RaiseError(1000132, Unit.SerialNumber)
                cboOutgoingUnitState.Focus()
                Exit Sub
            End If

            ' The subform closes only after the change succeeds; an exception skips CloseSubForm
            ' and leaves the form open with the inputs intact.
            UnitMgr.ChangeUnitStatusAndState(Unit, oUSAssigned.Description, oUSNext.ID, cboReasonCode.Text, txtComments.Text)
            MyBase.CloseSubForm()

        Catch ex As FFSystem.FFException

            m_oErrForm.RaiseError(ex)

        Catch ex As Exception

            m_oErrForm.RaiseError(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Reset hands control back to the base form's default task group.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try

            MyBase.ReloadDefaultTaskGroup()

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Back returns to the info panel, which clears the outgoing state selection and reason text.
    ''' The reason list and comments stay until the next Release or Scrap clears them.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            Call ShowUnitInforPnl()

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try

    End Sub

    Private Sub cboReasonCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboReasonCode.KeyPress
        ' Enter moves focus from reason to comments to outgoing state to Complete.
        If Asc(e.KeyChar) = Keys.Enter Then
            Call txtComments.Focus()
        End If
    End Sub

    Private Sub txtComments_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComments.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Call Me.cboOutgoingUnitState.Focus()
        End If
    End Sub

    Private Sub cboOutgoingUnitState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboOutgoingUnitState.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Call Me.btnComplete.Focus()
        End If
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Resolves the description to a status ID, then adds the reasons that
    ''' GetReasonByNextUnitStatus returns for that ID. Each item is the UnitStatusReason object
    ''' itself, so the combo shows whatever text that object supplies. It only appends, which is why
    ''' the callers clear the combo first. If no status matches, the lookup runs with ID 0.
    ''' </summary>
    Private Sub LoadReason(ByVal UnitStatus As String)

        Try
            Dim iID As Integer = GetUnitStatusID(UnitStatus)
            Dim myUnitStatusReasonColl As UnitStatusReasonCollection = UnitMgr.GetReasonByNextUnitStatus(iID, True)
            If myUnitStatusReasonColl.Count <> 0 Then
                For Each oReason As UnitStatusReason In myUnitStatusReasonColl
                    cboReasonCode.Items.Add(oReason)
                Next
            End If

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' As a side effect, this stores the matched status in oUSAssigned. If no description matches,
    ''' or an error is raised, the function returns 0.
    ''' </summary>
    Private Function GetUnitStatusID(ByVal UnitStatus As String) As Integer

        ' Scans all statuses and stops at the first one whose description equals the argument.
        ' When nothing matches, oUSAssigned keeps its previous value.
        Try
            Dim myUnitStatusColl As UnitStatusCollection = UnitMgr.GetAllUnitStatuses()
            Dim UnitParamSts As UnitStatus

            For Each UnitParamSts In myUnitStatusColl
                If UnitParamSts.Description = UnitStatus Then
                    oUSAssigned = UnitParamSts
                    Return UnitParamSts.ID
                End If
            Next
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' The order matters: oUSAssigned is cleared before anything else, the info panel is filled and
    ''' shown, the state combo is rebuilt for this unit, and the base ShowSubForm runs last, once
    ''' the controls are ready.
    ''' </summary>
    Public Overrides Sub ShowSubForm()
        Try
            DisposeObject()

            Call DisplayUnitInfor()

            Call ShowUnitInforPnl()
            '-- load outgoing unit state
            Call Me.LoadOutgoingUnitState()

            'display Serialnumber 
            lblHeader.Text = Unit.SerialNumber

            Call SetLanguage()

            MyBase.ShowSubForm()

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    Private Sub SetLanguage()
        Try
            ' lblHoldType and lblReason share one label code, as do lblComment and lblComments, so
            ' each pair always shows the same caption.
            lblHoldType.Text = GetLabelTextFromCode(1200334)
            lblUser.Text = GetLabelTextFromCode(1200335)
            lblComment.Text = GetLabelTextFromCode(1200274)
            btnBack.Text = GetLabelTextFromCode(1200241)
            btnComplete.Text = GetLabelTextFromCode(1200269)
            btnRelease.Text = GetLabelTextFromCode(1200336)
            btnScrap.Text = GetLabelTextFromCode(1200179)
            lblReason.Text = GetLabelTextFromCode(1200334)
            lblComments.Text = GetLabelTextFromCode(1200274)
            lblOutgoingUnitState.Text = GetLabelTextFromCode(1200337)
            grpUnitInfor.Text = "         " & GetLabelTextFromCode(1200338)
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    Private Sub DisplayUnitInfor()
        Try
            Dim myHis As HistoryUnitStatusCollection
            ' Requests the latest status history for the unit at its current looper count.
            myHis = UnitMgr.GetUnitLatestStatusHistory(Unit, Unit.LooperCount, False)
            ' Each history entry overwrites the fields, so the last entry wins for comment and
            ' user. The hold type changes only when an entry carries a reason. The fields are
            ' cleared first so that nothing of a unit shown before stays.
            txtHoldTypeInfor.Text = ""
            txtCommentInfor.Text = ""
            txtUserInfor.Text = ""
            For Each oHis As HistoryUnitStatus In myHis
                If oHis.UnitStatusReason Is Nothing = False Then
                    txtHoldTypeInfor.Text = oHis.UnitStatusReason.Description
                End If
                ' IIf evaluates both branches, which is harmless here because both only read
                ' Comment; a Nothing comment is shown as an empty string.
                txtCommentInfor.Text = IIf(oHis.Comment Is Nothing, "", oHis.Comment)
                ' The user field is the first and last name of the entry's employee, joined by a
                ' space.
                txtUserInfor.Text = oHis.Employee.Firstname & " " & oHis.Employee.Lastname
            Next
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On the info panel only Release and Scrap are visible. Resetting the state selection and
    ''' reason text means a return to the reason panel starts with no outgoing state picked.
    ''' </summary>
    Private Sub ShowUnitInforPnl()
        Try
            btnBack.Visible = False
            btnComplete.Visible = False
            btnScrap.Visible = True
            btnRelease.Visible = True
            btnRelease.Focus()
            cboOutgoingUnitState.SelectedIndex = -1
            cboReasonCode.Text = ""
            pnlUnitInfor.BringToFront()

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The reason panel mirrors the info panel: Back and Complete are shown, Release and Scrap are
    ''' hidden, and focus goes to the reason combo.
    ''' </summary>
    Private Sub ShowReasonPnl()
        Try
            btnBack.Visible = True
            btnComplete.Visible = True
            btnScrap.Visible = False
            btnRelease.Visible = False
            cboReasonCode.Focus()
            pnlReason.BringToFront()

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the outgoing state combo from the unit's possible next states. Each entry reads as
    ''' the ID and description joined by " -", so state 5 "Hold" shows as "5 -Hold".
    ''' </summary>
    Private Sub LoadOutgoingUnitState()
        Try
            Dim iIndex As Integer = 0
            Dim oUSColl As UnitStateCollection = UnitMgr.GetAllPossibleNextUnitStates(Unit)
            cboOutgoingUnitState.Items.Clear()
            For Each oUS As UnitState In oUSColl
                cboOutgoingUnitState.Items.Add(oUS.ID.ToString & " -" & oUS.Description)
                ' iIndex starts at 0 right after Clear and rises with each Add, so ItemData at
                ' index k holds the state object of the kth entry, which btnComplete_Click reads
                ' back.
                cboOutgoingUnitState.ItemData(iIndex) = oUS
                iIndex += 1
            Next

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the status chosen for a previously shown unit so that Complete cannot reuse it. Its
    ''' errors are reported with this method's name as context.
    ''' </summary>
    Private Sub DisposeObject()
        Try
            oUSAssigned = Nothing
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "frmStaging::DisposeObject", "DisposeObject")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex, "frmStaging::DisposeObject", "DisposeObject")
        End Try
    End Sub

#End Region

End Class
End Namespace
