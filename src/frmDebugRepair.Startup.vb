' Sets up the debug and repair form for the current unit and keeps its list of debug entries up to
' date. ShowSubForm resets the form and calls GetSetting first, because every later visibility and
' enable decision compares the upper-cased m_ settings that GetSetting fills. It then applies
' SetLanguage and the repair-limit check. If the limit allows, it loads the test information and
' configures the controls. PopulateDebugInfor and RemoveDebug share a rule: column 6 of each
' lvwDefect row holds the m_ReworkHT key, which removal uses to drop the matching rework entry.
' ShowRepairHistory caches the unit's full repair list once, then lists the repairs for one test.
Option Explicit On

Imports FlexFlow
Imports FlexFlow.ConfigurationMgr
Imports FFSystem

Imports System.Windows.Forms
Imports System.Exception


Imports FFCombo

Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

#Region " Set Language "

    ''' <summary>
    ''' Each caption is looked up by a numeric label code, and several controls share one code, so
    ''' changing a code changes every caption that uses it.
    ''' </summary>
    Private Sub SetLanguage()
        With Me
            .lblNewFailure.Text = GetLabelTextFromCode(1200011)
            .lblPart.Text = GetLabelTextFromCode(1200033)
            .lblTestedTime.Text = GetLabelTextFromCode(1200157)

            .colDefect.Text = GetLabelTextFromCode(1200109)
            .colEmployee.Text = GetLabelTextFromCode(1200093)
            .colFailure.Text = GetLabelTextFromCode(1200097)
            .colFailureRemark.Text = GetLabelTextFromCode(1200042)
            .colLocation.Text = GetLabelTextFromCode(1200012)
            .colPartNumber.Text = GetLabelTextFromCode(1200033)
            .colRemark.Text = GetLabelTextFromCode(1200042)
            .colStation.Text = GetLabelTextFromCode(1200086)
            .colTestTime.Text = GetLabelTextFromCode(1200157)

            .cmdDebug.Text = GetLabelTextFromCode(1200180)
            .cmdDefect.Text = GetLabelTextFromCode(1200109)
            .cmdFailDetail.Text = GetLabelTextFromCode(1200051)
            .cmdFailureList.Text = GetLabelTextFromCode(1200097)
            .cmdRemoveFailure.Text = GetLabelTextFromCode(1200181)
            .cmdScrap.Text = GetLabelTextFromCode(1200179)
            .cmdBack.Text = GetLabelTextFromCode(1200100)
            .cmdback2.Text = GetLabelTextFromCode(1200100)
            .cmdComplete.Text = GetLabelTextFromCode(1200102)
            .cmdAddFailure.Text = GetLabelTextFromCode(1200099)
            .cmdAdd.Text = GetLabelTextFromCode(1200099)
            .cmdAddDefect.Text = GetLabelTextFromCode(1200099)

            .lblComment.Text = GetLabelTextFromCode(1200042)
            .lblDefect.Text = GetLabelTextFromCode(1200109)
            .lblDefectLoc.Text = GetLabelTextFromCode(1200012)
            .lblDescription.Text = GetLabelTextFromCode(1200081)
            .lblNewFailureDesc.Text = GetLabelTextFromCode(1200081)
            .lblEmployee.Text = GetLabelTextFromCode(1200093)
            .lblNewFailureEmp.Text = GetLabelTextFromCode(1200093)
            .lblNewFailureSt.Text = GetLabelTextFromCode(1200086)
            .lblNewFailureTime.Text = GetLabelTextFromCode(1200157)
            .rtbNewFailure.Text = GetLabelTextFromCode(1200183)
            .rtbDefect.Text = GetLabelTextFromCode(1200184)
            .colDebugedFailure.Text = GetLabelTextFromCode(1200011)

            ' This replaces the caption given to lblNewFailure at the top of the block, so
            ' lblNewFailure shows the text for this code.
            .lblNewFailure.Text = GetLabelTextFromCode(1200186)
            .lblDefectRemark.Text = GetLabelTextFromCode(1200042)
            .lblAddFailure.Text = GetLabelTextFromCode(1200011)
            .cmdRepairAction.Text = GetLabelTextFromCode(1200187)
            .cmdGetDefect.Text = GetLabelTextFromCode(1200107)
            .cmdGetRepairAction.Text = GetLabelTextFromCode(1200107)

            .colReworkAction.Text = GetLabelTextFromCode(1200187)
            .lblRepair.Text = GetLabelTextFromCode(1200187)

            .lblDefectEmployee.Text = GetLabelTextFromCode(1200093)
            .lblDefectStation.Text = GetLabelTextFromCode(1200086)
            .lblDefectTime.Text = GetLabelTextFromCode(1200157)
            .cmdBHome.Text = GetLabelTextFromCode(1200241)
            .cmdHome.Text = GetLabelTextFromCode(1200241)

            'title value form
            .colName.Text = GetLabelTextFromCode(1200141)
            .colValue.Text = GetLabelTextFromCode(1200142)
            .colHiLim.Text = GetLabelTextFromCode(1200237)
            .colLoLim.Text = GetLabelTextFromCode(1200238)
            .colRule.Text = GetLabelTextFromCode(1200239)
            .lblDisplayFailure.Text = GetLabelTextFromCode(1200097)

            'Title for repair history
            .colEmployee.Text = GetLabelTextFromCode(1200093)
            .colStation.Text = GetLabelTextFromCode(1200086)
            .colTestTime.Text = GetLabelTextFromCode(1200157)
            .colRepaired.Text = GetLabelTextFromCode(1200248)
            .colRHDefect.Text = GetLabelTextFromCode(1200109)
            .colRHFailure.Text = GetLabelTextFromCode(1200097)
            .colRHLocation.Text = GetLabelTextFromCode(1200012)
            .colRHStation.Text = GetLabelTextFromCode(1200086)
            .colRHPart.Text = GetLabelTextFromCode(1200033)
            .colRHRemark.Text = GetLabelTextFromCode(1200042)
            .colRHReworkAction.Text = GetLabelTextFromCode(1200187)
            .colRHREmployee.Text = GetLabelTextFromCode(1200093)

            .lblRepairCount.Text = GetLabelTextFromCode(1200242)

            .cmdAddFail.Text = GetLabelTextFromCode(1200258)

            .RbPartNumber.Text = GetLabelTextFromCode(1200348)
            .RbRefDesignator.Text = GetLabelTextFromCode(1200349)
            .lblAlternatePart.Text = GetLabelTextFromCode(1200033)
        End With
    End Sub

#End Region

    ''' <summary>
    ''' DisposeObject runs before the base ShowSubForm so the base setup starts from released
    ''' objects, and ReplaceInfo is cleared so nothing carries over from the previous unit.
    ''' </summary>
    Public Overrides Sub ShowSubForm()
        Try
            DisposeObject()
            MyBase.ShowSubForm()

            ReplaceInfo = Nothing


            Dim oDefectTxt As ComboBox = Me.cboDefectLoc
            AddHandler oDefectTxt.KeyUp, AddressOf AutoCompleteCombo_KeyUp
            AddHandler oDefectTxt.Leave, AddressOf AutoCompleteCombo_Leave
            Me.cmdFailureList.BackColor = Color.DarkOrange
            lvwTestDetail.BackColor = Color.White
            lvwOldDefect.BackColor = Color.White
            lvwTestInfor.BackColor = Color.White
            lvwDefect.BackColor = Color.White
            picNewFailure.BackColor = Color.LemonChiffon
            cmdDefect.BackColor = Color.CornflowerBlue
            cmdRepairAction.BackColor = Color.LimeGreen
            picDebuggedFailure.BackColor = Color.AliceBlue
            Me.lblTest.BackColor = Color.DarkGray
            Me.lblRHistory.BackColor = Color.DarkGray

            pnlTest.BringToFront()

            ' GetSetting must come before the limit check below, because it fills m_RepairLimit
            ' and turns an empty value into "0".
            GetSetting()
            SetLanguage()


            ' A limit of 0 turns the check off. For example, a limit of 3 with 3 earlier repairs
            ' blocks the unit, and 2 repairs lets it through. An empty REPAIRLIMIT reads as 0.
            If RepairMgr.GetRepairCount(Unit) >= CInt(m_RepairLimit) And CInt(m_RepairLimit) <> 0 Then

                ' The message adds the current count after the label text, so three earlier
                ' repairs show as the label text followed by "=3". Clicking cmdReset in code runs
                ' its click handler and ends setup for this unit.
                m_oErrForm.RaiseError(1000079, GetLabelTextFromCode(1200242) & "=" & CStr(RepairMgr.GetRepairCount(Unit)), "")
                cmdReset.PerformClick()

            Else

                ' When test information can't be loaded, none of the control setup below runs.
                If GetTestInfor() = False Then
                    Exit Sub
                End If



                ' An empty BOMBASED does not enter this branch, because only the exact value FALSE
                ' hides the BOM controls. DEFECTBASEDON is likewise read only for FALSE.
                If UCase(m_BomBased) = "FALSE" Then
                    RbRefDesignator.Visible = False
                    RbPartNumber.Visible = False

                    cboDefectLoc.DropDownStyle = ComboBoxStyle.Simple
                    ' LOCATION hides the part controls. Any other value, including PART NUMBER,
                    ' hides the location controls and shows the part controls.
                    If m_DefectBasedOn.ToUpper = "LOCATION" Then
                        cboPart.Visible = False
                        txtPartDesc.Visible = False
                        lblPart.Visible = False
                        btnUnitCompChanged.Visible = False
                    Else
                        lblDefectLoc.Visible = False
                        cboDefectLoc.Visible = False

                        cboPart.Visible = True
                        txtPartDesc.Visible = True

                        ' UnitComponentChanged is loaded only when DEFECTBASEDON is PART NUMBER,
                        ' so the button can appear only in that case.
                        If m_UnitComponentChanged.ToUpper = "TRUE" Then
                            btnUnitCompChanged.Visible = True
                        End If
                    End If
                End If


                LoadPart()
                InsertPartNumberCb()

                ' GetSetting upper-cases ADDFAILURE and stores FALSE when it is empty, so this
                ' exact comparison treats an absent setting as off.
                If m_AddFailure = "TRUE" Then
                    Me.cmdAddFail.Visible = True
                Else
                    Me.cmdAddFail.Visible = False
                End If

                ' An empty AML setting is stored as FALSE, so the manufacturer fields stay hidden
                ' unless AML is TRUE.
                If m_AML = "TRUE" Then
                    Me.lblManDesc.Visible = True
                    Me.lblManPartNo.Visible = True
                    cboManDesc.Visible = True
                    cboManPartNo.Visible = True
                Else
                    Me.lblManDesc.Visible = False
                    Me.lblManPartNo.Visible = False
                    cboManDesc.Visible = False
                    cboManPartNo.Visible = False
                End If

                ' ALLOWADDFAILURE defaults to FALSE, so the new-failure controls stay hidden
                ' unless the setting is present and not FALSE.
                If UCase(m_AllowAddFailure) = "FALSE" Then
                    picNewFailure.Visible = False
                    lblNewFailure.Visible = False
                    cmdAddFailure.Visible = False
                    cmdRemoveFailure.Visible = False
                End If
                ' The entry time is stamped here, after the limit check and the test load, in the
                ' FF time format.
                m_EnterTime = UtilityMgr.FormatToFFTime(Now)
                cmdComplete.Enabled = False
                lblHeader.Text = Unit.SerialNumber
                cmdDebug.Visible = False
                cmdScrap.Visible = False
                cmdComplete.Visible = False
                cmdFailDetail.Visible = True
                cmdHome.Visible = False
                pnlButton.Visible = True
                ' pnlTest is brought forward after pnlButton, so pnlTest ends on top.
                pnlButton.BringToFront()
                pnlTest.BringToFront()

                BuildDataTable()
                BuildPartDTDataTable()
                LoadDefectType()

                ' The defect type list can be used only with the DEFECT MAP filter on a BOM-based
                ' setup. Every other combination disables it.
                If m_FilterLookUp.ToUpper = "DEFECT MAP" And m_BomBased = "TRUE" Then
                    cboDefectType.Enabled = True
                Else
                    cboDefectType.Enabled = False
                End If
                TraceabilityInitialProcess()

                ' KeyPreview is switched off in both branches. Macro shortcuts load only when
                ' MacroRepairSetting.xml exists in the current working directory, not the program
                ' folder.
                If m_AllowMacroRepair = True Then
                    Me.KeyPreview = False
                    cmdMacroSetting.Visible = True
                    cmdMacroFrontSetting.Visible = True
                    ShowDBInfo()
                    If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory & "\MacroRepairSetting.xml") Then
                        LoadMacroShortCut()
                    End If
                Else
                    Me.KeyPreview = False
                End If
            End If

        Catch oEx As FFException
            ' FFException is passed whole to the error form, while any other exception passes only
            ' its message.
            m_oErrForm.RaiseError(oEx, "", "")
        Catch oEx As System.Exception
            m_oErrForm.RaiseError(oEx.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the character code of the pressed key as a Short, so pressing A gives 65.
    ''' </summary>
    Public Function KeyAscii(ByVal UserKeyArgument As System.Windows.Forms.KeyPressEventArgs) As Short
        Return CShort(Asc(UserKeyArgument.KeyChar))
    End Function

    'Read setting function
    Private Sub GetSetting()

        ' Most values are upper-cased as they are read, so the rest of the form compares against
        ' upper-case literals such as TRUE and FALSE.
        Try

            m_AML = UCase(Task.GetSetting("AML"))
            m_CriticalComp = UCase(Task.GetSetting("CRITICALCOMP"))

            'Read setting if not exist set as FALSE
            m_MustDebugAll = IIf(UCase(Task.GetSetting("MUSTDEBUGALL")) = "", "FALSE", UCase(Task.GetSetting("MUSTDEBUGALL")))
            m_RepairLimit = UCase(Task.GetSetting("REPAIRLIMIT"))

            m_AllowAddFailure = IIf(UCase(Task.GetSetting("ALLOWADDFAILURE")) = "", "FALSE", UCase(Task.GetSetting("ALLOWADDFAILURE")))
            m_BomBased = UCase(Task.GetSetting("BOMBASED"))
            m_UpdateDebug = UCase(Task.GetSetting("UPDATEDEBUG"))
            m_AllowReRepair = UCase(Task.GetSetting("ALLOWREREPAIR"))
            m_RepairLastTest = UCase(Task.GetSetting("DEBUGLASTTEST"))

            m_AddFailure = IIf(UCase(Task.GetSetting("ADDFAILURE")) = "", "FALSE", UCase(Task.GetSetting("ADDFAILURE")))
            m_FILTER_RA_LOOKUP = UCase(Task.GetSetting("FilterRALookUp"))
            m_FILTER_RA_LOOKUP_STTYID = UCase(Task.GetSetting("FilterRALookUpSTTYID"))
            m_FILTER_RA_LOOKUP_PART = UCase(Task.GetSetting("FilterRALookUpPart"))
            m_FILTER_RA_LOOKUP_PFAMILY = UCase(Task.GetSetting("FilterRALookUpPFamily"))

            m_FilterLookUp = UCase(Task.GetSetting("FILTERLOOKUP"))
            m_FilterLookUp_StTyID = Task.GetSetting("FilterLookUpSTTYID").ToUpper
            m_FilterLookUp_Part = Task.GetSetting("FilterLookUpPart").ToUpper
            m_FilterLookUp_PartFamily = Task.GetSetting("FilterLookUpPFamily").ToUpper
            'Repair failure list filter
            m_MTfilter = UCase(Task.GetSetting("REPAIRFILTERFAILURE"))
            m_RepairFilterLookUp_StTyID = Task.GetSetting("RepairFilterLookUpSTTYID").ToUpper
            m_RepairFilterLookUp_Part = Task.GetSetting("RepairFilterLookUpPart").ToUpper
            m_RepairFilterLookUp_PartFamily = Task.GetSetting("RepairFilterLookUpPFamily").ToUpper

            ' Only an empty value or FALSE turns macro repair off. Any other text, such as YES,
            ' turns it on.
            m_AllowMacroRepair = IIf(UCase(Task.GetSetting("MACROREPAIR")) = "" Or UCase(Task.GetSetting("MACROREPAIR")) = "FALSE", False, True)
            ' Empty filter settings become NONE and an empty repair limit 0, so later comparisons
            ' never see an empty string.
            If m_FilterLookUp = "" Then m_FilterLookUp = "NONE"
            If m_MTfilter = "" Then m_MTfilter = "NONE"
            If m_RepairLimit = "" Then m_RepairLimit = "0"
            If m_AML = "" Then m_AML = "FALSE"
            ' A blank or FALSE BOMBASED forces critical components off, which in turn forces
            ' m_AlternatePart to FALSE below.
            If m_BomBased = "" Or m_BomBased = "FALSE" Then m_CriticalComp = "FALSE"
            ' DEFECTBASEDON is read without upper-casing, and ShowSubForm upper-cases it when
            ' comparing.
            If m_BomBased = "FALSE" Then
                m_DefectBasedOn = Task.GetSetting("DEFECTBASEDON")
                If m_DefectBasedOn.ToUpper = "PART NUMBER" Then
                    m_UnitComponentChanged = Task.GetSetting("UnitComponentChanged")
                End If
            End If
            m_SEPARATE_DEBUGANDREPAIR = Task.GetSetting("SeparateDebugAndRepair").ToUpper
            ' DebugOrRepair is read only when SeparateDebugAndRepair is TRUE. Otherwise
            ' m_DEBUGORREPAIR keeps its previous value.
            If m_SEPARATE_DEBUGANDREPAIR = "TRUE" Then
                m_DEBUGORREPAIR = Task.GetSetting("DebugOrRepair").ToUpper
            End If
            If m_CriticalComp.ToUpper = "TRUE" Then
                m_AlternatePart = Task.GetSetting("AlternatePart")
            Else
                m_AlternatePart = "FALSE"
            End If


            m_DEFAULTDEFECTMAP = Task.GetSetting("DEFAULTDEFECTMAP")
            AddTraceSetting(Task, frmDR_clsTraceComponent)
        Catch oEx As FFException
            m_oErrForm.RaiseError(oEx, "", "")
        Catch oEx As System.Exception
            m_oErrForm.RaiseError(oEx.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation and shows the first column of the selected row. On OK it removes the
    ''' row's rework entry and clears the highlight on its source row.
    ''' </summary>
    Private Sub RemoveDebug()
        Dim shIndex As Integer
        Dim strValue As String

        Try
            If lvwDefect.SelectedItems.Count <> 0 Then
                strValue = MsgBox(GetMessageFromCode(1000025) & vbCrLf & vbCrLf & lvwDefect.SelectedItems(0).Text, MsgBoxStyle.OKCancel, GetMessageFromCode(1000026))
                If strValue = vbOK Then
                    ' Column 6 holds the m_RepairInforHTIndex value that PopulateDebugInfor
                    ' stored, and it is used here as the integer key into m_ReworkHT.
                    m_ReworkHT.Remove(CInt(lvwDefect.SelectedItems(0).SubItems(6).Text))
                    ' The source row is searched in lvwOldDefect when that list has any items, and
                    ' otherwise in lvwTestDetail. The match uses Is on the Tag, so only the same
                    ' object matches, not an equal copy.
                    If lvwOldDefect.Items.Count <> 0 Then

                        For shIndex = 0 To lvwOldDefect.Items.Count - 1
                            If lvwOldDefect.Items(shIndex).Tag Is lvwDefect.SelectedItems(0).Tag Then
                                lvwOldDefect.Items(shIndex).BackColor = Color.White
                                Exit For
                            End If
                        Next

                    Else
                        For shIndex = 0 To lvwTestDetail.Items.Count - 1
                            If lvwTestDetail.Items(shIndex).Tag Is lvwDefect.SelectedItems(0).Tag Then
                                lvwTestDetail.Items(shIndex).BackColor = Color.White
                                Exit For
                            End If
                        Next
                    End If
                    ' The remove button is disabled after removal, so another row must be selected
                    ' before the next removal.
                    lvwDefect.Items.RemoveAt(lvwDefect.SelectedItems(0).Index)
                    cmdRemoveFailure.Enabled = False
                Else
                    Exit Sub
                End If

            Else
                ' With no row selected, error 1000034 is raised and nothing is removed.
                m_oErrForm.RaiseError(1000034, "", "")
            End If

        Catch oEx As FFException
            m_oErrForm.RaiseError(oEx, "", "")
        Catch oEx As System.Exception
            m_oErrForm.RaiseError(oEx.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds one lvwDefect row from the current input fields. The subitem order (defect, repair
    ''' action, part, location, remark, index) fixes the column positions that RemoveDebug reads.
    ''' </summary>
    Private Sub PopulateDebugInfor(Optional ByVal MeasureFail As FlexFlow.MeasurementDetail = Nothing, Optional ByVal DefectInfor As FlexFlow.DebugInfo = Nothing, Optional ByVal NewFailure As String = "")
        Dim oNewItem As ListViewItem
        Try
            oNewItem = New ListViewItem
            ' The row is added first and then filled, so it still stays in the list, partly
            ' filled, if an exception occurs while it is being filled.
            lvwDefect.Items.Add(oNewItem)
            ' The first column takes the selected failure's code if there is one. Otherwise it
            ' takes NewFailure if that is not empty, and otherwise the defect text.
            If Not m_SelectedFailure Is Nothing Then
                oNewItem.Text = m_SelectedFailure.FailureCode
            ElseIf Not NewFailure = "" Then
                oNewItem.Text = NewFailure
            Else
                oNewItem.Text = txtDefect.Text
            End If
            oNewItem.SubItems.Add(txtDefect.Text)
            oNewItem.SubItems.Add(txtRepairAction.Text)
            oNewItem.SubItems.Add(cboPart.Text)
            oNewItem.SubItems.Add(cboDefectLoc.Text)
            oNewItem.SubItems.Add(txtDefectRemark.Text)
            oNewItem.SubItems.Add(m_RepairInforHTIndex)
            ' MeasureFail takes priority over DefectInfor for the Tag. When both are Nothing the
            ' Tag is Nothing.
            If MeasureFail Is Nothing Then
                oNewItem.Tag = DefectInfor
            Else
                oNewItem.Tag = MeasureFail
            End If
        Catch oEx As FFException
            m_oErrForm.RaiseError(oEx, "", "")
        Catch oEx As System.Exception
            m_oErrForm.RaiseError(oEx.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the repairs for one test with a row for each failure code. A repair with codes A and B
    ''' gives two rows, and a repair with no codes gives one row with an empty failure.
    ''' </summary>
    Private Sub ShowRepairHistory(ByVal oTestInfor As FlexFlow.TestDisplayInfo)
        Dim shIndex As Integer
        Dim strFailCode As String
        Try
            ' The full repair list is fetched only while the field is Nothing, so m_RepairedTestHT
            ' is filled once. It maps the sequence positions 0, 1, 2 to each repair's debug test
            ' ID.
            If m_AllRepairHistoryCol Is Nothing Then
                m_AllRepairHistoryCol = RepairMgr.GetRepairs(Unit)
                For Each m_AllRepairHistory In m_AllRepairHistoryCol
                    m_RepairedTestHT.Add(shIndex, m_AllRepairHistory.Debug.Test.ID)
                    shIndex = shIndex + 1
                Next
            End If
            m_RepairHistoryCol = RepairMgr.GetRepairs(Unit, oTestInfor)
            ' The list is cleared on every call, so it shows only the repairs for the test passed
            ' in.
            lvwRepairHisory.Items.Clear()
            For Each m_RepairHistory In m_RepairHistoryCol
                m_DebuggedFailureCol = m_RepairHistory.Debug.FailureCodes
                If m_DebuggedFailureCol.Count > 1 Then
                    For Each strFailCode In m_DebuggedFailureCol
                        PopulateRepairHistory(strFailCode)
                    Next
                ElseIf m_DebuggedFailureCol.Count = 1 Then
                    ' The failure code collection is indexed from 1 here, so Item(1) is its only
                    ' element.
                    strFailCode = m_DebuggedFailureCol.Item(1)
                    Call PopulateRepairHistory(strFailCode)
                Else : PopulateRepairHistory("")
                End If

            Next

        Catch oEx As FFException
            m_oErrForm.RaiseError(oEx, "", "")
        Catch oEx As System.Exception
            m_oErrForm.RaiseError(oEx.Message, "", "")
        End Try
    End Sub

End Class
End Namespace
