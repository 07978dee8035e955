''' <summary>Jobs 13 and 14: macro shortcuts on the defect panel and the macro editor.</summary>
Public Class MacroTests

    <Fact>
    Public Sub ShortcutFillsDefectPanel()
        Using host As New Host()
            ' Host's constructor deleted this file in the base directory and made that directory
            ' current. Writing it here, before the screen starts, gives the screen exactly one F2
            ' macro, whose defect and rework ids are expected to show as D-COLD and RA-RESOLDER.
            Call New XDocument(New XElement("MACRO", New XElement("MACROREPAIR",
                New XAttribute("ConnectionIP", "localhost"), New XAttribute("ConnectionDB", "ShopFloor"),
                New XAttribute("MacroName", "Cold R1"), New XAttribute("ShortCut", "F2"), New XAttribute("KeyCode", CInt(Keys.F2)),
                New XAttribute("Shift", 0), New XAttribute("Control", 0), New XAttribute("Alt", 0),
                New XAttribute("DefectId", 2), New XAttribute("ReworkId", 2), New XAttribute("RefDesignator", "R1"),
                New XAttribute("Remark", "resolder R1")))).Save("MacroRepairSetting.xml")
            Dim form = host.Start(New Repair.frmDebugRepair, "SN1001", "Debug Repair")
            form.lvwTestInfor.Items(0).Selected = True
            ' Setting Selected raises no Click, so OnClick is invoked before the fail detail is
            ' opened.
            Host.Raise(form.lvwTestInfor, "OnClick", EventArgs.Empty)
            form.cmdFailDetail.PerformClick()
            ' Debug needs a checked failure before the defect panel opens.
            form.lvwTestDetail.Items(0).Checked = True
            form.cmdDebug.PerformClick()
            ' The key is raised on the form itself, not on a child control, and F2 must apply the
            ' macro to the panel.
            Host.Raise(form, "OnKeyDown", New KeyEventArgs(Keys.F2))
            Assert.Empty(host.ErrorLines)
            Assert.Equal({"D-COLD", "RA-RESOLDER", "resolder R1", "R1"},
                         {form.txtDefect.Text, form.txtRepairAction.Text, form.txtDefectRemark.Text, form.cboDefectLoc.Text})
        End Using
    End Sub

    ''' <summary>
    ''' Opens the macro editor from the debug screen's Macro Setting button and runs work on it while
    ''' it is up; a failure in work is thrown once the editor has closed.
    ''' </summary>
    Private Shared Sub Editor(ByVal host As Host, ByVal work As Action(Of Repair.frmMacroRepair))
        Dim form = host.Start(New Repair.frmDebugRepair, "SN1001", "Debug Repair")
        ' An assert that fails inside the timer's answer would surface on the message loop, not in
        ' the test. The exception is kept and rethrown after the editor closes.
        Dim failure As Exception = Nothing, opened As Boolean
        Host.Answer(Of Repair.frmMacroRepair)(Sub(d)
                                                  opened = True
                                                  Try
                                                      work(d)
                                                  Catch ex As Exception
                                                      failure = ex
                                                  End Try
                                                  ' Closing always runs, even after a failure, so the
                                                  ' blocked click below can return.
                                                  d.Close()
                                              End Sub)
        form.cmdMacroFrontSetting.PerformClick()
        ' Fails when no editor came up. The host's Dispose then removes the still-pending answer
        ' timer.
        Assert.True(opened)
        ' Wraps the kept exception, keeping its message and the original as the inner exception.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Fills the editor as the operator does: name, shortcut key, defect, rework action, location, remark.</summary>
    Private Shared Sub Fill(ByVal d As Repair.frmMacroRepair, ByVal name As String, ByVal key As Keys)
        d.txtMacroName.Text = name
        ' The shortcut box takes its key from KeyDown, so that event is raised instead of setting
        ' Text.
        Host.Raise(d.txtShortcutkey, "OnKeyDown", New KeyEventArgs(key))
        For Each tree As TreeView In {d.tvwDefectList, d.tvwRepairAction}
            ' Clearing first makes the selection change even when this node was already selected.
            tree.SelectedNode = Nothing
            ' Always the first leaf of the first top-level node, which the tests expect to be
            ' D-COLD and RA-RESOLDER.
            tree.SelectedNode = tree.Nodes(0).Nodes(0)
        Next
        d.cboDefectLoc.Text = "R1"
        d.txtDefectRemark.Text = "remark " & name
    End Sub

    ''' <summary>Loads a macro as the operator does: a double-click on its row of the overview.</summary>
    Private Shared Sub Pick(ByVal d As Repair.frmMacroRepair, ByVal index As Integer)
        d.TabMacroRepair.SelectedTab = d.TabOverview
        d.lvwOverview.Items(index).Selected = True
        ' A double-click on the selected overview row loads that macro into the editor's fields.
        Host.Raise(d.lvwOverview, "OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Shared Function Saved() As XElement()
        ' Reads the file the editor wrote, in the order its MACROREPAIR elements are stored.
        Return XDocument.Load("MacroRepairSetting.xml").Root.Elements("MACROREPAIR").ToArray()
    End Function

    Private Shared Function Overview(ByVal d As Repair.frmMacroRepair) As String()
        Return d.lvwOverview.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub EditorAddsEditsAndDeletesMacros()
        Using host As New Host()
            Editor(host, Sub(d)
                             d.cmdAddMacro.PerformClick()
                             Fill(d, "Cold R1", Keys.F2)
                             d.cmdUpdateMacro.PerformClick()
                             ' DefaultMacro1 is already listed when the editor opens, so the new
                             ' macro is second.
                             Assert.Equal({"DefaultMacro1", "Cold R1"}, Overview(d))
                             Dim m = Saved()(1)
                             ' The key code is stored as the number of Keys.F2 and the shortcut as
                             ' its name.
                             Assert.Equal({"localhost", "ShopFloor", "F2", CStr(CInt(Keys.F2)), "2", "2", "R1", "remark Cold R1"},
                                          {m.@ConnectionIP, m.@ConnectionDB, m.@ShortCut, m.@KeyCode, m.@DefectId, m.@ReworkId, m.@RefDesignator, m.@Remark})
                             Pick(d, 1)
                             Assert.Equal({"Cold R1", "F2", "D-COLD", "RA-RESOLDER"}, {d.txtMacroName.Text, d.txtShortcutkey.Text, d.txtDefect.Text, d.txtRepairAction.Text})
                             d.txtDefectRemark.Text = "edited"
                             d.cmdUpdateMacro.PerformClick()
                             ' Saving a loaded macro overwrites it in place at index 1.
                             Assert.Equal("edited", Saved()(1).@Remark)
                             ' An edit keeps a macro in its place; a macro added while another is shown is shown next.
                             Pick(d, 0)
                             Fill(d, "DefaultMacro1", Keys.F4)
                             d.cmdUpdateMacro.PerformClick()
                             ' Adding while DefaultMacro1 is shown must put Hot R2 after the
                             ' existing macros.
                             d.cmdAddMacro.PerformClick()
                             Fill(d, "Hot R2", Keys.F5)
                             d.cmdUpdateMacro.PerformClick()
                             Assert.Equal({"DefaultMacro1", "Cold R1", "Hot R2"}, Saved().Select(Function(x) x.@MacroName))
                             Assert.Equal("Hot R2", d.txtMacroName.Text)
                             ' Delete asks Yes/No, so the answer is registered before the click.
                             Host.Confirm(DialogResult.Yes)
                             d.cmdDeleteMacro.PerformClick()
                             Assert.Equal({"DefaultMacro1", "Cold R1"}, Saved().Select(Function(x) x.@MacroName))
                             Assert.Equal({"DefaultMacro1", "Cold R1"}, Overview(d))
                         End Sub)
            ' The editor's notices reach the same error output and carry the ERROR prefix, so
            ' ErrorLines counts them in order.
            Assert.Equal({"ERROR Macro added.", "ERROR Macro saved.", "ERROR Macro saved.", "ERROR Macro added.", "ERROR Macro deleted."}, host.ErrorLines)
        End Using
    End Sub

    ''' <summary>The location list offers the unit's BOM locations when the editor opens and after a macro is loaded.</summary>
    <Fact>
    Public Sub EditorOffersTheBomLocations()
        Using host As New Host()
            Editor(host, Sub(d)
                             Dim locations = {"C1", "C2", "R1", "R2", "R3", "U1", "U2"}
                             ' Location items are compared in order against the BOM locations,
                             ' once when the editor opens and again after a macro is loaded.
                             Assert.Equal(locations, d.cboDefectLoc.Items.Cast(Of String))
                             Pick(d, 0)
                             Assert.Equal(locations, d.cboDefectLoc.Items.Cast(Of String))
                         End Sub)
        End Using
    End Sub

    ''' <summary>A shortcut or a name already used is refused, when adding and when editing.</summary>
    <Fact>
    Public Sub EditorRefusesDuplicates()
        Using host As New Host()
            Editor(host, Sub(d)
                             d.cmdAddMacro.PerformClick()
                             Fill(d, "Cold R1", Keys.F2)
                             d.cmdUpdateMacro.PerformClick()
                             d.cmdAddMacro.PerformClick()
                             ' Other reuses F2 and must be refused. The next Fill changes the key
                             ' to F3 but uses "COLD R1", which must be refused as the same name
                             ' despite its different case.
                             Fill(d, "Other", Keys.F2)
                             d.cmdUpdateMacro.PerformClick()
                             Fill(d, "COLD R1", Keys.F3)
                             d.cmdUpdateMacro.PerformClick()
                             ' Editing DefaultMacro1 to the name Cold R1 must also be refused,
                             ' leaving both saved names unchanged.
                             Pick(d, 0)
                             Fill(d, "Cold R1", Keys.F3)
                             d.cmdUpdateMacro.PerformClick()
                         End Sub)
            Assert.Equal({"DefaultMacro1", "Cold R1"}, Saved().Select(Function(x) x.@MacroName))
            Assert.Equal({"ERROR Macro added.", "ERROR 1000201: This shortcut is already used by another macro.",
                          "ERROR 1000202: This macro name is already used.", "ERROR 1000202: This macro name is already used."}, host.ErrorLines)
        End Using
    End Sub
End Class
