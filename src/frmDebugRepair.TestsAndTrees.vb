' Loads a unit's test records and its defect and failure code trees into the debug-repair form,
' and handles selecting and removing test failures. GetTestInfor fills the test list and marks
' tests whose IDs are in m_RepairedTestHT as repaired. It selects the first test for the repair
' history, and when booAddFailTest is set it opens frmDebugRepairAddFailure and then reloads.
' LoadDefect and LoadFailure each ask a Return...Struct function for a filtered structure, built
' from the filter string fields, the current unit, the station and the combo boxes. Each then
' clears its tree and rebuilds it recursively through the matching Build...TreeView. Every method
' catches its exceptions and passes them to m_oErrForm.RaiseError.
Imports FlexFlow
Imports FlexFlow.ffInterfaces
Imports FlexFlow.RepairMgr

Imports Utilities

Namespace Repair
    Partial Public Class frmDebugRepair
        Inherits BaseForm.frmSubformBase


#Region " Member Declarations "
        '// Shared Error form for reporting exceptions/errors to the user.


#End Region

#Region "Private Functions"
        ''' <summary>
        ''' Reads booAddFailTest, m_AddFailure and m_RepairedTestHT, and sets m_SelectedTest for the
        ''' rest of the form; it returns False only on the paths that show message 1000075.
        ''' </summary>
        Private Function GetTestInfor() As Boolean
            Try
                ' The result is set before any work, so a caught exception still leaves the
                ' function returning True.
                GetTestInfor = True

                If Not Unit Is Nothing Then
                    ' The repair count is read only when a unit is loaded; the test lookup below
                    ' runs either way.
                    lblDisRepairCount.Text = RepairMgr.GetRepairCount(Unit)
                End If

                'Get Test information
Label1:
                ' Execution comes back here through GoTo Label1 after the add-failure dialog
                ' closes, so this query runs again and the list is rebuilt from what it returns
                ' now.
                Dim testDisplayInfoCol As TestDisplayInfoCollection = TestMgr.GetTestDisplayInfo(Unit)


                If Not testDisplayInfoCol Is Nothing Then
                    Dim i, j, intTestID As Integer
                    Dim tdi As TestDisplayInfo
                    Dim li As ListViewItem

                    ' Rows are added only when no add-failure pass is pending; columns are
                    ' station, employee (blank if none), start time and "No", and Tag keeps the
                    ' TestDisplayInfo for the repaired check and later selection.
                    If booAddFailTest = False Then
                        For Each tdi In testDisplayInfoCol
                            li = New ListViewItem
                            Me.lvwTestInfor.Items.Add(li)
                            li.Text = tdi.Station.Description
                            li.ImageIndex = 5
                            If Not tdi.Employee Is Nothing Then
                                li.SubItems.Add(tdi.Employee.UserName)
                            Else
                                li.SubItems.Add("")
                            End If
                            li.SubItems.Add(tdi.TestStartTime)
                            li.Tag = tdi
                            li.SubItems.Add("No")
                        Next
                    End If

                    ' After the loop tdi still holds the last item, so it is Nothing only when the
                    ' collection was empty; the list Tag gets that last item, while the first row
                    ' (index 0) becomes m_SelectedTest and drives the repair history.
                    If Not tdi Is Nothing And booAddFailTest = False Then
                        Me.lvwTestInfor.Tag = tdi
                        m_SelectedTest = lvwTestInfor.Items(0).Tag
                        ShowRepairHistory(m_SelectedTest)
                    ElseIf booAddFailTest = True Then
                        ' With adding enabled, the dialog gets the failure-tree filter fields (the
                        ' ones ReturnFailureStruct reads) plus the unit and task and runs modally;
                        ' the list is then cleared and the flag reset before the jump back, so the
                        ' second pass fills and selects as in the normal case.
                        If m_AddFailure = "TRUE" Then
                            Dim AddFailure As New frmDebugRepairAddFailure
                            AddFailure.m_FilterLookUp = m_MTfilter
                            AddFailure.m_FilterLookUp_StTyID = m_RepairFilterLookUp_StTyID
                            AddFailure.m_FilterLookUp_Part = m_RepairFilterLookUp_Part
                            AddFailure.m_FilterLookUp_PartFamily = m_RepairFilterLookUp_PartFamily
                            AddFailure.AddFailure_MyBaseUnit = Me.Unit
                            AddFailure.AddFailure_MyBaseTask = Me.Task
                            AddFailure.ShowDialog()
                            lvwTestInfor.Items.Clear()
                            booAddFailTest = False
                            GoTo Label1
                        Else
                            ' Adding is disabled here: the flag is cleared, message 1000075 is
                            ' shown, the reset button is clicked and the function returns False.
                            booAddFailTest = False
                            m_oErrForm.RaiseError(1000075, "", "")
                            Me.cmdReset.PerformClick()
                            Return False
                        End If
                    Else
                        ' Reached when the unit has no tests: with adding disabled it fails as
                        ' above, with adding enabled it carries on with an empty list and no
                        ' selection.
                        If m_AddFailure <> "TRUE" Then
                            m_oErrForm.RaiseError(1000075, "", "")
                            Me.cmdReset.PerformClick()
                            Return False
                        End If
                    End If

                    'Check failed Tests that are already repaired.
                    For i = 0 To Me.lvwTestInfor.Items.Count - 1
                        ' A row gets "Yes" in its fourth column and image 6 when its TestID
                        ' matches any stored ID, and the inner loop stops at the first match; e.g.
                        ' rows with IDs 11 and 12 against stored IDs {12} mark only the second
                        ' row.
                        tdi = CType(Me.lvwTestInfor.Items(i).Tag, TestDisplayInfo)
                        'Compare the TestID in listview and repaired TestHashTable
                        For j = 0 To Me.m_RepairedTestHT.Count - 1
                            'Display the failed test that is already repaired
                            intTestID = CType(Me.m_RepairedTestHT.Item(j), Integer)
                            If tdi.TestID = intTestID Then
                                Me.lvwTestInfor.Items(i).SubItems(3).Text = "Yes"
                                Me.lvwTestInfor.Items(i).ImageIndex = 6
                                Exit For
                            End If
                        Next
                    Next
                End If

                'Adjust column width for repair history listview
                If Me.lvwRepairHisory.Items.Count > 0 Then
                    Dim colHeader As ColumnHeader
                    Dim k As Integer
                    ' Widths follow the ListView conventions: -1 fits content, -2 fits the header,
                    ' 0 hides the column. A named column keeps -2 only if every row's main Text is
                    ' shorter than its header, and the first row at least as long sets -1 and
                    ' stops. E.g. header "Station" (7 chars) with rows "ICT" and "FCT" stays -2,
                    ' while a row "Final Test" makes it -1.
                    For Each colHeader In Me.lvwRepairHisory.Columns
                        For k = 0 To Me.lvwRepairHisory.Items.Count - 1
                            'Set column width to zero if text is empty
                            If colHeader.Text <> "" Then
                                'Every line has bigger data than the header
                                If Me.lvwRepairHisory.Items(k).Text.Length < colHeader.Text.Length Then
                                    colHeader.Width = -2
                                Else
                                    colHeader.Width = -1
                                    Exit For
                                End If
                            Else
                                colHeader.Width = 0
                                Exit For
                            End If
                        Next
                    Next
                End If
                ' Reached only when no early return or exception occurred, so each completed load
                ' leaves the fail-detail button off.
                Me.cmdFailDetail.Enabled = False
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
                ' Clearing the flag on error means the next call starts in list mode instead of
                ' the add-failure branch.
                booAddFailTest = False
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
                booAddFailTest = False
            End Try
        End Function
        ''' <summary>
        ''' Rebuilds tvwDefectList from scratch: each top-level entry from GetParent becomes a root
        ''' labelled "CODE [Description]" with its Defect in Tag, and BuildDefectTreeView adds the
        ''' descendants. If ReturnDefectStruct yields Nothing, the tree is already cleared when the
        ''' loop raises, and the general catch reports it.
        ''' </summary>
        Private Sub LoadDefect()
            Try
                Dim blnFlag As Boolean = False
                Dim DefectCol As DefectCollection
                Dim DefectNode As TreeNode
                Dim StrucDefect As DefectsStructure
                StrucDefect = ReturnDefectStruct()

                Dim DefectStruc As DefectsStructure
                'Clear all nodes before adding the collection in the database
                Me.tvwDefectList.Nodes.Clear()
                For Each DefectStruc In StrucDefect.GetParent
                    DefectNode = Me.tvwDefectList.Nodes.Add(DefectStruc.Defect.DefectCode & " [" & DefectStruc.Defect.Description & "]")
                    DefectNode.Tag = DefectStruc.Defect
                    DefectNode.ImageIndex = 0
                    DefectNode.SelectedImageIndex = 1
                    blnFlag = True
                    BuildDefectTreeView(DefectNode, DefectStruc)
                Next
                Me.tvwDefectList.CollapseAll()
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
            End Try
        End Sub
        ''' <summary>
        ''' Chooses the GetDefectsStructure arguments from m_FilterLookUp; it returns Nothing on
        ''' error and also when the filter is none of the three handled values.
        ''' </summary>
        Private Function ReturnDefectStruct() As DefectsStructure
            Try
                Dim strDefectLoc As String = ""
                Dim iPartID As Integer = 0
                Dim iPartFamilyID As Integer = 0
                Dim iStationTypeID As Integer = 0
                Dim iDefectTypeID As Integer = 0
                Dim iDefectLocID As Integer = 0
                Dim StrucDefect As DefectsStructure
                Dim oPart As Part

                ' The "NONE" test is case-sensitive while the other two use ToUpper, and each flag
                ' field must equal "TRUE" exactly to apply; fields left at 0 or "" are the same
                ' values the NONE case passes.
                If m_FilterLookUp = "NONE" Then
                    StrucDefect = RepairMgr.GetDefectsStructure(0, 0, 0, 0, 0, "")
                ElseIf m_FilterLookUp.ToUpper = "OTHERS" Then
                    If m_FilterLookUp_StTyID = "TRUE" Then
                        iStationTypeID = StationMgr.CurrentStation.StationType.ID
                    End If
                    If m_FilterLookUp_Part = "TRUE" Then
                        iPartID = Unit.Part.ID
                    End If
                    If m_FilterLookUp_PartFamily = "TRUE" Then
                        iPartFamilyID = Unit.Part.PartFamily.ID
                    End If
                    ' E.g. with only m_FilterLookUp_StTyID = "TRUE" the call is (0, 0,
                    ' stationTypeID, 0, 0, "").
                    StrucDefect = RepairMgr.GetDefectsStructure(iPartID, iPartFamilyID, iStationTypeID, 0, 0, "")

                ElseIf m_FilterLookUp.ToUpper = "DEFECT MAP" Then
                    ' Unless the default defect map is used, the selected cboPart item's ID goes
                    ' in as iDefectLocID, with cboDefectLoc's text and the unit's part ID; station
                    ' type and GetDefectTypeID apply in both cases.
                    If m_DEFAULTDEFECTMAP.ToUpper = "FALSE" Then
                        oPart = CType(cboPart.ItemData(cboPart.SelectedIndex), Part)
                        If Not oPart Is Nothing Then
                            iDefectLocID = oPart.ID
                        End If
                        strDefectLoc = cboDefectLoc.Text
                        iPartID = Unit.Part.ID
                    End If
                    iStationTypeID = StationMgr.CurrentStation.StationType.ID
                    iDefectTypeID = GetDefectTypeID()
                    StrucDefect = RepairMgr.GetDefectsStructure(iPartID, 0, iStationTypeID, iDefectTypeID, iDefectLocID, strDefectLoc)
                End If

                ReturnDefectStruct = StrucDefect
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
                Exit Function
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
                Exit Function
            End Try
        End Function
        ''' <summary>
        ''' Depth-first recursion over GetChildren, labelling and tagging nodes as LoadDefect does;
        ''' an exception at one level is reported and ends only that call, so the parent's loop
        ''' continues with the next sibling.
        ''' </summary>
        Private Sub BuildDefectTreeView(ByVal ParentNode As TreeNode, ByVal Defect As DefectsStructure)
            Try
                Dim Node As TreeNode
                Dim StrucChild As DefectsStructure
                For Each StrucChild In Defect.GetChildren
                    Node = ParentNode.Nodes.Add(StrucChild.Defect.DefectCode & " [" & StrucChild.Defect.Description & "]")
                    Node.Tag = StrucChild.Defect
                    Node.ImageIndex = 0
                    Node.SelectedImageIndex = 1
                    BuildDefectTreeView(Node, StrucChild)
                Next
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
                Exit Sub
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
                Exit Sub
            End Try
        End Sub
        ''' <summary>
        ''' On error it returns Nothing after the message is raised.
        ''' </summary>
        Private Function GetPartByLocation(ByVal DefectLoc As String)
            Try
                ' The function has no As clause, so its result is an untyped Object that callers
                ' must cast; it uses the current Unit.
                GetPartByLocation = PartMgr.GetPartFromLocation(Unit, DefectLoc, True, True)
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
                Exit Function
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
                Exit Function
            End Try
        End Function
        ''' <summary>
        ''' Mirrors LoadDefect for tvwFailure, but failure nodes use images 1 and 2 and carry the
        ''' Failure object in Tag.
        ''' </summary>
        Private Sub LoadFailure()
            Try
                Dim blnFlag As Boolean = False
                Dim FailureCol As FailureCollection
                Dim FailureNode As TreeNode
                Dim StrucFailure As FailureStructure
                Dim FailureStruc As FailureStructure

                StrucFailure = ReturnFailureStruct()
                'Clear all nodes before adding the collection in the database
                Me.tvwFailure.Nodes.Clear()
                For Each FailureStruc In StrucFailure.GetParent
                    FailureNode = Me.tvwFailure.Nodes.Add(FailureStruc.Failure.FailureCode & " [" & FailureStruc.Failure.Description & "]")
                    FailureNode.Tag = FailureStruc.Failure
                    FailureNode.ImageIndex = 1
                    FailureNode.SelectedImageIndex = 2
                    blnFlag = True
                    BuildFailureTreeView(FailureNode, FailureStruc)
                Next

                Me.tvwFailure.CollapseAll()
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
            End Try
        End Sub
        ''' <summary>
        ''' Reads m_MTfilter and the m_RepairFilterLookUp_* flags, the same fields GetTestInfor
        ''' hands to the add-failure dialog; any value other than exactly "NONE" applies the flags,
        ''' e.g. part and part family "TRUE" give (partID, partFamilyID, 0).
        ''' </summary>
        Private Function ReturnFailureStruct() As FailureStructure
            Try
                Dim StrucFailure As FailureStructure
                Dim iPartID As Integer = 0
                Dim iPartFamilyID As Integer = 0
                Dim iStationTypeID As Integer = 0

                If m_MTfilter = "NONE" Then
                    StrucFailure = TestMgr.GetFailureStructure(0, 0, 0)
                Else
                    If m_RepairFilterLookUp_StTyID = "TRUE" Then
                        iStationTypeID = StationMgr.CurrentStation.StationType.ID
                    End If
                    If m_RepairFilterLookUp_Part = "TRUE" Then
                        iPartID = Unit.Part.ID
                    End If
                    If m_RepairFilterLookUp_PartFamily = "TRUE" Then
                        iPartFamilyID = Unit.Part.PartFamily.ID
                    End If
                    StrucFailure = TestMgr.GetFailureStructure(iPartID, iPartFamilyID, iStationTypeID)
                End If

                ReturnFailureStruct = StrucFailure
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
                Exit Function
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
                Exit Function
            End Try
        End Function
        ''' <summary>
        ''' Same depth-first pattern and per-level error handling as BuildDefectTreeView, applied to
        ''' failure structures.
        ''' </summary>
        Private Sub BuildFailureTreeView(ByVal ParentNode As TreeNode, ByVal FailureStruc As FailureStructure)
            Try
                Dim Node As TreeNode
                Dim StrucChild As FailureStructure
                For Each StrucChild In FailureStruc.GetChildren
                    Node = ParentNode.Nodes.Add(StrucChild.Failure.FailureCode & " [" & StrucChild.Failure.Description & "]")
                    Node.Tag = StrucChild.Failure
                    Node.ImageIndex = 1
                    Node.SelectedImageIndex = 2
                    BuildFailureTreeView(Node, StrucChild)
                Next
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
                Exit Sub
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
                Exit Sub
            End Try
        End Sub
        ''' <summary>
        ''' Does nothing without m_SelectedTest; both the test and the defect text boxes receive the
        ''' same station, employee and start time before DisplayTestInfor runs.
        ''' </summary>
        Private Sub GetTestDetail()
            Dim objMeasurementDetail As MeasurementDetail
            Dim objMeasurementDetailCol As MeasurementDetailCollection
            Try
                If Not m_SelectedTest Is Nothing Then
                    ' The detail list is brought forward and the old-defect list hidden so the two
                    ' do not show together.
                    Me.pnlTestDetail.BringToFront()
                    Me.lvwTestDetail.BringToFront() 'CTQ
                    Me.lvwOldDefect.Visible = False 'CTQ
                    With Me
                        .txtStation.Text = .m_SelectedTest.Station.Description
                        ' A test with no employee shows an empty employee, as in the list.
                        .txtEmployee.Text = If(.m_SelectedTest.Employee Is Nothing, "", .m_SelectedTest.Employee.UserName)
                        .txtTestedTime.Text = .m_SelectedTest.TestStartTime
                        .txtDefectStation.Text = .m_SelectedTest.Station.Description
                        .txtDefectEmployee.Text = If(.m_SelectedTest.Employee Is Nothing, "", .m_SelectedTest.Employee.UserName)
                        .txtDefectTime.Text = .m_SelectedTest.TestStartTime
                    End With
                    DisplayTestInfor()
                End If
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
            Catch ex As System.Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
            End Try
        End Sub
        ''' <summary>
        ''' Only a selected row whose Tag is Nothing may be removed; tagged rows or no selection get
        ''' message 1000034, and AndAlso keeps SelectedItems(0) from being read when nothing is
        ''' selected.
        ''' </summary>
        Private Sub RemoveNewFailure()
            Dim msg As String
            Try
                If Not Me.lvwTestDetail.SelectedItems.Count = 0 AndAlso (Me.lvwTestDetail.SelectedItems(0).Tag Is Nothing) Then
                    ' The prompt joins message 1000025, a blank line and the row's text, with
                    ' message 1000026 as its title.
                    msg = MsgBox(ConfigurationMgr.GetMessageFromCode(1000025) & vbNewLine & vbNewLine & Me.lvwTestDetail.SelectedItems(0).Text, MsgBoxStyle.OkCancel, ConfigurationMgr.GetMessageFromCode(1000026))
                    ' Cancel leaves the row in place.
                    If msg = vbOK Then
                        Me.lvwTestDetail.Items.RemoveAt(Me.lvwTestDetail.SelectedItems(0).Index)
                        ' Removing the row leaves nothing selected, so the remove button is turned
                        ' off.
                        Me.cmdRemoveFailure.Enabled = False
                    Else
                        Exit Sub
                    End If
                Else
                    m_oErrForm.RaiseError(1000034, "", "")
                End If
            Catch ex As FFSystem.FFException
                m_oErrForm.RaiseError(ex, "", "")
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
            End Try
        End Sub
#End Region

    End Class
End Namespace
