Imports FlexFlow

''' <summary>Jobs 1-6: the debug/repair screen from opening a unit to completing its repair.</summary>
Public Class DebugRepairTests

    ' Job 1: the failed tests, latest on top, with their repaired marks and the repair count.
    <Fact>
    Public Sub Job1_OpensUnitWithFailedTestsRepairedMarksAndCount()
        ' Disposing the host disposes any open forms and pending answer timers, restores
        ' Console.Error and deletes the temporary data copy.
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = host.Start(New Repair.frmDebugRepair, "SN1002", "Debug Repair")
            Assert.Equal("", host.Errors)
            ' Each row is reduced to its time column (sub-item 2) and repaired mark (sub-item 3).
            ' The expected order asserts that the latest test comes first.
            Assert.Equal({"2026-12-02 10:00:00 No", "2026-11-20 10:00:00 Yes"}, form.lvwTestInfor.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text & " " & i.SubItems(3).Text))
            Assert.Equal("1", form.lblDisRepairCount.Text)
        End Using
    End Sub

    ' Job 1 rule: at the limit the unit is refused and the screen closes; under it the first test's history shows.
    <Fact>
    Public Sub Job1_RepairLimitRefusesUnitAtLimit()
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = host.Start(New Repair.frmDebugRepair, "SN1004", "Debug Repair")
            ' ErrorLines must hold exactly this one line for SN1004, whose repair count of 3 is
            ' refused under the sample data's own REPAIRLIMIT.
            Assert.Equal({"ERROR 1000079: The unit has reached its repair limit: Repair Count=3."}, host.ErrorLines)
            ' Either closing or hiding the screen counts as refusing the unit.
            Assert.True(form.IsDisposed OrElse Not form.Visible)
        End Using
        ' Raising REPAIRLIMIT to 4 puts the count of 3 under the limit, so no error appears and
        ' the first test's three history rows are listed.
        Using host As New Host(edit:=Host.Setting("REPAIRLIMIT", "4"))
            Dim form As Repair.frmDebugRepair = host.Start(New Repair.frmDebugRepair, "SN1004", "Debug Repair")
            Assert.Equal("", host.Errors)
            Assert.Equal("3", form.lblDisRepairCount.Text)
            Assert.Equal(3, form.lvwRepairHisory.Items.Count)
        End Using
        ' An empty REPAIRLIMIT must not refuse the unit either.
        Using host As New Host(edit:=Host.Setting("REPAIRLIMIT", ""))
            Dim form As Repair.frmDebugRepair = host.Start(New Repair.frmDebugRepair, "SN1004", "Debug Repair")
            Assert.Equal("", host.Errors)
            Assert.Equal(3, form.lvwRepairHisory.Items.Count)
        End Using
    End Sub

    ' Job 2: a test's failed measurements, or its earlier debug records when it has none.
    <Fact>
    Public Sub Job2_FailDetailShowsMeasurementsOrEarlierDebugRecords()
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1002", "2026-12-02 10:00:00")
            ' This test has no failed measurements, so the earlier debug records list is shown and
            ' the measurement list stays empty.
            Assert.True(form.lvwOldDefect.Visible)
            Assert.Equal({"D-COLD|R-10K|R1|Cold joint at R1"}, Rows(form.lvwOldDefect, 4))
            Assert.Empty(form.lvwTestDetail.Items)
            Assert.True(form.cmdDebug.Visible)
            ' Home returns to the test list before another test is selected.
            form.cmdHome.PerformClick()
            SelectTest(form, "2026-11-20 10:00:00")
            form.cmdFailDetail.PerformClick()
            ' Seven columns of the measurement row, joined by Rows.
            Assert.Equal({"F-C1|C1 low|70|110|90|C1 capacitance|LIMIT"}, Rows(form.lvwTestDetail, 7))
            Assert.Equal("", host.Errors)
        End Using
        ' A test with no employee shows its detail and repair history with the employee left empty.
        Using host As New Host(edit:=Sub(d) d.Root.Elements("Test").Single(Function(t) t.@id = "4").Attribute("employee").Remove())
            ' The edit removed the employee attribute from test 4. The screen must still open it,
            ' leaving the employee box empty while showing its measurement and one history row.
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1002", "2026-11-20 10:00:00")
            Assert.Equal("", host.Errors)
            Assert.Equal({"", "F-C1"}, {form.txtEmployee.Text, form.lvwTestDetail.Items(0).Text})
            Assert.Equal(1, form.lvwRepairHisory.Items.Count)
        End Using
    End Sub

    ' Job 2 rule: DEBUGLASTTEST allows only the latest test, ALLOWREREPAIR FALSE refuses a repaired one.
    <Fact>
    Public Sub Job2_DebugLastTestAndAllowReRepairDecideDebug()
        ' Each call builds its own host with one setting changed and reports whether Debug is
        ' offered. The 2026-11-20 test is the older one and is already marked repaired.
        Assert.True(DebugShown("DEBUGLASTTEST", "TRUE", "2026-12-02 10:00:00"))
        Assert.False(DebugShown("DEBUGLASTTEST", "TRUE", "2026-11-20 10:00:00"))
        Assert.True(DebugShown("ALLOWREREPAIR", "FALSE", "2026-12-02 10:00:00"))
        Assert.False(DebugShown("ALLOWREREPAIR", "FALSE", "2026-11-20 10:00:00"))
    End Sub

    ' Job 3: a checked failure gets a defect, rework action, part, its location and a remark.
    <Fact>
    Public Sub Job3_DebugCheckedFailureListsDefect()
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            ' Debug works on the checked failure rows, so one must be ticked first.
            Check(form, "F-R1")
            form.cmdDebug.PerformClick()
            ' Unfiltered, the defect tree includes D-WRONG. The filtered case below expects it to
            ' be absent.
            Assert.Contains("D-WRONG", Leaves(form.tvwDefectList))
            PickDefect(form, "D-COLD", "RA-RESOLDER", "R-10K")
            ' Choosing the part is what fills its location and description boxes.
            Assert.Equal("R1", form.cboDefectLoc.Text)
            Assert.Equal("Resistor 10k", form.txtPartDesc.Text)
            form.txtDefectRemark.Text = "Resoldered"
            form.cmdAddDefect.PerformClick()
            ' Six columns: failure, defect, rework action, part, location, remark.
            Assert.Equal({"F-R1|D-COLD|RA-RESOLDER|R-10K|R1|Resoldered"}, Rows(form.lvwDefect, 6))
            Assert.True(form.cmdComplete.Enabled)
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    ' Job 3 rule: FILTERLOOKUP (and FilterRALookUp for rework actions) OTHERS filters by the unit's part
    ' family, DEFECT MAP by defect type, part and location.
    <Fact>
    Public Sub Job3_FilterLookUpFiltersDefectTree()
        ' All four settings are applied to one data copy, so the defect and rework trees are
        ' filtered together.
        Using host As New Host(edit:=Sub(d)
                                         Host.Setting("FILTERLOOKUP", "OTHERS")(d)
                                         Host.Setting("FilterLookUpPFamily", "TRUE")(d)
                                         Host.Setting("FilterRALookUp", "OTHERS")(d)
                                         Host.Setting("FilterRALookUpPFamily", "TRUE")(d)
                                     End Sub)
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            Check(form, "F-R1")
            form.cmdDebug.PerformClick()
            ' Leaves returns codes in tree order, so the order here is asserted too.
            Assert.Equal({"D-COLD", "D-SHORT", "D-MISS", "D-BROKEN", "D-LIFT"}, Leaves(form.tvwDefectList))
            Assert.Equal({"RA-RESOLDER", "RA-REFLOW", "RA-REPLACE"}, Leaves(form.tvwRepairAction))
        End Using
        Using host As New Host(edit:=Host.Setting("FILTERLOOKUP", "DEFECT MAP"))
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            Check(form, "F-R1")
            form.cmdDebug.PerformClick()
            ' FindStringExact returns -1 when no item matches, which would clear the selection
            ' rather than fail.
            form.cboDefectType.SelectedIndex = form.cboDefectType.FindStringExact("Component")
            ' ChoosePart sets the index to -1 first, so the selection changes even when the same
            ' part was already chosen, then raises Leave.
            Host.ChoosePart(form, "R-10K")
            form.cmdGetDefect.PerformClick()
            Assert.Equal({"D-MISS", "D-BROKEN", "D-WRONG"}, Leaves(form.tvwDefectList))
            Host.ChoosePart(form, "U-MCU_B")
            form.cmdGetDefect.PerformClick()
            ' After Get Defect for U-MCU_B, the tree is expected to hold the three earlier defects
            ' plus D-LIFT.
            Assert.Equal({"D-MISS", "D-BROKEN", "D-WRONG", "D-LIFT"}, Leaves(form.tvwDefectList))
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    ' Job 3 rule: by reference designator (with autocomplete) the location gives the part; without a BOM
    ' and DEFECTBASEDON LOCATION the location is typed freely.
    <Fact>
    Public Sub Job3_LocationChoosesPartOrIsTypedFreely()
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            Check(form, "F-R1")
            form.cmdDebug.PerformClick()
            form.RbRefDesignator.Checked = True
            form.cboDefectLoc.Text = "r"
            ' Raises KeyUp on the combo box through Control's protected OnKeyUp, as a released R
            ' key does. The test then expects "r" completed to R1.
            GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form.cboDefectLoc, New Object() {New KeyEventArgs(Keys.R)})
            Assert.Equal("R1", form.cboDefectLoc.Text)
            form.cboDefectLoc.Text = "R3"
            ' Moving focus out of the location box is what makes the screen look up the part for
            ' R3. This works only because Host.Start showed the form.
            form.txtDefectRemark.Focus()
            Assert.Equal("R-22K", form.cboPart.Text)
            Assert.Equal("", host.Errors)
        End Using
        Using host As New Host(edit:=Sub(d)
                                         Host.Setting("BOMBASED", "FALSE")(d)
                                         Host.Setting("DEFECTBASEDON", "LOCATION")(d)
                                     End Sub)
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            Check(form, "F-R1")
            form.cmdDebug.PerformClick()
            ' Without a BOM the part box is hidden, and the added row's part column stays empty.
            Assert.False(form.cboPart.Visible)
            form.tvwDefectList.SelectedNode = Leaf(form.tvwDefectList, "D-COLD")
            form.tvwRepairAction.SelectedNode = Leaf(form.tvwRepairAction, "RA-RESOLDER")
            ' Focus goes to the location box before typing, so the later move to the remark box
            ' leaves it as an operator would.
            form.cboDefectLoc.Focus()
            form.cboDefectLoc.Text = "R9"
            form.txtDefectRemark.Focus()
            form.cmdAddDefect.PerformClick()
            ' Five columns: the part column is empty and the location is the freely typed R9.
            Assert.Equal({"F-R1|D-COLD|RA-RESOLDER||R9"}, Rows(form.lvwDefect, 5))
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    ' Job 4 (and job 6 with several next states): an earlier debug record is repaired, and the next
    ' state is chosen on the base form's panel.
    <Fact>
    Public Sub Job4_RepairEarlierDebugRecordAndChooseNextState()
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1002", "2026-12-02 10:00:00")
            form.lvwOldDefect.Items(0).Selected = True
            ' Setting Selected in code raises no Click, so OnClick is invoked to load the chosen
            ' old defect.
            Host.Raise(form.lvwOldDefect, "OnClick")
            form.cmdDebug.PerformClick()
            Assert.Equal({"D-COLD", "R-10K", "R1"}, {form.txtDefect.Text, form.cboPart.Text, form.cboDefectLoc.Text})
            form.tvwRepairAction.SelectedNode = Leaf(form.tvwRepairAction, "RA-REFLOW")
            form.txtDefectRemark.Text = "Reflowed"
            form.cmdAddDefect.PerformClick()
            ' A row taken from an earlier debug record shows the defect code D-COLD in the failure
            ' column.
            Assert.Equal({"D-COLD|D-COLD|RA-REFLOW|R-10K|R1|Reflowed"}, Rows(form.lvwDefect, 6))
            form.cmdComplete.PerformClick()
            ' Find searches nested controls, which reaches the next-state panel of the base form.
            Assert.True(Host.Find(Of Panel)(form, "pnlNextOutGoingUnitState").Visible)
            ' With several next states, Complete leaves the form open until a state is chosen.
            Assert.False(form.IsDisposed)
            Host.ChooseNextState(form, "FCT")
            Assert.True(form.IsDisposed OrElse Not form.Visible)
            Assert.Equal("", host.Errors)
            Dim saved As XDocument = host.Saved()
            Dim repair As XElement = saved.Root.Elements("Repair").Last()
            ' The last Repair element is the one written here. Its debug attribute points at the
            ' earlier record, not at a new one.
            Assert.Equal({"2", "1", "3", "Reflowed"}, {"unit", "debug", "action", "remark"}.Select(Function(a) repair.Attribute(a).Value))
            ' The unit's state attribute holds the id of the chosen next state.
            Assert.Equal("11", saved.Root.Elements("Unit").Single(Function(u) u.Attribute("serial").Value = "SN1002").Attribute("state").Value)
        End Using
        ' An old defect debugged while another test's failures are listed, none of them checked.
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1002", "2026-12-02 10:00:00")
            form.lvwOldDefect.Items(0).Selected = True
            Host.Raise(form.lvwOldDefect, "OnClick")
            form.cmdHome.PerformClick()
            SelectTest(form, "2026-11-20 10:00:00")
            form.cmdFailDetail.PerformClick()
            ' No failure of the other test is checked. Debug must still start from the selected
            ' old defect, as the three columns asserted below show.
            form.cmdDebug.PerformClick()
            form.tvwRepairAction.SelectedNode = Leaf(form.tvwRepairAction, "RA-REFLOW")
            form.cmdAddDefect.PerformClick()
            Assert.Equal({"D-COLD|D-COLD|RA-REFLOW"}, Rows(form.lvwDefect, 3))
        End Using
    End Sub

    ' Job 5: a collected defect removed by double-click is not recorded; the other one is.
    <Fact>
    Public Sub Job5_RemovedDefectIsNotRecorded()
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            AddDefect(form, "F-R1", "D-COLD", "RA-RESOLDER", "R-10K")
            AddDefect(form, "F-C1", "D-BROKEN", "RA-REPLACE", "C-100N")
            form.lvwDefect.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "F-R1").Selected = True
            ' The removal asks for confirmation, so the answer is registered before the
            ' double-click. Confirm matches any new modal form.
            Host.Confirm()
            Host.Raise(form.lvwDefect, "OnDoubleClick")
            ' Only the F-C1 row is left after the confirmed removal.
            Assert.Equal({"F-C1"}, Rows(form.lvwDefect, 1))
            form.cmdComplete.PerformClick()
            Assert.Equal("", host.Errors)
            Dim debug As XElement = host.Saved().Root.Elements("Debug").Last()
            Assert.Equal({"1", "6", "F-C1"}, {debug.Attribute("test").Value, debug.Attribute("defect").Value, debug.Element("FailureCode").Value})
            ' Exactly one Repair element with unit "1" is expected, so the removed defect added no
            ' record.
            Assert.Single(host.Saved().Root.Elements("Repair").Where(Function(r) r.Attribute("unit").Value = "1"))
        End Using
    End Sub

    ' Job 6: with one next state the repair is recorded at once and the screen closes.
    <Fact>
    Public Sub Job6_CompleteRecordsRepairAndMovesUnit()
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            AddDefect(form, "F-R1", "D-COLD", "RA-RESOLDER", "R-10K", "Resoldered")
            form.cmdComplete.PerformClick()
            ' With one next state there is no panel, and Complete closes the screen at once.
            Assert.True(form.IsDisposed OrElse Not form.Visible)
            Assert.Equal("", host.Errors)
            Dim saved As XDocument = host.Saved()
            Dim repair As XElement = saved.Root.Elements("Repair").Last()
            Assert.Equal({"1", "2", "Resoldered"}, {"unit", "action", "remark"}.Select(Function(a) repair.Attribute(a).Value))
            ' The Debug record is found through the Repair element's debug attribute, which must
            ' match a Debug id.
            Dim debug As XElement = saved.Root.Elements("Debug").Single(Function(d) d.Attribute("id").Value = repair.Attribute("debug").Value)
            ' Concat appends the FailureCode child element's text after the four attribute values.
            Assert.Equal({"1", "2", "2", "R1", "F-R1"}, {"test", "defect", "part", "location"}.Select(Function(a) debug.Attribute(a).Value).Concat({debug.Element("FailureCode").Value}))
            Assert.Equal("10", saved.Root.Elements("Unit").Single(Function(u) u.Attribute("serial").Value = "SN1001").Attribute("state").Value)
        End Using
    End Sub

    ' Error paths of jobs 3, 5 and 6: nothing checked (1000051), MUSTDEBUGALL (1000080), nothing left to complete (1000068).
    <Fact>
    Public Sub ErrorsForNothingCheckedUndebuggedFailureAndNothingCollected()
        Using host As New Host(edit:=Host.Setting("MUSTDEBUGALL", "TRUE"))
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            ' Debug is clicked with no failure checked.
            form.cmdDebug.PerformClick()
            Assert.Contains("ERROR 1000051", host.Errors)
            ' Only F-R1 is debugged. With MUSTDEBUGALL TRUE, Complete must then refuse while other
            ' failures remain, and the form stays open.
            AddDefect(form, "F-R1", "D-COLD", "RA-RESOLDER", "R-10K")
            form.cmdComplete.PerformClick()
            Assert.Contains("ERROR 1000080", host.Errors)
            Assert.False(form.IsDisposed)
        End Using
        Using host As New Host()
            Dim form As Repair.frmDebugRepair = Detail(host, "SN1001", "2026-12-01 08:00:00")
            AddDefect(form, "F-R1", "D-COLD", "RA-RESOLDER", "R-10K")
            form.lvwDefect.Items(0).Selected = True
            Host.Confirm()
            ' Removing the only collected defect leaves nothing to complete.
            Host.Raise(form.lvwDefect, "OnDoubleClick")
            form.cmdComplete.PerformClick()
            ' Equal on ErrorLines asserts this is the only error, and the Repair count expected in
            ' the data must be unchanged.
            Assert.Equal({"ERROR 1000068: Add at least one defect before completing."}, host.ErrorLines)
            Assert.Equal(4, host.Saved().Root.Elements("Repair").Count())
        End Using
    End Sub

    ''' <summary>Opens the unit and shows the detail of its test that started at time.</summary>
    Private Shared Function Detail(ByVal host As Host, ByVal serial As String, ByVal time As String) As Repair.frmDebugRepair
        ' Opens the unit, selects the test by its time column and opens its failure detail; most
        ' tests start from here.
        Dim form As Repair.frmDebugRepair = host.Start(New Repair.frmDebugRepair, serial, "Debug Repair")
        SelectTest(form, time)
        form.cmdFailDetail.PerformClick()
        Return form
    End Function

    Private Shared Sub SelectTest(ByVal form As Repair.frmDebugRepair, ByVal time As String)
        ' Clearing first keeps a row selected by an earlier call from staying selected alongside
        ' the new one.
        form.lvwTestInfor.SelectedItems.Clear()
        ' Single throws unless exactly one row has this time, and Raise then fires the Click that
        ' setting Selected does not.
        form.lvwTestInfor.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(2).Text = time).Selected = True
        Host.Raise(form.lvwTestInfor, "OnClick")
    End Sub

    Private Shared Function DebugShown(ByVal setting As String, ByVal value As String, ByVal time As String) As Boolean
        Using host As New Host(edit:=Host.Setting(setting, value))
            ' The Return expression is evaluated before the Using block disposes the host, so
            ' Visible is read while the form still exists.
            Return Detail(host, "SN1002", time).cmdDebug.Visible
        End Using
    End Function

    Private Shared Sub Check(ByVal form As Repair.frmDebugRepair, ByVal failure As String)
        ' Matches the row by its first column, the failure code. Single throws when no row or
        ' several rows match.
        form.lvwTestDetail.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = failure).Checked = True
    End Sub

    Private Shared Sub PickDefect(ByVal form As Repair.frmDebugRepair, ByVal defect As String, ByVal action As String, ByVal part As String)
        ' Order matters: defect, then rework action, then the part, whose Leave event fills
        ' location and description.
        form.tvwDefectList.SelectedNode = Leaf(form.tvwDefectList, defect)
        form.tvwRepairAction.SelectedNode = Leaf(form.tvwRepairAction, action)
        Host.ChoosePart(form, part)
    End Sub

    Private Shared Sub AddDefect(ByVal form As Repair.frmDebugRepair, ByVal failure As String, ByVal defect As String, ByVal action As String, ByVal part As String, Optional ByVal remark As String = "")
        Check(form, failure)
        form.cmdDebug.PerformClick()
        PickDefect(form, defect, action, part)
        form.txtDefectRemark.Text = remark
        ' The remark is set even when empty, so a remark left from an earlier add does not carry
        ' over.
        form.cmdAddDefect.PerformClick()
    End Sub

    Private Shared Function Leaf(ByVal tree As TreeView, ByVal code As String) As TreeNode
        ' Searches only second-level nodes, and the code plus a space must begin the text, so
        ' "D-COLD" cannot match a longer code. Single throws on zero or several matches.
        Return tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Single(Function(n) n.Text.StartsWith(code & " "))
    End Function

    ''' <summary>The codes of the tree's second-level nodes, in order.</summary>
    Private Shared Function Leaves(ByVal tree As TreeView) As String()
        ' Top-level nodes are skipped, and each leaf's code is the text before its first space.
        Return tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Select(Function(n) n.Text.Split(" "c)(0)).ToArray()
    End Function

    ''' <summary>Each row's first columns joined with "|".</summary>
    Private Shared Function Rows(ByVal list As ListView, ByVal columns As Integer) As String()
        ' Take stops at the row's own sub-item count, so a shorter row yields fewer fields rather
        ' than failing.
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(columns).Select(Function(s) s.Text))).ToArray()
    End Function
End Class
