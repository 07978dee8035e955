Imports Repair

''' <summary>Job 8: add a failed test through cmdAddFail and frmDebugRepairAddFailure.</summary>
Public Class AddFailTestTests

    ''' <summary>Picks a leaf of the dialog's failure tree, with a remark, and adds it to the list.</summary>
    Private Shared Sub Pick(ByVal d As frmDebugRepairAddFailure, ByVal code As String, ByVal remark As String)
        ' Nodes.Find matches node keys, not display text, and searches every level. First throws
        ' when the code is missing, so a failure absent from the dialog's tree fails the test
        ' here.
        d.tvwFailure.SelectedNode = d.tvwFailure.Nodes.Find(code, True).First()
        d.txtRemark.Text = remark
        ' Adding moves the picked failure and its remark into the dialog's list. OK later records
        ' whatever has been added this way.
        d.cmdAdd.PerformClick()
    End Sub

    <Fact>
    Public Sub AddFailTestRecordsTheFailuresAndListsTheNewTest()
        Using host As New Host()
            Dim form As frmDebugRepair = host.Start(New frmDebugRepair, "SN1001", "Debug Repair")
            Dim listed As Integer = form.lvwTestInfor.Items.Count
            ' The answer must be registered before cmdAddFail is clicked. That click blocks in the
            ' dialog's modal loop, and Host.Answer's 50 ms timer runs the lambda inside that loop.
            Host.Answer(Of frmDebugRepairAddFailure)(Sub(d)
                                                         Pick(d, "F-FAN", "Fan stalls")
                                                         d.cmdOK.PerformClick()
                                                     End Sub)
            form.cmdAddFail.PerformClick()

            ' Exactly one new row is expected in the test list for the single failure added.
            Assert.Equal(listed + 1, form.lvwTestInfor.Items.Count)
            ' Takes the last Test element, so this relies on the new test being appended after the
            ' sample data's tests.
            Dim test As XElement = host.Saved().Root.Elements("Test").Last()
            ' Select keeps the order of the attribute names, so each expected string pairs with
            ' the name at the same position, e.g. "FAIL" with result.
            Assert.Equal({"1", "3", "1", "FAIL"}, {"unit", "station", "employee", "result"}.Select(Function(a) test.Attribute(a).Value))
            ' Single also asserts that exactly one Measurement was written for the one failure
            ' picked.
            Dim m As XElement = test.Elements("Measurement").Single()
            Assert.Equal("F-FAN", m.Attribute("failureCode").Value)
            Assert.Equal("Fan stalls", m.Attribute("remark").Value)
            ' Errors joins only lines starting with "ERROR", so an empty string means the error
            ' form showed nothing.
            Assert.Equal("", host.Errors)
        End Using
    End Sub

    <Fact>
    Public Sub OkWithNothingPickedIsRefusedAndCancelRecordsNothing()
        Using host As New Host()
            Dim form As frmDebugRepair = host.Start(New frmDebugRepair, "SN1001", "Debug Repair")
            Dim tests As Integer = host.Saved().Root.Elements("Test").Count()
            ' One answer drives three steps in order. OK with nothing picked must raise the error,
            ' picking F-PWR with an empty remark is allowed, and Cancel must then discard it.
            Host.Answer(Of frmDebugRepairAddFailure)(Sub(d)
                                                         d.cmdOK.PerformClick()
                                                         Pick(d, "F-PWR", "")
                                                         d.cmdCancel.PerformClick()
                                                     End Sub)
            form.cmdAddFail.PerformClick()

            ' Contains is used rather than Equal, so other error lines may also appear.
            Assert.Contains("ERROR 1000028", host.Errors)
            ' The Test count taken before the dialog opened must be unchanged after Cancel.
            Assert.Equal(tests, host.Saved().Root.Elements("Test").Count())
        End Using
    End Sub

    <Fact>
    Public Sub FamilyFilterHidesFailuresOfOtherFamilies()
        ' Both Setting actions edit the same document. Setting uses First, so it throws if the
        ' sample data lacks either setting.
        Dim edit As Action(Of XDocument) = Sub(doc)
                                               Host.Setting("REPAIRFILTERFAILURE", "OTHERS")(doc)
                                               Host.Setting("RepairFilterLookUpPFamily", "TRUE")(doc)
                                           End Sub
        Using host As New Host("tech1", edit)
            Dim form As frmDebugRepair = host.Start(New frmDebugRepair, "SN1001", "Debug Repair")
            ' Filled inside the dialog's answer while the modal loop runs. It stays Nothing, and
            ' the assert fails, if the dialog never opened.
            Dim codes As String() = Nothing
            Host.Answer(Of frmDebugRepairAddFailure)(Sub(d)
                                                         ' Where keeps the array's order, so {"F-BOOT"} means
                                                         ' F-FAN is missing from the filtered tree and F-BOOT
                                                         ' is present.
                                                         codes = {"F-FAN", "F-BOOT"}.Where(Function(c) d.tvwFailure.Nodes.Find(c, True).Any()).ToArray()
                                                         d.cmdCancel.PerformClick()
                                                     End Sub)
            form.cmdAddFail.PerformClick()

            Assert.Equal({"F-BOOT"}, codes)
        End Using
    End Sub
End Class
