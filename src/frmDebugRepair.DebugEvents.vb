' Event handlers for the form's debug and repair workflow: marking test failures or an old defect,
' picking a defect and repair action, adding new failures, and moving between panels.
' cmdDebug_Click opens the defect panel for checked failures or the selected old defect. Selecting
' a leaf in tvwDefectList fills the defect fields, and cmdAddDefect_Click validates the inputs,
' records them through PopulateDebugInfor and ColDebugRepairInfor, then clears the form. The
' handlers share form fields such as m_SelectedFailure, m_DebugInfor, m_Defect, m_SelectedTest and
' m_SelectedNewFailure. Configuration flags are strings compared with "TRUE", and ResetControl
' clears the inputs between steps.
Imports System.Drawing.Color
Imports FlexFlow.Repair.clsDefectLoc
Imports System.Drawing
Imports System.Collections.Generic
Imports FlexFlow
Imports FlexFlowUtilities
Imports Microsoft.VisualBasic
Imports Repair.DeAssembly
Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

    ''' <summary>
    ''' Runs its checks in a fixed order: BOM part in list, then critical-component lot, supplier
    ''' and alternate part, then AML manufacturer fields, then defect and repair action. It then
    ''' branches on whether any test failure is checked. Any failed check raises an error and exits
    ''' before anything is recorded. Only after a successful record does the shared reset at the end
    ''' run. Pressing Enter in txtDefectRemark also runs this handler.
    ''' </summary>
    Private Sub cmdAddDefect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDefect.Click
        ' The two collections start empty and receive one entry per checked failure row; both are
        ' handed to ColDebugRepairInfor after the loop.
        Dim MeasurementDetailCollection, NewFailureCollection As New Collection, NewFailure1 As New NewFailure

        Try
            Dim i As Integer
            'check part value
            Dim bPartFound As Boolean = False
            'check part is assembly part and alternate part assgined bomitem id.
            If m_BomBased.ToUpper = "TRUE" Then
                ' Typed text is accepted only if it matches a list entry, ignoring case, so free
                ' text that is not in the part list is rejected.
                For i = 0 To cboPart.Items.Count - 1 'this part can not be seleted
                    If cboPart.Items(i).ToString.ToUpper = cboPart.Text.ToUpper Then
                        bPartFound = True
                        Exit For
                    End If
                Next
                If bPartFound = False Then
                    m_oErrForm.RaiseError(1000015, Unit.SerialNumber)
                    cboPart.Text = ""
                    txtPartDesc.Text = ""
                    cboPart.Focus()
                    Exit Sub
                End If
                ' cmdDebug_Click sets m_CriticalCompIsCritical to False, so this check applies
                ' only when it has been set True after the debug step started.
                If m_CriticalComp = "TRUE" And m_CriticalCompIsCritical = True Then
                    If txtLotCode.Text = "" Or txtSupplier.Text = "" Then
                        ResetCritical()
                        Me.txtLotCode.Focus()
                        Exit Sub
                    End If
                    If m_AlternatePart.ToUpper = "TRUE" Then
                        If cboAlternatePart.Text = "" Then
                            ResetCritical()
                            Me.cboAlternatePart.Focus()
                            Exit Sub
                        End If
                        ' A False result from SearchComboBox for the typed alternate part is
                        ' handled the same way as an empty entry.
                        If Not SearchComboBox(Me.cboAlternatePart, Me.cboAlternatePart.Text) Then
                            ResetCritical()
                            Me.cboAlternatePart.Focus()
                            Exit Sub
                        End If
                    End If

                End If
            End If
            ' Both manufacturer fields are required. If both are empty, focus ends on the part
            ' number box because the second Focus call runs last.
            If m_AML = "TRUE" Then
                If cboManDesc.Text = "" Or cboManPartNo.Text = "" Then
                    m_oErrForm.RaiseError("EMPTY AML")
                    If cboManDesc.Text = "" Then
                        cboManDesc.Focus()
                    End If
                    If cboManPartNo.Text = "" Then
                        cboManPartNo.Focus()
                    End If
                    Exit Sub
                End If

            End If
            ' An empty defect goes to error 1000032 in the Else branch. In separate debug/repair
            ' mode, a repair action is required only for REPAIRONLY. Otherwise it is always
            ' required.
            If txtDefect.Text <> "" Then
                If m_SEPARATE_DEBUGANDREPAIR = "TRUE" Then
                    If m_DEBUGORREPAIR = "REPAIRONLY" Then
                        If txtRepairAction.Text = "" Then
                            m_oErrForm.RaiseError(1000032)
                            Exit Sub
                        End If
                    End If
                Else
                    If txtRepairAction.Text = "" Then
                        m_oErrForm.RaiseError(1000032)
                        Exit Sub
                    End If
                End If
                ' Checked failures mean the defect applies to them, as in cmdDebug_Click. With
                ' none checked it applies to the old defect held in m_DebugInfor.
                If lvwTestDetail.CheckedItems.Count > 0 Then
                    'This is new failure


                    Dim sStr As String
                    ' The same BOM part and location checks as in the old-defect branch, but here
                    ' the selected entry's item data is read without first testing SelectedIndex.
                    If m_BomBased.ToUpper = "TRUE" Then
                        If cboPart.Text = "" Then
                            m_oErrForm.RaiseError(1000015, Unit.SerialNumber)
                            cboPart.Text = ""
                            txtPartDesc.Text = ""
                            If Me.cboDefectLoc.Enabled Then cboDefectLoc.Text = ""
                            Exit Sub
                        End If
                        If cboPart.Text <> "" Then
                            If cboPart.ItemData(cboPart.SelectedIndex) Is Nothing Then
                                m_oErrForm.RaiseError(1000015, Unit.SerialNumber)
                                cboPart.Text = ""
                                txtPartDesc.Text = ""
                                If Me.cboDefectLoc.Enabled Then cboDefectLoc.Text = ""
                                Exit Sub
                            End If
                            ' A defect location is required only when the location list has
                            ' entries, so parts without locations pass with an empty box.
                            If cboDefectLoc.Items.Count > 0 And cboDefectLoc.Text = "" Then
                                m_oErrForm.RaiseError(1000024, Unit.SerialNumber)
                                cboDefectLoc.Focus()
                                Exit Sub
                            End If
                        End If

                    End If

                    ' Rows tagged with a failure object that is not "Debugged" pass that object on
                    ' with an empty name. Rows with no tag or already "Debugged" count as new
                    ' failures and are keyed as "name~remark", so row "F1" with remark "open"
                    ' becomes "F1~open".
                    For i = 0 To lvwTestDetail.Items.Count - 1
                        If lvwTestDetail.Items(i).Checked = True Then
                            If Not lvwTestDetail.Items(i).Tag Is Nothing Then

                                If lvwTestDetail.Items(i).Tag.ToString <> "Debugged" Then
                                    m_SelectedFailure = lvwTestDetail.Items(i).Tag
                                    sStr = ""
                                Else
                                    lvwTestDetail.Items(i).Tag = "Debugged"
                                    m_SelectedFailure = Nothing
                                    lvwTestDetail.Items(i).ForeColor = Color.DarkRed
                                    m_NewFailure = True
                                    sStr = lvwTestDetail.Items(i).Text
                                    NewFailureCollection.Add(sStr & "~" & lvwTestDetail.Items(i).SubItems(1).Text)
                                End If

                            Else
                                lvwTestDetail.Items(i).Tag = "Debugged"
                                m_SelectedFailure = Nothing
                                lvwTestDetail.Items(i).ForeColor = Color.DarkRed
                                m_NewFailure = True
                                sStr = lvwTestDetail.Items(i).Text
                                NewFailureCollection.Add(sStr & "~" & lvwTestDetail.Items(i).SubItems(1).Text)
                            End If
                            ' Each row is unchecked after processing so a later click does not
                            ' record it again; AliceBlue marks it as done.
                            Call PopulateDebugInfor(m_SelectedFailure, Nothing, sStr)
                            lvwTestDetail.Items(i).BackColor = Color.AliceBlue
                            lvwTestDetail.Items(i).Checked = False
                            ' New-failure rows add Nothing here, so the collection keeps one entry
                            ' per processed row.
                            MeasurementDetailCollection.Add(m_SelectedFailure)
                        End If
                    Next
                    Call ColDebugRepairInfor(Nothing, Nothing, MeasurementDetailCollection, NewFailureCollection)
                    cmdComplete.Enabled = True
                    cboPart.Text = ""
                    txtPartDesc.Text = ""
                    cboDefectLoc.Text = ""
                Else ' this is old failure
                    'check part number

                    If m_BomBased.ToUpper = "TRUE" Then 'The part is assembly part, but in debug repair step, the
                        'reference designator is not speicific, so it is not assigned the bom_item_id.

                        If cboPart.Text = "" Then
                            m_oErrForm.RaiseError(1000015, Unit.SerialNumber)
                            cboPart.Text = ""
                            txtPartDesc.Text = ""
                            If Me.cboDefectLoc.Enabled Then cboDefectLoc.Text = ""
                            Exit Sub
                        End If
                        If cboPart.Text <> "" Then
                            ' Only a selected entry is checked for missing item data.
                            If cboPart.SelectedIndex >= 0 Then
                                If cboPart.ItemData(cboPart.SelectedIndex) Is Nothing Then
                                    m_oErrForm.RaiseError(1000015, Unit.SerialNumber)
                                    cboPart.Text = ""
                                    txtPartDesc.Text = ""
                                    If Me.cboDefectLoc.Enabled Then cboDefectLoc.Text = ""
                                    Exit Sub
                                End If
                            End If

                            If cboDefectLoc.Items.Count > 0 And cboDefectLoc.Text = "" Then
                                m_oErrForm.RaiseError(1000024, Unit.SerialNumber)
                                Me.cboDefectLoc.Focus()
                                Exit Sub
                            End If
                        End If

                    End If


                    ' Old-defect branch: rows are matched to m_DebugInfor by object reference with
                    ' Is, not by text, and only matching rows are recoloured.
                    cmdDebug.Enabled = True
                    cmdRepairAction.BringToFront()
                    tvwRepairAction.BringToFront()
                    lvwOldDefect.SelectedItems.Clear()
                    For i = 0 To lvwOldDefect.Items.Count - 1
                        If lvwOldDefect.Items(i).Tag Is m_DebugInfor Then
                            lvwOldDefect.Items(i).BackColor = Color.AliceBlue
                        End If
                    Next
                    PopulateDebugInfor(Nothing, m_DebugInfor, "")
                    Call ColDebugRepairInfor(Nothing, m_DebugInfor, Nothing, Nothing)
                    ' Cleared after recording so a second click without choosing an old defect
                    ' again does not record the same defect twice.
                    m_DebugInfor = Nothing
                    cmdComplete.Enabled = True
                    cboPart.Text = ""
                    txtPartDesc.Text = ""
                    cboDefectLoc.Text = ""
                End If



            Else
                m_oErrForm.RaiseError(1000032)
                Exit Sub
            End If
            ' Shared reset after a successful add. It re-enables the location box that
            ' cmdDebug_Click may have disabled, returns to the test detail panel, restores the
            ' button panel, and clears the critical-component and defect inputs.
            cboDefectLoc.Enabled = True

            txtRepairAction.Text = ""
            tvwDefectList.BringToFront()
            cmdDefect.BringToFront()
            pnlButton.Visible = True
            pnlTestDetail.BringToFront()
            Me.txtLotCode.Text = ""
            Me.txtSupplier.Text = ""
            Me.txtDateCode.Text = ""
            cboDefectType.Text = ""
            ' Clearing the nodes leaves tvwDefectList.Tag unchanged; that Tag is what
            ' cmdDebug_Click tests before calling LoadDefect again.
            tvwDefectList.Nodes.Clear()
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try

    End Sub

    Private Sub txtDefectRemark_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDefectRemark.KeyPress
        ' Enter in the remark box submits the defect exactly as the Add button would.
        If KeyAscii(e) = System.Windows.Forms.Keys.Return Then
            cmdAddDefect_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' MoveNext returns True when the selected node has any child, so only leaf nodes are taken as
    ''' defects. Choosing a parent node clears the defect text, which makes cmdAddDefect_Click
    ''' reject the add with error 1000032.
    ''' </summary>
    Private Sub tvwDefectList_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwDefectList.AfterSelect
        Try
            Dim bFlag As Boolean = True
            Dim oEnumerator As System.Collections.IEnumerator = tvwDefectList.SelectedNode.Nodes.GetEnumerator
            Do While oEnumerator.MoveNext
                bFlag = False
                Exit Do
            Loop
            If bFlag = True Then
                ' The node's Tag must hold the defect object; it is kept in both m_Defect and
                ' txtDefect.Tag.
                m_Defect = e.Node.Tag
                txtDefect.Text = m_Defect.DefectCode
                txtDesc.Text = m_Defect.Description
                txtDefect.Tag = m_Defect
            Else
                txtDefect.Text = ""
                txtDesc.Text = ""
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses between debug mode and view-only mode for the selected test. The four flag
    ''' combinations work as follows. ReRepair TRUE with LastTest FALSE always debugs. Both TRUE
    ''' debugs only when the first row is the selected test. Both FALSE needs column 3 of the
    ''' selected row to read "NO". LastTest TRUE with ReRepair FALSE needs both the first-row and
    ''' the "NO" conditions.
    ''' </summary>
    Private Sub cmdFailDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFailDetail.Click
        'This command button is visible only when it is RepairOnly.
        Try
            If lvwTestInfor.SelectedItems.Count > 0 Then
                Dim bNotDebug As Boolean = True
                cmdAddFail.Visible = False
                ' Test details load before the mode decision, so they appear in both modes.
                Call Me.GetTestDetail()
                If m_AllowReRepair = "TRUE" And m_RepairLastTest = "FALSE" Then
                    bNotDebug = False

                ElseIf m_RepairLastTest = "TRUE" And m_AllowReRepair = "TRUE" And lvwTestInfor.Items(0).Tag Is m_SelectedTest Then 'This is the last test.
                    bNotDebug = False
                ElseIf m_RepairLastTest = "FALSE" And m_AllowReRepair = "FALSE" And lvwTestInfor.SelectedItems(0).SubItems(3).Text.ToUpper = "NO" Then
                    bNotDebug = False

                ElseIf m_RepairLastTest = "TRUE" And m_AllowReRepair = "FALSE" And lvwTestInfor.Items(0).Tag Is m_SelectedTest And lvwTestInfor.Items(0).SubItems(3).Text.ToUpper = "NO" Then
                    bNotDebug = False
                End If
                ' Both modes hide the detail, back and add-failure buttons and show Home; only
                ' debug mode also shows Debug, Scrap and Complete.
                If bNotDebug = False Then 'debug
                    cmdFailDetail.Visible = False
                    cmdBHome.Visible = False
                    cmdDebug.Visible = True
                    cmdScrap.Visible = True
                    cmdComplete.Visible = True

                    cmdHome.Visible = True
                    cmdAddFail.Visible = False
                Else 'Not debug
                    cmdFailDetail.Visible = False
                    cmdBHome.Visible = False
                    cmdDebug.Visible = False
                    cmdScrap.Visible = False
                    cmdComplete.Visible = False
                    cmdHome.Visible = True
                    cmdAddFail.Visible = False
                End If
            Else
                ' With no test selected the button is disabled rather than showing an error.
                cmdFailDetail.Enabled = False
            End If

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Resets critical-component inputs and turns on KeyPreview, which the back buttons turn off
    ''' again. Checked failures take priority. When none are checked, an old defect must be
    ''' selected, and m_DebugInfor must already hold that defect, because its Defect is read without
    ''' a null check.
    ''' </summary>
    Private Sub cmdDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDebug.Click
        Dim sFailure As String
        Dim bCheck As Boolean = False
        Try
            bCheck = False
            m_CriticalCompIsCritical = False
            txtDateCode.Text = ""
            txtLotCode.Text = ""
            txtSupplier.Text = ""
            Me.KeyPreview = True
            Me.ResetControl()
            Dim i As Integer
            For i = 0 To lvwTestDetail.Items.Count - 1
                If lvwTestDetail.Items(i).Checked = True Then
                    bCheck = True
                    Exit For
                Else
                    bCheck = False
                End If
            Next
            If bCheck = False Then
                If lvwOldDefect.SelectedItems.Count <> 0 Then
                    Dim j As Integer
                    For j = 0 To lvwDefect.Items.Count - 1
                        ' An old defect whose tag object already appears in lvwDefect has been
                        ' recorded, so it is rejected with 1000052 instead of being debugged
                        ' twice.
                        If lvwDefect.Items(j).Tag Is lvwOldDefect.SelectedItems(0).Tag Then
                            m_oErrForm.RaiseError(1000052)
                            Exit Sub
                        End If


                    Next
                    pnlDefect.BringToFront()
                    cmdGetDefect.PerformClick()
                    ' The defect and repair-action trees load only once, while tvwDefectList.Tag
                    ' is still Nothing.
                    If tvwDefectList.Tag Is Nothing Then
                        LoadDefect()
                        LoadRepairAction()
                    End If
                    ' When updating is not allowed, the location, part and selection mode are
                    ' locked. The defect is then re-recorded with the values copied below.
                    If m_UpdateDebug = "TRUE" Then 'Is one user setup in xml file.
                        cmdGetDefect.Visible = True
                        cboDefectLoc.Enabled = True

                    Else
                        cmdGetDefect.Visible = False
                        cboDefectLoc.Enabled = False
                        cboPart.Enabled = False
                        RbRefDesignator.Visible = False
                        RbPartNumber.Visible = False
                    End If
                    cmdRepairAction.BringToFront()
                    tvwRepairAction.BringToFront()
                    txtDefect.Text = lvwOldDefect.SelectedItems(0).Text

                    txtDefect.Tag = m_DebugInfor.Defect
                    txtDesc.Text = m_DebugInfor.Defect.Description
                    lblDefect.Tag = m_DebugInfor
                    ' SubItems(1) holds the part and SubItems(2) the location of the selected old
                    ' defect.
                    cboDefectLoc.Text = lvwOldDefect.SelectedItems(0).SubItems(2).Text
                    cboPart.Text = lvwOldDefect.SelectedItems(0).SubItems(1).Text
                Else
                    m_oErrForm.RaiseError(1000051)
                    Exit Sub
                End If

            Else
                If lvwTestDetail.Items.Count <> 0 Then
                    If lvwTestDetail.CheckedItems.Count <> 0 Then
                        'after the check box is checked, click "debug" button, then the defect treeview will be shown.
                        If tvwDefectList.Tag Is Nothing Then
                            LoadDefect()
                            LoadRepairAction()
                        End If
                        ' Joins the names of the checked rows with ", ". For example, checked "A"
                        ' and "B" give "A, B". sFailure starts as Nothing, which VB treats as
                        ' equal to "" for the first row.
                        For i = 0 To lvwTestDetail.Items.Count - 1
                            If lvwTestDetail.Items(i).Checked = True Then
                                If sFailure = "" Then
                                    sFailure = lvwTestDetail.Items(i).Text
                                Else
                                    sFailure = sFailure & ", " & lvwTestDetail.Items(i).Text
                                End If
                            End If
                        Next
                        Me.rtbFailure.Text = sFailure
                        pnlDefect.BringToFront()
                        cmdGetDefect.PerformClick()
                    Else
                        m_oErrForm.RaiseError(1000051)
                        Exit Sub
                    End If
                End If
                cboPart.Text = ""
                If txtPartDesc.Visible = True Then txtPartDesc.Text = ""

            End If
            ' When defects cannot be searched by type, the type box is emptied and locked.
            If cmdGetDefect.Visible = False Then
                cboDefectType.Text = ""
                cboDefectType.Enabled = False
            End If
            ' The button panel stays hidden until cmdAddDefect_Click or a back button shows it
            ' again.
            pnlButton.Visible = False
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub

    Private Sub lvwTestDetail_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwTestDetail.ColumnClick
        Try
            ' Only the first three columns sort, as strings in the list's current sort order;
            ' clicks on other columns are ignored.
            Select Case e.Column
                Case 0, 1, 2
                    lvwTestDetail.ListViewItemSorter = New clsListViewSorter(e.Column, clsListViewSorter.colType.Strings, lvwTestDetail.Sorting)
                Case Else
            End Select
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try

    End Sub


    Private Sub cmdAddFailure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFailure.Click
        Try
            ' Without the AddFailure access right nothing happens and no panel changes.
            If CheckAccess("Station", "Repair", "AddFailure") = True Then
                pnlAddFailure.BringToFront()
                If tvwFailure.Tag Is Nothing Then
                    LoadFailure()
                End If
                With Me
                    .txtNewFailureStation.Text = m_SelectedTest.Station.Description
                    ' A test with no employee shows an empty name instead of failing.
                    .txtNewFailureEmployee.Text = If(m_SelectedTest.Employee Is Nothing, "", m_SelectedTest.Employee.UserName)
                    .txtNewFailureTestedTime.Text = (m_SelectedTest.TestStartTime)
                End With
                txtNewFailure.Text = ""
                txtfailureRemark.Text = ""
                pnlButton.Visible = False
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The new row gets no Tag, so cmdAddDefect_Click later treats it as a new failure and marks it
    ''' "Debugged". The failure is also registered under the key "code~remark" with the failure
    ''' chosen in tvwFailure.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim NewFailure1 As New NewFailure
        Try
            ' An empty failure code is refused with 1000028 and nothing is added.
            If txtNewFailure.Text <> "" Then
                Dim item As New ListViewItem
                lvwTestDetail.Items.Add(item)
                item.Text = txtNewFailure.Text
                item.SubItems.Add(txtfailureRemark.Text)
                item.BackColor = LemonChiffon
                pnlTestDetail.BringToFront()
                pnlButton.Visible = True
                NewFailure1.AddNewFailure(m_SelectedNewFailure.FailureCode & "~" & txtfailureRemark.Text, m_SelectedNewFailure)
            Else
                m_oErrForm.RaiseError(1000028)
                Exit Sub
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub


    Private Sub tvwFailure_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFailure.AfterSelect
        Try
            Dim bFlag As Boolean = True
            ' Same leaf test as tvwDefectList. A parent node calls ResetControl, which clears more
            ' than the failure fields.
            Dim oEnumerator As System.Collections.IEnumerator = tvwFailure.SelectedNode.Nodes.GetEnumerator
            Do While oEnumerator.MoveNext
                bFlag = False
                Exit Do
            Loop
            If bFlag = True Then
                m_Failure = e.Node.Tag
                txtNewFailure.Text = m_Failure.FailureCode
                txtFailureDes.Text = m_Failure.Description
                ' Kept separately because cmdAdd_Click builds its key from this object's
                ' FailureCode, not from the text box.
                m_SelectedNewFailure = m_Failure
            Else
                Call ResetControl()
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex)
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message)
        End Try
    End Sub


    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Both back buttons return to the test detail panel, clear the inputs and turn off the
        ' KeyPreview that cmdDebug_Click turned on.
        pnlTestDetail.BringToFront()
        pnlButton.Visible = True
        Me.KeyPreview = False

        Call ResetControl()
    End Sub
    Private Sub cmdback2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdback2.Click
        pnlTestDetail.BringToFront()
        pnlButton.Visible = True
        Call ResetControl()
        Me.KeyPreview = False

    End Sub

    ''' <summary>
    ''' Clears the defect, failure and repair inputs, and drops ReplaceInfo and Repair_MUAttribute.
    ''' Which list it empties depends on m_DefectBasedOn. "LOCATION" empties the part list and "PART
    ''' NUMBER" the location list, both ignoring case. An empty value switches to part-number mode
    ''' and empties the location list. Any other value keeps both lists.
    ''' </summary>
    Private Sub ResetControl()

        Me.txtDefect.Text = ""
        txtDefectRemark.Text = ""
        txtDesc.Text = ""
        cboDefectLoc.Text = ""
        txtFailureDes.Text = ""
        If m_DefectBasedOn.ToUpper = "LOCATION" Then
            cboPart.Items.Clear()
        End If
        If m_DefectBasedOn.ToUpper = "PART NUMBER" Then
            cboDefectLoc.Items.Clear()
        End If

        If m_DefectBasedOn = "" Then
            RbPartNumber.Checked = True
            RbRefDesignator.Checked = False
            cboDefectLoc.Items.Clear()
        End If

        txtRepairAction.Text = ""
        txtReworkDesc.Text = ""
        cboDefectType.Text = ""
        btnUnitCompChanged.Enabled = True
        btnComponentChanged.Enabled = True
        ReplaceInfo = Nothing
        Repair_MUAttribute = Nothing

    End Sub
End Class
End Namespace
