' These are the event handlers of the debug and repair form. They cover sorting the list views,
' switching between the test panel and the defect and repair-action panels, choosing defects and
' parts, and ending a repair by Scrap or Complete. Both endings ask GetNextOutgoingUnitState and
' ConfirmNextOutGoingUnitState before going on. When a next state exists but no confirmed state is
' set, they hide the action buttons and return without committing. Fields such as m_DebugInfor,
' m_ReworkAction, m_SelectedTest and m_NewFailureIndex carry choices from one event to the next.
' Handlers with a Try send an FFException whole to m_oErrForm.RaiseError and any other exception
' by its message only.
Imports FlexFlow.RepairBuilder
Imports FlexFlow
Imports System.Data.SqlClient

Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

    ''' <summary>
    ''' Only columns 0 to 3 get a sorter; a click on any other column leaves the current sorter in
    ''' place. Assigning ListViewItemSorter makes the ListView sort again. The new sorter is built
    ''' with the list's current Sorting value.
    ''' </summary>
    Private Sub lvwDefect_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDefect.ColumnClick
        Try
            Select Case e.Column
                Case 0, 1, 2, 3
                    Me.lvwDefect.ListViewItemSorter = New clsListViewSorter(e.Column, clsListViewSorter.colType.NullType, Me.lvwDefect.Sorting)
            End Select
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Delegates to RemoveNewFailure, which acts on the failure row recorded by
    ''' lvwTestDetail_ItemCheck.
    ''' </summary>
    Private Sub cmdRemoveFailure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveFailure.Click
        RemoveNewFailure()
    End Sub

#Region "Click cmdScrap"

    ''' <summary>
    ''' Scraps the unit after an access check and a confirmation dialog, then moves it to the
    ''' confirmed outgoing state and commits the task group.
    ''' </summary>
    Private Sub cmdScrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScrap.Click
        Dim strMsg As String

        Try
            If Not CheckAccess("Station", "Repair", "Scrap") Then Exit Sub
            If Not Unit Is Nothing Then
                ' The dialog result is stored in a String and compared with vbOK, so only OK goes
                ' on; Cancel leaves the unit untouched.
                strMsg = MsgBox(ConfigurationMgr.GetMessageFromCode(1000008), MsgBoxStyle.OkCancel, "Warning")
                If strMsg = vbOK Then
                    ' Set only once scrap is confirmed, so a refused or cancelled scrap leaves a
                    ' later Complete on the repair path of btnUnitOutputOK.
                    ClickCmdScrap = True
                    ' The SCRAP status is set before the outgoing state is looked up, and none of
                    ' the exits below undoes it within this method.
                    UnitMgr.ChangeUnitStatus(Unit, "SCRAP", "", "")
                    ' GetNextOutgoingUnitState may be called up to three times here, giving three
                    ' outcomes. False raises error 1103149 and reloads the default task group.
                    ' True with a confirmed state falls through the empty branch to the commit.
                    ' True with no confirmed state hides the controls and returns.
                    If Not GetNextOutgoingUnitState(Unit) Then
                        m_oErrForm.RaiseError(1103149, "", "")
                        ReloadDefaultTaskGroup()
                        Exit Sub
                    ElseIf GetNextOutgoingUnitState(Unit) And Not ConfirmNextOutGoingUnitState Is Nothing Then
                    ElseIf GetNextOutgoingUnitState(Unit) And ConfirmNextOutGoingUnitState Is Nothing Then
                        cmdScrap.Visible = False
                        cmdDebug.Visible = False
                        cmdComplete.Visible = False
                        cmdHome.Visible = False
                        lblRepairCount.Visible = False
                        lblDisRepairCount.Visible = False
                        Exit Sub
                    End If
                    ' The flag is cleared only on the path that reaches the state change. The
                    ' exits above leave it True.
                    ClickCmdScrap = False
                    ' The state change comes before CommitTaskGroupTransaction, so it belongs to
                    ' the task group that is committed. The controls are reset and the test list
                    ' cleared only after the commit.
                    UnitMgr.ChangeUnitState(Unit, ConfirmNextOutGoingUnitState)
                    FlexFlowMgr.CommitTaskGroupTransaction(Task.TaskGroup)
                    ResetControl()
                    lvwTestInfor.Items.Clear()
                    ReloadDefaultTaskGroup()
                End If
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Enter moves focus from location to part. cboPart_KeyPress then moves it on to the remark
    ''' box.
    ''' </summary>
    Private Sub cboDefectLoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboDefectLoc.KeyPress
        Try
            If KeyAscii(e) = Keys.Enter Then cboPart.Focus()
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' This handler has no Try, so an exception from CheckLocEmpty or LocationEvent is not caught
    ''' here.
    ''' </summary>
    Private Sub cboDefectLoc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDefectLoc.Leave
        ' The BOM check runs only when the setting is exactly the string "TRUE". A failed check
        ' clears the location, returns focus to it and skips LocationEvent.
        If m_BomBased = "TRUE" Then
            If Not CheckLocEmpty() Then
                m_oErrForm.RaiseError(1000024, "", "")
                cboDefectLoc.Text = ""
                cboDefectLoc.Focus()
                Exit Sub
            End If
        End If

        LocationEvent()
    End Sub


    Private Sub cboDefectLoc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDefectLoc.LostFocus
    End Sub

#Region "Click cmdComplete"

    ''' <summary>
    ''' Completes the repair: it optionally checks that every failure is covered, then hands the
    ''' stored rework actions to the repair builder and adds the debug repair. Unlike Scrap, it does
    ''' not change the unit state here.
    ''' </summary>
    Private Sub cmdComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComplete.Click
        Try
            Dim oAction As Rework
            Dim booChk As Boolean = False
            Dim i, x As Integer
            Dim oForm As New NewFailure
            ' Each row of lvwTestDetail must be covered, or error 1000080 stops Complete. With no
            ' defect rows the inner loop never runs, so booChk stays False and the first detail
            ' row fails.
            If m_MustDebugAll Then
                For i = 0 To lvwTestDetail.Items.Count - 1
                    For x = 0 To lvwDefect.Items.Count - 1
                        ' A row without a Tag counts as uncovered at once.
                        If lvwTestDetail.Items(i).Tag Is Nothing Then
                            booChk = False
                            Exit For
                        ElseIf lvwTestDetail.Items(i).Tag.ToString = "Debugged" Then
                            If lvwTestDetail.Items(i).BackColor.ToKnownColor = KnownColor.White Or lvwTestDetail.Items(i).BackColor.ToKnownColor = KnownColor.LemonChiffon Then
                                booChk = False
                            Else
                                booChk = True
                                Exit For
                            End If
                        ElseIf Not lvwDefect.Items(x).Tag Is Nothing Then
                            If lvwTestDetail.Items(i).Tag.id = lvwDefect.Items(x).Tag.id Then
                                booChk = True
                                Exit For
                            End If
                        End If
                    Next

                    If Not booChk Then
                        m_oErrForm.RaiseError(1000080, "", "")
                        Exit Sub
                    Else
                        ' booChk is cleared before the next detail row so one covered row cannot
                        ' carry over to the next.
                        booChk = False
                    End If
                Next
            End If

            ' At least one defect is needed. With none, error 1000068 is raised and Complete is
            ' disabled.
            If lvwDefect.Items.Count > 0 Then
                ' Indexes 0 through m_RepairInforHTIndex are read inclusively, and empty slots are
                ' skipped.
                For i = 0 To m_RepairInforHTIndex
                    oAction = m_ReworkHT.Item(i)
                    If Not oAction Is Nothing Then
                        m_RepairBuilder.AddDebugRepairActionToRepair(oAction)
                    End If
                Next

                ' This is the same three-way outgoing-state check as in cmdScrap_Click. Only a
                ' confirmed state lets the repair be added and the subform closed.
                If Not GetNextOutgoingUnitState(Unit) Then
                    m_oErrForm.RaiseError(1103149, "", "")
                    ReloadDefaultTaskGroup()
                    Exit Sub
                ElseIf GetNextOutgoingUnitState(Unit) And Not ConfirmNextOutGoingUnitState Is Nothing Then
                ElseIf GetNextOutgoingUnitState(Unit) And ConfirmNextOutGoingUnitState Is Nothing Then
                    cmdScrap.Visible = False
                    cmdDebug.Visible = False
                    cmdComplete.Visible = False
                    cmdHome.Visible = False
                    lblRepairCount.Visible = False
                    lblDisRepairCount.Visible = False
                    Exit Sub
                End If

                AddDebugRepair()
                ResetControl()
                ' RemoveAllFailure is called on a NewFailure instance created at the top of this
                ' method.
                oForm.RemoveAllFailure()
                CloseSubForm()
            Else
                m_oErrForm.RaiseError(1000068, "", "")
                cmdComplete.Enabled = False
                Exit Sub
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' The defect panel is always brought forward. Defects are loaded only when the filter lookup
    ''' is "DEFECT MAP", compared without regard to case, and only after the defect type validates.
    ''' </summary>
    Private Sub cmdGetDefect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetDefect.Click
        cmdDefect.BringToFront()
        tvwDefectList.BringToFront()
        If m_FilterLookUp.ToUpper = "DEFECT MAP" Then
            If Not ValidateDefectType() Then
                m_oErrForm.RaiseError(1000150, "", "")
                cboDefectType.Focus()
                Exit Sub
            End If

            LoadDefect()
        End If
    End Sub

    Private Sub cmdGetRepairAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetRepairAction.Click
        cmdRepairAction.BringToFront()
        tvwRepairAction.BringToFront()
    End Sub

    ''' <summary>
    ''' MoveNext on the child enumerator is True when the node has children. Such a group node
    ''' clears both text boxes, and only a leaf's Tag is taken as the rework action.
    ''' </summary>
    Private Sub tvwRepairAction_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwRepairAction.AfterSelect
        Try
            If tvwRepairAction.SelectedNode.Nodes.GetEnumerator.MoveNext Then
                txtReworkDesc.Text = ""
                txtRepairAction.Text = ""
            Else
                ' The action is kept in m_ReworkAction and also on txtRepairAction.Tag.
                m_ReworkAction = e.Node.Tag
                txtRepairAction.Tag = m_ReworkAction
                txtReworkDesc.Text = m_ReworkAction.Description
                txtRepairAction.Text = m_ReworkAction.ReworkActionCode
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' SelectedItems(0) throws when nothing is selected, and that exception is reported through the
    ''' general Catch. A row with empty text counts as already repaired and clears m_DebugInfor.
    ''' </summary>
    Private Sub lvwOldDefect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwOldDefect.Click
        Try

            If lvwOldDefect.SelectedItems(0).Text <> "" Then
                cmdDebug.Enabled = True
                ' The defect and part of the chosen debug record are parked on the label Tags.
                If Not lvwOldDefect.SelectedItems(0).Tag Is Nothing Then
                    m_DebugInfor = lvwOldDefect.SelectedItems(0).Tag
                    lblDefect.Tag = m_DebugInfor.Defect
                    lblPart.Tag = m_DebugInfor.Part
                End If
            Else
                m_oErrForm.RaiseError("This Defect had been Repaired", "", "")
                m_DebugInfor = Nothing
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Here all ten columns, 0 to 9, are sortable.
    ''' </summary>
    Private Sub lvwRepairHisory_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwRepairHisory.ColumnClick
        Try
            Select Case e.Column
                Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9
                    Me.lvwRepairHisory.ListViewItemSorter = New clsListViewSorter(e.Column, clsListViewSorter.colType.NullType, Me.lvwRepairHisory.Sorting)
            End Select
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    Private Sub lvwTestInfor_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwTestInfor.ColumnClick
        Try
            Select Case e.Column
                Case 0, 1, 2, 3
                    Me.lvwTestInfor.ListViewItemSorter = New clsListViewSorter(e.Column, clsListViewSorter.colType.NullType, Me.lvwTestInfor.Sorting)
            End Select
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    Private Sub lvwDefect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDefect.DoubleClick
        RemoveDebug()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so CurrentValue Unchecked means the row is
    ''' being checked. A checked row without a Tag is a new failure: its index is kept and Remove
    ''' Failure is enabled.
    ''' </summary>
    Private Sub lvwTestDetail_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwTestDetail.ItemCheck
        Try
            If e.CurrentValue = CheckState.Unchecked Then
                lvwTestDetail.Items(e.Index).Selected = True
                If lvwTestDetail.Items(e.Index).Tag Is Nothing Then
                    m_NewFailure = True
                    m_NewFailureIndex = e.Index
                    cmdRemoveFailure.Enabled = True
                Else
                    cmdRemoveFailure.Enabled = False
                End If
            Else
                lvwTestDetail.Items(e.Index).Selected = False
                cmdRemoveFailure.Enabled = False
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns to the test panel. Add Fail is shown only when m_AddFailure is "TRUE".
    ''' </summary>
    Private Sub cmdHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHome.Click
        Try
            pnlTest.Visible = True
            pnlTest.BringToFront()
            cmdDebug.Visible = False
            cmdScrap.Visible = False
            cmdComplete.Visible = False
            cmdFailDetail.Visible = True
            cmdHome.Visible = False
            If m_AddFailure = "TRUE" Then
                cmdAddFail.Visible = True
            Else
                cmdAddFail.Visible = False
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    Private Sub cmdBHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBHome.Click
        Try
            ReloadDefaultTaskGroup()
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' While no defect is recorded, clicking a test makes it the current test, highlights it
    ''' LemonChiffon and clears the detail and defect lists. Once defects exist, a click only shows
    ''' history and m_SelectedTest stays as it was.
    ''' </summary>
    Private Sub lvwTestInfor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwTestInfor.Click
        Dim i As Integer
        Try
            Dim oTestInfor As TestDisplayInfo
            If lvwDefect.Items.Count = 0 Then
                lvwTestInfor.SelectedItems(0).BackColor = Color.LemonChiffon
                m_SelectedTest = lvwTestInfor.SelectedItems(0).Tag
                oTestInfor = lvwTestInfor.SelectedItems(0).Tag
                lvwTestDetail.Items.Clear()
                lvwDefect.Items.Clear()
            Else
                oTestInfor = lvwTestInfor.SelectedItems(0).Tag
            End If
            ' Every row but the current test's ends up White.
            For i = 0 To lvwTestInfor.Items.Count - 1
                If Not lvwTestInfor.Items(i).Tag Is m_SelectedTest Then lvwTestInfor.Items(i).BackColor = Color.White
            Next
            ' Repair history is shown for the clicked test even when it is not the current one.
            If Not oTestInfor Is Nothing Then
                ShowRepairHistory(oTestInfor)
                cmdFailDetail.Enabled = True
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub


    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Try
            ReloadDefaultTaskGroup()
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' LoadFrom resolves the relative name "DeAssembly.dll" against the current directory. The unit
    ''' is placed in custom data under "OBJUNIT" before the dialog opens. If CreateInstance finds no
    ''' such type it returns Nothing, and the cast then throws into the general Catch.
    ''' </summary>
    Private Sub cmdDeassembly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeassembly.Click
        Try
            Dim assem As Reflection.Assembly = Reflection.Assembly.LoadFrom("DeAssembly.dll")
            Dim m_Deassm As Object = assem.CreateInstance("DeAssembly.frmDeAssembly")
            UtilityMgr.AddCustomData("OBJUNIT", Unit)

            CType(m_Deassm, Form).Width = 700
            CType(m_Deassm, Form).StartPosition = FormStartPosition.CenterScreen
            CType(m_Deassm, Form).TopMost = True
            CType(m_Deassm, Form).FormBorderStyle = FormBorderStyle.FixedToolWindow
            CType(m_Deassm, Form).ShowDialog()
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' booAddFailTest stays True only while GetTestInfor runs and is cleared when it returns True.
    ''' A False return exits with the flag still True. When access is denied, nothing happens.
    ''' </summary>
    Private Sub cmdAddFail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFail.Click
        Try
            If CheckAccess("Station", "Repair", "Add Fail Test") Then
                booAddFailTest = True
                If Not GetTestInfor() Then
                    Exit Sub
                End If
                booAddFailTest = False
            End If
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

#Region "cboPart Event"

    ''' <summary>
    ''' Enter moves focus from part to the defect remark.
    ''' </summary>
    Private Sub cboPart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPart.KeyPress
        Dim m_Parts As PartCollection
        Dim oPart As Part
        Try
            If KeyAscii(e) = Keys.Enter Then txtDefectRemark.Focus()
        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Validates the chosen part, fills its description and, when critical components are enabled,
    ''' checks whether it is a critical part of the unit.
    ''' </summary>
    Private Sub cboPart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPart.Leave
        Dim m_Parts As PartCollection
        Dim oPart As Part, m_CurPart As Part
        Dim bolCriticalParts As Boolean
        Try
            If cboPart.Text <> "" Then
                ' When no part is found for the selected entry, error 1000040 is raised, both
                ' boxes are cleared and focus returns to the part box.
                m_CurPart = cboPart.ItemData(cboPart.SelectedIndex)
                If Not m_CurPart Is Nothing Then
                    txtPartDesc.Text = m_CurPart.Description
                    PartComboboxEvent()
                Else
                    m_oErrForm.RaiseError(1000040, "", "")
                    cboPart.Text = ""
                    txtPartDesc.Text = ""
                    cboPart.Focus()
                    Exit Sub
                End If

                ' The check runs only when m_CriticalComp is "TRUE". Part number and revision are
                ' both compared without regard to case, and the first match returns early.
                If m_CriticalComp = "TRUE" Then
                    m_Parts = PartMgr.GetCriticalParts(Unit.Part)
                    If m_Parts.Count > 0 Then
                        For Each oPart In m_Parts
                            bolCriticalParts = _
                                oPart.PartNumber.ToUpper = m_CurPart.PartNumber.ToUpper _
                                And oPart.Revision.ToUpper = m_CurPart.Revision.ToUpper
                            ' On a match the critical-component button turns red, lot code entry
                            ' gets focus, the flag is set and alternate parts are loaded.
                            If bolCriticalParts Then
                                cmdCriticalComponent.Visible = True
                                GroupBox4.Visible = True
                                cmdCriticalComponent.BringToFront()
                                GroupBox4.BringToFront()
                                cmdCriticalComponent.ForeColor = Color.White
                                cmdCriticalComponent.BackColor = Color.Red
                                txtLotCode.Focus()
                                m_CriticalCompIsCritical = True
                                LoadAlternatePart(m_CurPart)
                                Exit Sub
                            End If
                        Next
                    End If

                    ' Reached when no critical part matches or the list is empty. It clears the
                    ' flag and the date, lot and supplier fields and hides the critical-component
                    ' controls.
                    m_CriticalCompIsCritical = False
                    txtDateCode.Text = ""
                    txtLotCode.Text = ""
                    txtSupplier.Text = ""
                    cmdCriticalComponent.Visible = False
                    GroupBox4.Visible = False
                End If
            Else
                ' With an empty part, the location list is cleared only in part-number mode.
                If RbPartNumber.Checked Then
                    cboDefectLoc.Items.Clear()
                    cboDefectLoc.Text = ""
                End If
                txtPartDesc.Text = ""
            End If

        Catch fExcept As FFSystem.FFException
            m_oErrForm.RaiseError(fExcept, "", "")
        Catch exc As Exception
            m_oErrForm.RaiseError(exc.Message, "", "")
        End Try
    End Sub

    Private Sub cboPart_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPart.LostFocus

    End Sub

#End Region


End Class
End Namespace
