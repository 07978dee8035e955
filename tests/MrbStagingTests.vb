''' <summary>Jobs 17 and 18: the MRB record and releasing or scrapping a held unit.</summary>
Public Class MrbStagingTests

    ''' <summary>
    ''' The fields are filled with a part and revision that are known, and the middle status is
    ''' chosen. The test then checks the stored record and also checks that the form empties itself
    ''' after the save.
    ''' </summary>
    <Fact>
    Public Sub MrbRecordIsSaved()
        Using host As New Host()
            ' The second argument is Nothing here, where the staging tests pass the unit's serial
            ' number.
            Dim form = host.Start(New Repair.frmMRB, Nothing, "MRB")
            ' Later steps pick a status by its index, so the list must hold exactly these three
            ' entries in this order.
            Assert.Equal({"Return to vendor", "Use as is", "Scrap"}, form.cboStatus.Items.Cast(Of Object).Select(Function(s) s.ToString()))
            form.txtPart.Text = "PCBA-100"
            form.txtRevision.Text = "A"
            form.txtSN.Text = "SN9001"
            form.txtLot.Text = "LOT7"
            ' Index 1 is "Use as is", and the record is expected to store it as status "2".
            form.cboStatus.SelectedIndex = 1
            form.cmdSave.PerformClick()
            Assert.Empty(host.ErrorLines)
            ' Single fails if no MRB element was written and also if more than one was written, so
            ' a double save would be caught as well.
            Dim mrb = host.Saved().Root.Elements("MRB").Single()
            ' The part is stored as an id rather than as the typed text: "PCBA-100" with revision
            ' "A" becomes part "1". Serial and lot are kept as typed.
            Assert.Equal({"1", "SN9001", "2", "LOT7", "1"}, {mrb.@part, mrb.@serial, mrb.@status, mrb.@lot, mrb.@employee})
            ' After a successful save, every entry is expected to be empty again, including the
            ' text of the status combo.
            Assert.Equal({"", "", "", "", ""}, {form.txtPart.Text, form.txtRevision.Text, form.txtSN.Text, form.txtLot.Text, form.cboStatus.Text})
        End Using
    End Sub

    ''' <summary>An unknown part and a missing status are refused and the entries kept; Reset clears them.</summary>
    <Fact>
    Public Sub MrbRefusesUnknownPartAndNoStatus()
        Using host As New Host()
            Dim form = host.Start(New Repair.frmMRB, Nothing, "MRB")
            form.txtPart.Text = "PCBA-100"
            ' Part "PCBA-100" is known only with revision "A", so the pair with "Z" is refused as
            ' an unknown part.
            form.txtRevision.Text = "Z"
            form.cboStatus.SelectedIndex = 0
            form.cmdSave.PerformClick()
            form.txtRevision.Text = ""
            form.cboStatus.SelectedIndex = -1
            ' The second save is expected to add only the missing-status error, so across both
            ' clicks exactly two lines build up, in click order.
            form.cmdSave.PerformClick()
            Assert.Equal({"ERROR 1000044: Unknown part PCBA-100.", "ERROR 1000067: Choose a status."}, host.ErrorLines)
            Assert.Empty(host.Saved().Root.Elements("MRB"))
            ' A refused save keeps what was typed, unlike a successful save, so the user can
            ' correct the entries.
            Assert.Equal("PCBA-100", form.txtPart.Text)
            ' A status is picked before Reset so that the test shows Reset clears the selection as
            ' well as the text boxes.
            form.cboStatus.SelectedIndex = 2
            Host.Find(Of Button)(form, "cmdReset").PerformClick()
            ' A SelectedIndex of -1 means that no status is selected.
            Assert.Equal({"", -1}, {form.txtPart.Text, form.cboStatus.SelectedIndex})
        End Using
    End Sub

    <Fact>
    Public Sub HeldUnitIsReleased()
        Using host As New Host()
            ' Opening the screen with serial SN1003 loads the unit's hold type, comment and user
            ' into the info boxes.
            Dim form = host.Start(New Repair.frmStaging, "SN1003", "Staging")
            Assert.Equal({"Awaiting parts", "Wait for the MRB decision", "Ann Lee"}, {form.txtHoldTypeInfor.Text, form.txtCommentInfor.Text, form.txtUserInfor.Text})
            ' Release fills the reason list with release reasons. Scrap, in the next test, fills
            ' it with a different list.
            form.btnRelease.PerformClick()
            Assert.Equal({"Repaired", "No fault found"}, form.cboReasonCode.Items.Cast(Of Object).Select(Function(r) r.ToString()))
            ' Outgoing states are shown as "id -name". Choosing "10 -ICT" is expected to store
            ' state "10" on the unit.
            Assert.Equal({"10 -ICT", "99 -Scrapped"}, form.cboOutgoingUnitState.Items.Cast(Of String))
            form.cboReasonCode.SelectedIndex = 1
            form.txtComments.Text = "Parts fitted"
            form.cboOutgoingUnitState.SelectedIndex = 0
            form.btnComplete.PerformClick()
            Assert.Empty(host.ErrorLines)
            ' A Complete that passes its checks closes the form and disposes it.
            Assert.True(form.IsDisposed)
            Dim saved = host.Saved().Root
            Dim unit = saved.Elements("Unit").Single(Function(u) u.@serial = "SN1003")
            ' The held unit starts at status "3", as the next test shows, and a release moves it
            ' to status "1".
            Assert.Equal({"1", "10"}, {unit.@status, unit.@state})
            Dim history = saved.Elements("History").Last()
            ' The history row refers to the unit by its id "3" rather than by its serial. Reason
            ' index 1, "No fault found", is expected as reason "2".
            Assert.Equal({"3", "1", "2", "Parts fitted", "2"}, {history.@unit, history.@status, history.@reason, history.@comment, history.@looper})
        End Using
    End Sub

    ''' <summary>Complete needs a reason from the list and a next state; Back returns to the unit, Reset leaves.</summary>
    <Fact>
    Public Sub HeldUnitCompleteChecks()
        Using host As New Host()
            Dim form = host.Start(New Repair.frmStaging, "SN1003", "Staging")
            form.btnScrap.PerformClick()
            Assert.Equal({"Beyond repair", "Burnt board"}, form.cboReasonCode.Items.Cast(Of Object).Select(Function(r) r.ToString()))
            ' A next state is chosen but no reason is, so the first Complete fails on the reason.
            form.cboOutgoingUnitState.SelectedIndex = 1
            form.btnComplete.PerformClick()
            ' "Repaired" belongs to the release list and not to the scrap list, so it is refused
            ' as a reason that is not in the list.
            form.cboReasonCode.Text = "Repaired"
            form.btnComplete.PerformClick()
            ' The lowercase "burnt board" passes the list check, since only three errors arrive in
            ' all. The blank next state then raises the third error.
            form.cboReasonCode.Text = "burnt board"
            form.cboOutgoingUnitState.SelectedIndex = -1
            form.btnComplete.PerformClick()
            Assert.Equal({"ERROR 1000129: Choose a reason (SN1003).", "ERROR 1000133: Choose a reason from the list (SN1003).",
                          "ERROR 1000132: Choose the outgoing unit state (SN1003)."}, host.ErrorLines)
            ' Status "3" is unchanged, so none of the refused Completes touched the unit.
            Assert.Equal("3", host.Saved().Root.Elements("Unit").Single(Function(u) u.@serial = "SN1003").@status)
            form.btnBack.PerformClick()
            ' Back undoes Scrap: Release and Scrap show again, Complete hides, and the unit info
            ' panel returns to child index 0, the top of the z-order.
            Assert.True(form.btnRelease.Visible AndAlso form.btnScrap.Visible AndAlso Not form.btnComplete.Visible)
            Assert.Equal(0, form.Controls.GetChildIndex(form.pnlUnitInfor))
            ' Reset closes the screen, unlike Back.
            Host.Find(Of Button)(form, "cmdReset").PerformClick()
            Assert.True(form.IsDisposed)
        End Using
    End Sub
End Class
