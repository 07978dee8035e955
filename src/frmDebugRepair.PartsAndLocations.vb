' Drives the part and location side of the debug and repair form. DisplayTestInfor picks between
' the failed-measurement grid and the debug history grid, and shows or hides repair controls
' according to the mode settings. The two radio buttons switch the selection mode: each clears
' both combo boxes through Reset and refills one of them from PartArr or RefDesArr, which LoadPart
' and LoadLocation fill only once, guarded by IsLoadPart and IsLoadLocation. In BOM-based mode, a
' chosen part narrows the location list to that part's own designators. A component change opens
' the assembly dialog for the selected part, and AssembledPartDT, whose columns BuildDataTable
' creates, holds the old and new part positions used for duplicate checks. Most methods catch
' exceptions and report them through m_oErrForm instead of letting them propagate.
Imports FlexFlow.Interface
Imports FlexFlow.Controls.FFDataGrid
Imports FlexFlow.ControlHost
Imports FlexFlow.ControlHost.FFAssembleHost
Imports FlexFlowSDK2
Imports FlexFlow
Imports DeAssembly
Imports TRC_Input

Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

    ''' <summary>
    ''' With separate debug and repair turned on, DEBUGONLY needs at least one failed measurement
    ''' and hides the repair entry controls, while REPAIRONLY shows the debug history and the repair
    ''' controls. With it turned off, the failure grid is tried first and the debug grid is used
    ''' only when no failed row was produced.
    ''' </summary>
    Private Sub DisplayTestInfor()
        Try
            ' The mode flags are compared exactly with uppercase text, so a value such as "true"
            ' in lower case takes the combined path in the Else branch.
            If m_SEPARATE_DEBUGANDREPAIR = "TRUE" Then
                If m_DEBUGORREPAIR = "DEBUGONLY" Then    ''DebugONLY
                    ' When no failure is found, the error is raised and the method exits before
                    ' any repair control is hidden, so their visibility stays as it was.
                    If FillFailureGrid(m_SelectedTest) = False Then
                        m_oErrForm.RaiseError(1000075, "", "")
                        Exit Sub
                    End If
                    Me.txtRepairAction.Visible = False
                    Me.lblRepair.Visible = False
                    Me.cmdGetRepairAction.Visible = False
                    Me.tvwRepairAction.Visible = False
                    Me.cmdRepairAction.Visible = False
                    Me.btnUnitCompChanged.Visible = False
                    Me.cboAlternatePart.Visible = False
                    Me.lblAlternatePart.Visible = False

                ElseIf m_DEBUGORREPAIR = "REPAIRONLY" Then   ''REPAIRONLY
                    FillDebugGrid()
                    Me.txtRepairAction.Visible = True
                    Me.lblRepair.Visible = True
                    Me.cmdGetRepairAction.Visible = True
                    Me.tvwRepairAction.Visible = True
                    Me.cmdRepairAction.Visible = True
                    ' m_UpdateDebug is uppercased before the comparison, so any casing of "false"
                    ' hides both selection radio buttons.
                    If (Me.m_UpdateDebug.ToUpper = "FALSE") Then
                        Me.RbRefDesignator.Visible = False
                        Me.RbPartNumber.Visible = False
                    End If
                End If
            Else
                ' Example: a test whose three measurements all passed makes FillFailureGrid return
                ' False, so the debug grid is shown. FillFailureGrid also returns False when it
                ' caught an exception.
                If (FillFailureGrid(m_SelectedTest) = False) Then FillDebugGrid()
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears lvwTestDetail and adds one row for each failed measurement, with the columns failure
    ''' code, remark, value, high limit, low limit, name and rule. Returns True only when at least
    ''' one row was added, so a Nothing collection, an all-pass result or a caught exception all
    ''' give False.
    ''' </summary>
    Private Function FillFailureGrid(ByVal SelectedTest As TestDisplayInfo) As Boolean
        Dim IsHaveFailure As Boolean = False
        Try
            Me.lvwTestDetail.Items.Clear()
            Dim MeasureCol As FlexFlow.MeasurementDetailCollection = TestMgr.GetFailedTestMeasurements(m_SelectedTest)
            If Not MeasureCol Is Nothing Then
                For Each Measure As FlexFlow.MeasurementDetail In MeasureCol
                    ' Only failed measurements count, so a test whose measurements all passed
                    ' falls back to the debug grid.
                    If Measure.IsPass = False Then
                        IsHaveFailure = True
                        Dim lv As New System.Windows.Forms.ListViewItem()
                        ' The item is added before its text and subitems are filled, and the order
                        ' of the subitems must match the column order of the list view.
                        Me.lvwTestDetail.Items.Add(lv)

                        lv.Text = Measure.FailureCode
                        lv.SubItems.Add(Measure.Remark)
                        lv.SubItems.Add(Measure.Value)
                        lv.SubItems.Add(Measure.HiLim)
                        lv.SubItems.Add(Measure.LoLim)
                        lv.SubItems.Add(Measure.Name)
                        lv.SubItems.Add(Measure.Rule)
                        ' The row keeps its MeasurementDetail in Tag so that later handlers can
                        ' read the measurement straight from the selected row.
                        lv.Tag = Measure
                    End If
                Next
                ' The add and remove failure controls are only ever shown here and never hidden;
                ' FillDebugGrid is what hides them.
                If m_AllowAddFailure.ToUpper = "TRUE" Then
                    cmdAddFailure.Visible = True
                    cmdRemoveFailure.Visible = True
                    picNewFailure.Visible = True
                    lblNewFailure.Visible = True
                End If
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
        Return IsHaveFailure
    End Function
    ''' <summary>
    ''' Puts the old-defect list in front and hides the new-failure controls, which only belong to
    ''' the failure-grid view.
    ''' </summary>
    Private Sub FillDebugGrid()
        Try
            lvwOldDefect.Visible = True
            lvwOldDefect.BringToFront()
            picNewFailure.Visible = False
            lblNewFailure.Visible = False
            cmdAddFailure.Visible = False
            cmdRemoveFailure.Visible = False

            ' The debug history is reloaded only while lvwDefect has no entries, so once defects
            ' have been recorded, a later call leaves lvwOldDefect as it is.
            If Me.lvwDefect.Items.Count = 0 Then
                Me.lvwOldDefect.Items.Clear()
                GetDebugInfor()
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Adds one combo entry per PartArr item, showing PartNumber and, when Revision is not empty,
    ''' an underscore and the revision. For example, part "ABC" with revision "B" shows "ABC_B", and
    ''' with no revision it shows "ABC". ItemData(i) is set at the same index as the item, so later
    ''' code can get the Part back from SelectedIndex.
    ''' </summary>
    Private Sub InsertPartNumberCb()
        Try
            Dim i As Integer
            Dim objPart As Part
            For i = 0 To PartArr.Count - 1
                objPart = PartArr.Item(i)
                cboPart.ItemData(i) = objPart
                cboPart.Items.Add(objPart.PartNumber & IIf(objPart.Revision = "", "", "_" & objPart.Revision))
            Next
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Copies RefDesArr into the location combo in order, with no de-duplication; the callers clear
    ''' the combo first through Reset.
    ''' </summary>
    Private Sub InsertLocationCb()
        Try
            Dim i As Integer
            Dim strLocation As String
            For i = 0 To RefDesArr.Count - 1
                strLocation = RefDesArr.Item(i)
                cboDefectLoc.Items.Add(strLocation)
            Next
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills PartArr from every product structure entry of the unit's part, leaving out the unit's
    ''' own part so that only components can be picked.
    ''' </summary>
    Private Sub LoadPart()
        Try
            If IsLoadPart = False Then
                Dim i As Integer = 0
                ' The flag is set before the query runs, so if GetAllProductStructure throws,
                ' later calls do not retry and PartArr stays as far as it got.
                IsLoadPart = True
                Dim psCol As FlexFlow.ProductStructureCollection = PartMgr.GetAllProductStructure(Me.Unit.Part)

                For Each ps As ProductStructure In psCol
                    i = i + 1
                    Dim objPart As Part = ps.Part
                    If objPart.ID <> Me.Unit.Part.ID Then PartArr.Add(objPart)
                Next
            End If

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Fills RefDesArr once with every reference designator of the unit's part. The collection is
    ''' read with the indices 1 through Count.
    ''' </summary>
    Private Sub LoadLocation()
        Try
            If IsLoadLocation = False Then
                IsLoadLocation = True
                Dim i As Integer
                Dim RefDesCol As FlexFlow.ProdStrucRefDesignatorCollection = PartMgr.GetAllProdStrucRefDesignator(Me.Unit.Part, False)
                For i = 1 To RefDesCol.Count
                    RefDesArr.Add(RefDesCol.Item(i))
                Next
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Acts only when this button becomes checked. Unchecking the other button raises that button's
    ''' handler, but it does nothing because its Checked is False. LoadPart is not called here, so
    ''' PartArr must already be filled when this runs.
    ''' </summary>
    Private Sub RbPartNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbPartNumber.CheckedChanged
        Try
            If RbPartNumber.Checked Then
                RbRefDesignator.Checked = False
                ' Reset empties both combos before the refill, which prevents duplicate entries
                ' and keeps the ItemData indices lined up with the items.
                Reset()
                InsertPartNumberCb()
                Me.cboPart.Focus()
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    Private Sub RbRefDesignator_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbRefDesignator.CheckedChanged
        Try
            If RbRefDesignator.Checked Then
                ' LoadLocation runs first so that RefDesArr is filled before InsertLocationCb
                ' reads it.
                LoadLocation()
                RbPartNumber.Checked = False
                Reset()
                InsertLocationCb()
                Me.cboDefectLoc.Focus()
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the items and typed text of both combos along with the part description, so no
    ''' selection from the previous mode is left behind.
    ''' </summary>
    Private Sub Reset()
        Try
            cboPart.Items.Clear()
            cboDefectLoc.Items.Clear()
            Me.txtPartDesc.Text = ""
            Me.cboPart.Text = ""
            Me.cboDefectLoc.Text = ""
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Narrows the locations to the selected part only in BOM-based mode while part-number
    ''' selection is active.
    ''' </summary>
    Private Sub PartComboboxEvent()
        Try
            If m_BomBased = "TRUE" Then
                If Me.RbPartNumber.Checked Then
                    GetLocationFromPart()
                End If
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Gets the selected Part through ItemData at SelectedIndex and replaces the location list with
    ''' that part's reference designator locations. The first location is selected when there is at
    ''' least one. A part with no designators leaves the location list empty and its text blank.
    ''' </summary>
    Private Sub GetLocationFromPart()
        Try
            If (cboPart.Text <> "") Then
                Dim tmpPart As Part = CType(cboPart.ItemData(cboPart.SelectedIndex), Part)
                Dim RefDesCol As RefDesignatorCollection = tmpPart.ReferenceDesignators
                Me.cboDefectLoc.Items.Clear()
                Me.cboDefectLoc.Text = ""

                For Each RefDes As RefDesignator In RefDesCol
                    Me.cboDefectLoc.Items.Add(RefDes.Location)
                Next
                If cboDefectLoc.Items.Count <> 0 Then
                    Me.cboDefectLoc.Focus()
                    cboDefectLoc.SelectedIndex = 0
                End If
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' In BOM-based mode with reference-designator selection, a non-empty location is checked with
    ''' CheckLocation. An empty location clears the part combo and description, so no part stays
    ''' paired with a blank location.
    ''' </summary>
    Private Sub LocationEvent()
        Try
            If m_BomBased = "TRUE" Then
                If Me.cboDefectLoc.Text <> "" Then
                    If RbRefDesignator.Checked Then
                        CheckLocation()
                    End If
                Else
                    If RbRefDesignator.Checked Then
                        Me.cboPart.Items.Clear()
                        Me.txtPartDesc.Text = ""
                        Me.cboPart.Text = ""
                    End If
                End If
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the direct children of the unit's product structure that are not PartChanged itself
    ''' and belong to the same part family, provided alternate parts are enabled. Each item is the
    ''' Part fetched by number and by the structure's revision, and ItemData holds the matching
    ''' ProductStructure. When the feature is off, the combo and its label are hidden.
    ''' </summary>
    Private Sub LoadAlternatePart(ByVal PartChanged As Part)
        Try
            Dim IsSameFamily As Boolean
            Dim i As Integer
            If m_AlternatePart.ToUpper = "TRUE" Then
                Dim psCol As FlexFlow.ProductStructureCollection = PartMgr.GetProductStructure(Me.Unit.Part).GetChildren
                Me.cboAlternatePart.Items.Clear()
                Me.cboAlternatePart.Text = ""
                For Each ps As ProductStructure In psCol
                    ' Family rule: if both parts have no family, they count as the same family. If
                    ' only one has a family, they differ. If both have one, the family IDs decide.
                    If ps.Part.ID <> PartChanged.ID Then
                        If PartChanged.PartFamily Is Nothing Then
                            If ps.Part.PartFamily Is Nothing Then
                                IsSameFamily = True
                            Else : IsSameFamily = False
                            End If
                        Else
                            If ps.Part.PartFamily Is Nothing Then
                                IsSameFamily = False
                            Else
                                If ps.Part.PartFamily.ID = PartChanged.PartFamily.ID Then
                                    IsSameFamily = True
                                Else
                                    IsSameFamily = False
                                End If
                            End If
                        End If
                        If IsSameFamily Then
                            ' i starts at 0 and advances only when an item is added, so
                            ' ItemData(i) always lines up with the position of the item added on
                            ' the next line.
                            cboAlternatePart.ItemData(i) = ps
                            cboAlternatePart.Items.Add(PartMgr.GetPart(ps.Part.PartNumber, ps.PartRevision))
                            i = i + 1
                        End If
                    End If
                Next
            Else
                Me.cboAlternatePart.Visible = False
                Me.lblAlternatePart.Visible = False
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Raises error 1000085 with the unit's serial number, then brings the critical component
    ''' button and GroupBox4 forward in white on red. There is no Try block here, so any exception
    ''' reaches the caller.
    ''' </summary>
    Private Sub ResetCritical()
        m_oErrForm.RaiseError(1000085, Me.Unit.SerialNumber, "")
        Me.cmdCriticalComponent.Visible = True
        Me.GroupBox4.Visible = True
        Me.cmdCriticalComponent.BringToFront()
        Me.GroupBox4.BringToFront()
        Me.cmdCriticalComponent.ForeColor = Color.White
        Me.cmdCriticalComponent.BackColor = Color.Red
    End Sub
    ''' <summary>
    ''' Opens the assembly dialog to replace one component. It passes the unit, the selected old
    ''' part, the old designator when one is chosen, and the traceability object. When the part text
    ''' is empty, the dialog is never shown.
    ''' </summary>
    Private Sub UnitComponentChangedProcess()
        Try
            Dim frmPSAssembly As New Assembly.frmPSAssembly
            If Me.cboPart.Text <> "" Then
                Dim OldPart As Part = cboPart.ItemData(Me.cboPart.SelectedIndex)
                If Me.cboDefectLoc.Text <> "" Then frmPSAssembly.OldRefDesignator = Me.cboDefectLoc.Text
                frmPSAssembly.CurrentUnit = Me.Unit
                frmPSAssembly.OldPart = OldPart
                frmPSAssembly.ReplaceOneComponent = True
                frmPSAssembly.AddTraceabilityObject = frmDR_clsTraceComponent
                ' On OK, the replacement result and MU attribute are copied, and both
                ' component-change buttons are disabled so that the replacement happens only once.
                ' If CheckComponent then returns False, ResetControl is called. On cancel, nothing
                ' changes.
                If frmPSAssembly.ShowDialog() = DialogResult.OK Then
                    Me.ReplaceInfo = frmPSAssembly.ReplaceInfo
                    Me.btnUnitCompChanged.Enabled = False
                    btnComponentChanged.Enabled = False
                    Repair_MUAttribute = frmPSAssembly.PSAssembly_MUAttribute

                    If CheckComponent() = False Then ResetControl()
                End If
            End If
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Requires a selected part, raising error 1000029 otherwise. When the traceability object
    ''' allows only critical components (compared in any case), the part must match by ID one of the
    ''' critical parts of the unit's part, or error 1000178 is raised.
    ''' </summary>
    Private Sub btnUnitCompChanged_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnitCompChanged.Click
        Try
            If Me.cboPart.Text = "" Then
                m_oErrForm.RaiseError(1000029, "", "")
                Me.cboPart.Focus()
                Exit Sub
            End If
            If (frmDR_clsTraceComponent.OnlyCriticalComponent.ToUpper = "TRUE") Then
                Dim IsCriticalPart As Boolean = False
                Dim SelectedItemPart As Part = cboPart.ItemData(Me.cboPart.SelectedIndex)
                Dim crPartCol As PartCollection = PartMgr.GetCriticalParts(Me.Unit.Part)
                For Each crPart As Part In crPartCol
                    If crPart.ID = SelectedItemPart.ID Then
                        IsCriticalPart = True
                    End If
                Next
                If IsCriticalPart = False Then '' Not critcal component
                    m_oErrForm.RaiseError(1000178, "", "")
                    Me.cboPart.Focus()
                    Exit Sub
                End If
            End If
            UnitComponentChangedProcess()

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns False when a row of AssembledPartDT matches both the old part ID and old position,
    ''' or both the new part ID and new position; the IDs are compared in their string form because
    ''' the columns hold strings. Example: with the row (12, "R1", 30, "R2"), calling with old 12
    ''' and "R1" gives False and enables the button, while calling with old 15 and "R3" and new 31
    ''' and "R4" gives True and disables it.
    ''' </summary>
    Private Function CheckDuplicatePart(ByVal OldPartID As Integer, ByVal OldPosition As String, ByVal NewPartID As Integer, ByVal NewPosition As String) As Boolean
        Dim drrow As DataRow
        Dim IsNew As Boolean = True
        Try
            If AssembledPartDT.Rows.Count <> 0 Then
                For Each drrow In AssembledPartDT.Rows
                    If drrow.Item("OldPartID") = CStr(OldPartID) And drrow.Item("OldPosition") = OldPosition Then
                        btnUnitCompChanged.Enabled = True
                        IsNew = False
                        ' Exit Try jumps past the disable below, so the button stays enabled after
                        ' a match.
                        Exit Try
                    ElseIf drrow.Item("NewPartID") = CStr(NewPartID) And drrow.Item("NewPosition") = NewPosition Then
                        btnUnitCompChanged.Enabled = True
                        IsNew = False
                        Exit Try
                    End If
                Next
            End If
            ' Reached only when no row matched, which includes an empty table.
            btnUnitCompChanged.Enabled = False

        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
        Return IsNew
    End Function

    ''' <summary>
    ''' Creates the four string columns that CheckDuplicatePart reads by name, so it must run before
    ''' that method is used. A second call would fail on the duplicate column names, and the error
    ''' would be reported through m_oErrForm.
    ''' </summary>
    Private Sub BuildDataTable()
        Try
            AssembledPartDT.Columns.Add("OldPartID", Type.GetType("System.String"))
            AssembledPartDT.Columns.Add("OldPosition", Type.GetType("System.String"))
            AssembledPartDT.Columns.Add("NewPartID", Type.GetType("System.String"))
            AssembledPartDT.Columns.Add("NewPosition", Type.GetType("System.String"))
        Catch ex As FFSystem.FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
End Class
End Namespace
