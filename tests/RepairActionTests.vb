Imports Repair

''' <summary>
''' Actions on the debug/repair screen (jobs 7, 9, 10, 11, 12, 15, 16) and the list-view bound
''' panel (job 19).
''' </summary>
Public Class RepairActionTests

#Region "Helpers"
    ''' <summary>Starts the screen and opens the detail of the ICT test not yet repaired.</summary>
    Private Shared Function OpenTestDetail(ByVal host As Host, ByVal serial As String) As frmDebugRepair
        Dim form As frmDebugRepair = host.Start(New frmDebugRepair, serial, "Debug Repair")
        ' First throws if the unit has no ICT 1 row whose fourth column reads "No", so every
        ' serial passed to this helper needs such a test.
        form.lvwTestInfor.Items.Cast(Of ListViewItem)().First(Function(r) r.Text = "ICT 1" AndAlso r.SubItems(3).Text = "No").Selected = True
        ' Selecting a row in code raises no Click event, so OnClick is raised through Host.Raise
        ' to run the form's selection handler.
        Host.Raise(form.lvwTestInfor, "OnClick", EventArgs.Empty)
        form.cmdFailDetail.PerformClick()
        Return form
    End Function

    ''' <summary>Checks a failure row, opens the defect panel and picks a defect and a rework action.</summary>
    Private Shared Sub DebugRow(ByVal form As frmDebugRepair, ByVal row As Integer, Optional ByVal defect As Integer = 1)
        ' Checking the row marks it as the failure to debug, and cmdDebug then opens the defect
        ' panel for it.
        form.lvwTestDetail.Items(row).Checked = True
        form.cmdDebug.PerformClick()
        ' This takes the first defect under the chosen group. The sorting test shows that group 1
        ' gives D-MISS and group 0 gives D-COLD.
        form.tvwDefectList.SelectedNode = form.tvwDefectList.Nodes(defect).Nodes(0)
        ' This takes the first action of the second rework group. The cancelled-scrap test takes
        ' the first group instead.
        form.tvwRepairAction.SelectedNode = form.tvwRepairAction.Nodes(1).Nodes(0)
    End Sub

    ''' <summary>Answers the next replace-component dialog with the new part, serial and lot.</summary>
    Private Shared Sub AnswerReplacement(ByVal newPart As String, Optional ByVal serial As String = "", Optional ByVal lot As String = "")
        ' The answer is registered before the click that opens the dialog. The handler then fills
        ' the dialog's fields and presses OK on it.
        Host.Answer(Of Assembly.frmPSAssembly)(
            Sub(d)
                Dim parts As ComboBox = Host.Find(Of ComboBox)(d, "cboNewPart")
                ' The part is matched by its ToString text. First throws if the dialog does not
                ' offer the requested part.
                parts.SelectedItem = parts.Items.Cast(Of Object)().First(Function(p) p.ToString() = newPart)
                Host.Find(Of TextBox)(d, "txtSerial").Text = serial
                Host.Find(Of TextBox)(d, "txtLot").Text = lot
                Host.Find(Of Button)(d, "btnOK").PerformClick()
            End Sub)
    End Sub

    ''' <summary>Answers the next login dialog with a user (password = user name), or cancels it for Nothing.</summary>
    Private Shared Sub AnswerLogin(ByVal user As String)
        Host.Answer(Of FlexFlow.FFLogin)(
            Sub(d)
                ' Nothing presses Cancel, so a test can check what happens when no login is given.
                If user Is Nothing Then Host.Find(Of Button)(d, "btnCancel").PerformClick() : Return
                Host.Find(Of TextBox)(d, "txtUser").Text = user
                Host.Find(Of TextBox)(d, "txtPassword").Text = user
                Host.Find(Of Button)(d, "btnOK").PerformClick()
            End Sub)
    End Sub

    ''' <summary>Clicks a column header and returns the rows' texts of column shown.</summary>
    Private Shared Function SortBy(ByVal list As ListView, ByVal column As Integer, ByVal shown As Integer) As String()
        ' The column index goes into ColumnClickEventArgs, just as a header click would pass it.
        Host.Raise(list, "OnColumnClick", New ColumnClickEventArgs(column))
        ' The texts are read from column shown after the sort, and this column can differ from the
        ' sorted one.
        Return list.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(shown).Text).ToArray()
    End Function

    Private Shared Function Front(ByVal form As Form) As String
        ' Controls lists the topmost control first, so the first visible child is the panel in
        ' front.
        Return form.Controls.Cast(Of Control)().First(Function(c) c.Visible).Name
    End Function
#End Region

#Region "Job 7: add and remove a new failure"
    <Fact>
    Public Sub AddFailure_AddsAHandAddedRowAndRemovesIt()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            form.cmdAddFailure.PerformClick()
            Assert.Equal("pnlAddFailure", Front(form))
            form.tvwFailure.SelectedNode = form.tvwFailure.Nodes(0).Nodes(0)
            form.txtfailureRemark.Text = "seen by eye"
            ' The first failure code of the first group is added, with a remark.
            form.cmdAdd.PerformClick()

            ' A hand-added row has no Tag, while loaded rows have one, so Single finds exactly the
            ' new row.
            Dim row As ListViewItem = form.lvwTestDetail.Items.Cast(Of ListViewItem)().Single(Function(r) r.Tag Is Nothing)
            Assert.Equal({"F-R1", "seen by eye"}, {row.Text, row.SubItems(1).Text})
            ' LemonChiffon marks a hand-added row in the detail list.
            Assert.Equal(Color.LemonChiffon, row.BackColor)
            Assert.Equal("pnlTestDetail", Front(form))
            row.Checked = True
            ' Confirm with no argument accepts the next confirmation box. The cancelled-scrap test
            ' passes DialogResult.Cancel to decline it.
            Host.Confirm()
            form.cmdRemoveFailure.PerformClick()
            ' The ICT 1 test of SN1001 loads two failures, F-R1 and F-C1, so after the removal two
            ' rows remain.
            Assert.Equal(2, form.lvwTestDetail.Items.Count)
            Assert.DoesNotContain(row, form.lvwTestDetail.Items.Cast(Of ListViewItem)())
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    <Fact>
    Public Sub AddFailure_WithoutTheRight_AsksForALoginThatHasIt()
        ' oper1 lacks the add-failure right, so each click first asks for a login.
        Using host As New Host("oper1")
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            AnswerLogin(Nothing)
            form.cmdAddFailure.PerformClick()
            ' A cancelled login gives one error, and a login by a user without the right gives a
            ' different one. In both cases the panel stays put.
            Assert.Contains("ERROR 1000006:", host.Errors)
            AnswerLogin("oper1")
            form.cmdAddFailure.PerformClick()
            Assert.Contains("ERROR 1000007:", host.Errors)
            Assert.Equal("pnlTestDetail", Front(form))
            AnswerLogin("tech1")
            ' tech1 holds the right, so the add-failure panel opens.
            form.cmdAddFailure.PerformClick()
            Assert.Equal("pnlAddFailure", Front(form))
        End Using
    End Sub

    ''' <summary>The failure tree is filtered by part family with the failure filter's own flag.</summary>
    <Fact>
    Public Sub AddFailure_FailureTreeFollowsTheRepairFamilyFilter()
        ' The edit changes both settings before the screen starts. REPAIRFILTERFAILURE is set to
        ' "OTHERS" and RepairFilterLookUpPFamily to "TRUE".
        Using host As New Host(edit:=Sub(d)
                                          Host.Setting("REPAIRFILTERFAILURE", "OTHERS")(d)
                                          Host.Setting("RepairFilterLookUpPFamily", "TRUE")(d)
                                      End Sub)
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            form.cmdAddFailure.PerformClick()
            ' The code is the first word of each child node's text, taken across all groups.
            Dim codes As String() = form.tvwFailure.Nodes.Cast(Of TreeNode)().SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()).Select(Function(n) n.Text.Split(" "c)(0)).ToArray()
            Assert.Contains("F-BOOT", codes)
            Assert.DoesNotContain("F-FAN", codes)
        End Using
    End Sub
#End Region

#Region "Job 9: scrap"
    <Fact>
    Public Sub Scrap_ScrapsTheUnitMovesItOnAndClosesTheScreen()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            Host.Confirm()
            form.cmdScrap.PerformClick()
            ' SN1001 has a single next state, so Scrap closes the screen without asking which
            ' state to use.
            Assert.True(form.IsDisposed)
            Dim saved As XDocument = host.Saved()
            Dim unit As XElement = saved.Root.Elements("Unit").First(Function(u) u.@serial = "SN1001")
            ' A scrapped unit gets status "2", and it moves on to state "10".
            Assert.Equal({"2", "10"}, {unit.@status, unit.@state})
            ' Exactly one history row with status "2" must exist for unit id "1", the id of
            ' SN1001.
            Assert.Single(saved.Root.Elements("History").Where(Function(h) h.@unit = "1" AndAlso h.@status = "2"))
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    <Fact>
    Public Sub Scrap_WithSeveralNextStates_GoesOnFromTheChosenState()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1002")
            Host.Confirm()
            form.cmdScrap.PerformClick()
            ' SN1002 has several next states, so Scrap shows the panel for choosing one instead of
            ' closing.
            Assert.True(Host.Find(Of Panel)(form, "pnlNextOutGoingUnitState").Visible)
            Host.ChooseNextState(form, "FCT")
            Assert.True(form.IsDisposed)
            Dim unit As XElement = host.Saved().Root.Elements("Unit").First(Function(u) u.@serial = "SN1002")
            ' Choosing "FCT" is expected to store state "11".
            Assert.Equal({"2", "11"}, {unit.@status, unit.@state})
        End Using
    End Sub

    ''' <summary>A cancelled scrap once left the flag set, so the next state of a later Complete went the scrap way and the repair was lost.</summary>
    <Fact>
    Public Sub Scrap_Cancelled_ThenCompleteWithSeveralNextStates_RecordsTheRepair()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1002")
            ' The scrap confirmation is declined, so the unit must stay unscrapped for the repair
            ' that follows.
            Host.Confirm(DialogResult.Cancel)
            form.cmdScrap.PerformClick()
            ' The repair starts from an earlier defect of the unit rather than from a new failure
            ' row.
            form.lvwOldDefect.Items(0).Selected = True
            Host.Raise(form.lvwOldDefect, "OnClick", EventArgs.Empty)
            form.cmdDebug.PerformClick()
            form.tvwRepairAction.SelectedNode = form.tvwRepairAction.Nodes(0).Nodes(0)
            form.cmdAddDefect.PerformClick()
            form.cmdComplete.PerformClick()
            Host.ChooseNextState(form, "ICT")
            Dim saved As XDocument = host.Saved()
            ' The repair must be saved for unit id "2", and the unit's status must become "1"
            ' rather than the scrap status "2".
            Assert.Single(saved.Root.Elements("Repair").Where(Function(r) r.@unit = "2" AndAlso r.@debug = "1"))
            Assert.Equal("1", saved.Root.Elements("Unit").First(Function(u) u.@serial = "SN1002").@status)
        End Using
    End Sub
#End Region

#Region "Job 10: critical component"
    <Fact>
    Public Sub CriticalComponent_NeedsLotAndSupplier_AndIsSavedWithTheRepair()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            DebugRow(form, 0)
            Host.ChoosePart(form, "U-MCU_B")
            ' A critical part shows GroupBox4, which holds the lot, date code and supplier boxes
            ' and the alternate-part list.
            Assert.True(form.GroupBox4.Visible)
            Assert.Equal({"U-MCU2_B"}, form.cboAlternatePart.Items.Cast(Of Object)().Select(Function(p) p.ToString()))
            form.cmdAddDefect.PerformClick()
            Assert.Contains("ERROR 1000085:", host.Errors)
            ' The refused Add leaves the defect list empty.
            Assert.Equal(0, form.lvwDefect.Items.Count)

            form.txtLotCode.Text = "L1"
            form.txtDateCode.Text = "2612"
            form.txtSupplier.Text = "ACME"
            form.cboAlternatePart.SelectedIndex = 0
            form.cmdAddDefect.PerformClick()
            form.cmdComplete.PerformClick()
            Dim repair As XElement = host.Saved().Root.Elements("Repair").Last()
            ' The alternate part is expected to be stored as newPart "6". The lot, date code and
            ' supplier are kept as typed.
            Assert.Equal({"1", "L1", "2612", "ACME", "6"}, {repair.@unit, repair.@lot, repair.@dateCode, repair.@supplier, repair.@newPart})
        End Using
    End Sub
#End Region

#Region "Job 11: component changed"
    <Fact>
    Public Sub ComponentChanged_StoresTheRemovedAndFittedComponent()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            DebugRow(form, 0)
            Host.ChoosePart(form, "R-10K")
            AnswerReplacement("R-22K", "MU-0001", "LOT9")
            form.btnComponentChanged.PerformClick()
            form.cmdAddDefect.PerformClick()
            form.cmdComplete.PerformClick()
            Dim repair As XElement = host.Saved().Root.Elements("Repair").Last()
            ' The removed R-10K is expected as part id "2" and the fitted R-22K as part id "3",
            ' both at position R1.
            Assert.Equal({"1", "2", "R1"}, {repair.@unit, repair.<Removed>.@part, repair.<Removed>.@position})
            Assert.Equal({"3", "MU-0001", "R1", "LOT9"}, {repair.<Fitted>.@part, repair.<Fitted>.@serial, repair.<Fitted>.@position, repair.<Fitted>.@lot})
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    <Fact>
    Public Sub ComponentChanged_SameNewPartFittedTwiceAtOnePosition_IsRefused()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            ' The same replacement is made on both failure rows, but only the first round adds its
            ' defect.
            For row As Integer = 0 To 1
                DebugRow(form, row)
                Host.ChoosePart(form, "R-10K")
                AnswerReplacement("R-22K")
                form.btnComponentChanged.PerformClick()
                If row = 0 Then form.cmdAddDefect.PerformClick()
            Next
            ' The second round never clicks Add, so the refusal must come while the component is
            ' being changed.
            Assert.Contains("ERROR 1103146:", host.Errors)
        End Using
    End Sub
#End Region

#Region "Job 12: deassembly"
    <Fact>
    Public Sub Deassembly_OpensTheDeassemblyDialogForTheUnit()
        Using host As New Host()
            Dim form As frmDebugRepair = host.Start(New frmDebugRepair, "SN1001", "Debug Repair")
            Dim components As String() = Nothing
            Host.Answer(Of DeAssembly.frmDeAssembly)(
                Sub(d)
                    ' The component texts are read while the dialog is open, and the dialog is
                    ' then closed so that the click returns.
                    components = Host.Find(Of ListView)(d, "lvwComponents").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                    d.Close()
                End Sub)
            ' The designer keeps the button hidden, so its Click is raised directly.
            Host.Raise(form.cmdDeassembly, "OnClick", EventArgs.Empty)
            ' These are the unit's components, expected in this order.
            Assert.Equal({"R-10K", "R-22K", "C-100N", "U-MCU_B", "U-MCU2_B"}, components)
            Assert.Equal("", host.Errors)
        End Using
    End Sub
#End Region

#Region "Job 15: sorting by column"
    <Fact>
    Public Sub ColumnClick_SortsTestsTestDetailAndDefects()
        Using host As New Host()
            Dim form As frmDebugRepair = host.Start(New frmDebugRepair, "SN1001", "Debug Repair")
            ' Sorting on column 0 puts FCT 1 first, while column 2 puts ICT 1 first.
            Assert.Equal({"FCT 1", "ICT 1"}, SortBy(form.lvwTestInfor, 0, 0))
            Assert.Equal({"ICT 1", "FCT 1"}, SortBy(form.lvwTestInfor, 2, 0))

            ' After the last sort, Items(0) is ICT 1, which has the failures F-R1 and F-C1.
            form.lvwTestInfor.Items(0).Selected = True
            Host.Raise(form.lvwTestInfor, "OnClick", EventArgs.Empty)
            form.cmdFailDetail.PerformClick()
            Assert.Equal({"F-R1", "F-C1"}, SortBy(form.lvwTestDetail, 2, 0))
            Assert.Equal({"F-C1", "F-R1"}, SortBy(form.lvwTestDetail, 1, 0))

            ' F-C1 gets a component defect (D-MISS), F-R1 a solder defect (D-COLD).
            For Each defect As Integer In {1, 0}
                ' Rows that are already checked or coloured AliceBlue are skipped. So the first
                ' round takes F-C1, the first row after the last sort, and the second round takes
                ' F-R1.
                DebugRow(form, form.lvwTestDetail.Items.Cast(Of ListViewItem)().First(Function(r) Not r.Checked AndAlso r.BackColor <> Color.AliceBlue).Index, defect)
                Host.ChoosePart(form, "R-10K")
                form.cmdAddDefect.PerformClick()
            Next
            ' Sorting the defects on column 1 and then on column 0 gives opposite orders, which
            ' shows each click re-sorts the list.
            Assert.Equal({"F-R1", "F-C1"}, SortBy(form.lvwDefect, 1, 0))
            Assert.Equal({"F-C1", "F-R1"}, SortBy(form.lvwDefect, 0, 0))
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    ''' <summary>lvwRepairHisory_ColumnClick had no Handles clause, so the history never sorted.</summary>
    <Fact>
    Public Sub ColumnClick_SortsTheRepairHistory()
        ' With REPAIRLIMIT set to "0", SN1004 shows three history rows, which are read through
        ' their defect column, column 2.
        Using host As New Host(edit:=Host.Setting("REPAIRLIMIT", "0"))
            Dim form As frmDebugRepair = host.Start(New frmDebugRepair, "SN1004", "Debug Repair")
            Assert.Equal({"D-BROKEN", "D-COLD", "D-COLD"}, SortBy(form.lvwRepairHisory, 2, 2))
            ' Sorting on column 9 reverses the order that column 2 gave.
            Assert.Equal({"D-COLD", "D-COLD", "D-BROKEN"}, SortBy(form.lvwRepairHisory, 9, 2))
        End Using
    End Sub
#End Region

#Region "Job 16: Home, Back, Reset"
    <Fact>
    Public Sub HomeBackAndReset_ReturnToTheRightPanel()
        Using host As New Host()
            Dim form As frmDebugRepair = OpenTestDetail(host, "SN1001")
            Dim buttons As Panel = Host.Find(Of Panel)(form, "pnlButton")
            ' Home goes back to the test list.
            form.cmdHome.PerformClick()
            Assert.Equal("pnlTest", Front(form))

            ' The ICT 1 row is still selected, so the failure detail opens again.
            form.cmdFailDetail.PerformClick()
            DebugRow(form, 0)
            Assert.Equal("pnlDefect", Front(form))
            ' Back from the defect panel returns to the failure detail, and the button panel shows
            ' again.
            form.cmdBack.PerformClick()
            Assert.Equal("pnlTestDetail", Front(form))
            Assert.True(buttons.Visible)

            form.cmdAddFailure.PerformClick()
            ' cmdback2 is the Back button of the add-failure panel.
            form.cmdback2.PerformClick()
            Assert.Equal("pnlTestDetail", Front(form))
            Assert.True(buttons.Visible)

            ' Reset closes the screen, whatever panel is in front.
            Host.Find(Of Button)(form, "cmdReset").PerformClick()
            Assert.True(form.IsDisposed)
            Assert.Equal("", host.Errors)
        End Using
    End Sub
#End Region

#Region "Job 19: ListViewBoundPanel"
    <Fact>
    Public Sub BoundPanel_CoversTheCell_AndHidesUnderTheHeader()
        ' Twenty rows in a 120-pixel-high client area make the list scroll.
        Using form As New Form With {.ClientSize = New Size(300, 120)}
            Dim list As New ListView With {.View = View.Details, .Dock = DockStyle.Fill}
            list.Columns.Add("A", 50)
            list.Columns.Add("B", 80)
            list.Columns.Add("C", 60)
            For i As Integer = 0 To 19
                list.Items.Add(New ListViewItem(New String() {"a" & i, "b", "c"}))
            Next
            ' The panel belongs to row 1 and to column index 2, which is column C.
            Dim panel As New ListViewBoundPanel With {.OwnerListItem = list.Items(1), .CollumnNumber = 2}
            list.Controls.Add(panel)
            form.Controls.Add(list)
            form.Show()

            ' The panel's left edge is the width of columns A and B, 50 + 80 = 130. Its width is
            ' column C's 60, and its top and height come from the row.
            panel.Bound(list)
            Dim cell As Rectangle = list.Items(1).Bounds
            Assert.Equal(New Rectangle(130, cell.Top, 60, cell.Height), panel.Bounds)
            Assert.True(panel.Visible)

            ' Scrolling to row 19 moves row 1 up under the header, and DoEvents lets the scroll
            ' finish before Bound reads the positions.
            list.EnsureVisible(19)
            Application.DoEvents()
            panel.Bound(list)
            ' A cell that lies under the header hides the panel.
            Assert.False(panel.Visible)
        End Using
    End Sub
#End Region
End Class
