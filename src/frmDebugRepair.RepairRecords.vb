' Part of the debug-repair form that handles repair records. It shows earlier repairs and the
' debug entries of the selected test, builds the rework-action tree using the configured filters,
' and checks permissions, prompting for a login when the current employee lacks one. It also
' gathers the details of each repair into a rework entry in m_ReworkHT and records the finished
' repair through RepairMgr.AddRepair. CheckLocation fills cboPart with Part objects, which
' ColDebugRepairInfor later reads back. ColDebugRepairInfor also uses and clears the shared
' ReplaceInfo and m_NewFailure state. Every method sends FFException objects whole to
' m_oErrForm.RaiseError, and any other exception only by its message.
Imports FFSystem
Imports DeAssembly
Imports FlexFlow

Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

    'define for error form

    'these are for getting the Repair Action

    Private Sub PopulateRepairHistory(Optional ByVal DebuggedFailure As String = "")
        ' Adds one row to lvwRepairHisory from m_RepairHistory. The row's text is blank, and the
        ' subitems follow in this order: failure, defect code, station, part, location, rework
        ' action, repair employee, comment and time.
        Dim RepairListViewItem As New ListViewItem
        Dim TheEmployee As String
        Dim ThePartNumber As String
        Dim TheLocation As String

        Try
            If Not m_RepairHistory.Debug.Test.Employee Is Nothing Then
                TheEmployee = m_RepairHistory.Debug.Test.Employee.UserName
            End If

            ' Part and location are optional on the debug record, so a missing value is shown as
            ' an empty string below instead of stopping the row.
            If Not m_RepairHistory.Debug.Part Is Nothing Then
                ThePartNumber = m_RepairHistory.Debug.Part.PartNumber
            End If

            If Not m_RepairHistory.Debug.Location Is Nothing Then
                TheLocation = m_RepairHistory.Debug.Location
            End If

            With lvwRepairHisory
                ' The item is added to the list first and filled afterwards; the subitems added
                ' later still appear on the same row.
                .Items.Add(RepairListViewItem)
                RepairListViewItem.Text = ""
                ' DebuggedFailure defaults to "", so this Nothing check only matters when a caller
                ' passes Nothing explicitly.
                If Not DebuggedFailure Is Nothing Then
                    RepairListViewItem.SubItems.Add(DebuggedFailure)
                Else
                    RepairListViewItem.SubItems.Add("")
                End If

                RepairListViewItem.SubItems.Add(m_RepairHistory.Debug.Defect.DefectCode)
                RepairListViewItem.SubItems.Add(m_RepairHistory.Station.Description)
                If Not ThePartNumber Is Nothing Then
                    RepairListViewItem.SubItems.Add(ThePartNumber)
                Else
                    RepairListViewItem.SubItems.Add("")
                End If

                If Not TheLocation Is Nothing Then
                    RepairListViewItem.SubItems.Add(TheLocation)
                Else
                    RepairListViewItem.SubItems.Add("")
                End If
                RepairListViewItem.SubItems.Add(m_RepairHistory.ReworkAction.Description)
                RepairListViewItem.SubItems.Add(m_RepairHistory.Employee.UserName)
                RepairListViewItem.SubItems.Add(m_RepairHistory.Comment)
                RepairListViewItem.SubItems.Add(m_RepairHistory.Time)

            End With
        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Checks whether the operation is allowed under the fixed "Station"/"Repair" section. The
    ''' current employee is tried first, then a login prompt. Any exception leads to the Boolean
    ''' default, False.
    ''' </summary>
    Private Function CheckAccess(ByVal Operation As String) As Boolean


        Dim Login As FFLogin

        Dim HasAccess As Boolean

        Try
            Login = New FFLogin
            ' When the logged-in employee already has the right, the method returns at once and no
            ' dialog appears.
            HasAccess = EmployeeMgr.CurrentEmployee.HasAccess("Station", "Repair", Operation)

            If HasAccess = True Then
                Return True
            End If

            Login.ShowLogin()

            ' When another employee logs in but lacks the right, the method raises no error and
            ' falls through to return False. A cancelled login raises error 1000006.
            If Login.Result = FlexFlow.FFLogin.LoginResult.LOGIN_OK Then
                HasAccess = Login.LoginEmployee.HasAccess("Station", "Repair", Operation)
                If HasAccess = True Then
                    Return True
                End If
            ElseIf Login.Result = FlexFlow.FFLogin.LoginResult.LOGIN_CANCEL Then
                m_oErrForm.RaiseError(1000006, "", "")
                Return False
            End If

            Return False

        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try


    End Function
    ''' <summary>
    ''' Same flow as the single-argument overload, but the type and section come from the caller.
    ''' When the login succeeds but the right is still missing, this overload raises error 1000007.
    ''' </summary>
    Private Function CheckAccess(ByVal AppType As String, ByVal AppSection As String, ByVal AppOperation As String) As Boolean

        Dim Login As FFLogin

        Dim HasAccess As Boolean

        Try
            Login = New FFLogin

            HasAccess = EmployeeMgr.CurrentEmployee.HasAccess(AppType, AppSection, AppOperation)

            If HasAccess = True Then
                Return True
            End If

            Login.ShowLogin()

            If Login.Result = FlexFlow.FFLogin.LoginResult.LOGIN_OK Then
                HasAccess = Login.LoginEmployee.HasAccess(AppType, AppSection, AppOperation)
                If HasAccess = True Then
                    Return True
                Else
                    m_oErrForm.RaiseError(1000007, "", "")
                    Return False
                End If
            ElseIf Login.Result = FlexFlow.FFLogin.LoginResult.LOGIN_CANCEL Then
                m_oErrForm.RaiseError(1000006, "", "")
                Return False
            End If

            Return False

        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Function

    ''' <summary>
    ''' Add the Repair to database, commit all ReworkorderItem (Repair)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddDebugRepair()
        Dim TimeComplete As String
        Try
            ' The completion time is stamped when this method runs, while m_EnterTime marks when
            ' the repair started.
            TimeComplete = UtilityMgr.FormatToFFTime(Now)

            ' The three configuration strings become Booleans: the value "TRUE" gives True, and
            ' anything else gives False.
            RepairMgr.AddRepair(MyBase.Unit, m_SelectedTest, m_RepairBuilder, m_EnterTime, TimeComplete, MyBase.ConfirmNextOutGoingUnitState, IIf(m_UpdateDebug = "TRUE", True, False), IIf(frmDR_clsTraceComponent.CreateMU = "TRUE", True, False), IIf(frmDR_clsTraceComponent.AutoDeduct = "TRUE", True, False))

        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Builds one RepairBuilder.Rework from the form's controls and the optional arguments, adds
    ''' trace and component-replacement data, and stores it in m_ReworkHT under the next index.
    ''' </summary>
    Private Sub ColDebugRepairInfor(Optional ByVal MeasureFail As MeasurementDetail = Nothing, _
            Optional ByVal DefectInfor As DebugInfo = Nothing, Optional ByVal colMeasurementDetail As Collection = Nothing, Optional ByVal colNewFailure As Collection = Nothing)

        Dim ReworkDetail As RepairBuilder.Rework
        Dim RepairIndex As Integer
        Dim newIndex As Integer

        Dim mNewFailureForm As NewFailure
        Dim Defect As Defect
        Dim NewFailure As Failure
        Dim Part As Part
        Dim ReworkAction As ReworkAction

        Dim RemoveTraceUnit As Unit
        Dim nRemoveTraceUnit As Integer

        Dim AddTraceUnit As Unit
        Dim NewTraceUnit As Integer

        Dim HasConfirmLoad As Integer

        Dim NewPart As Part
        Dim ProductStr As ProductStructure

        Try

            mNewFailureForm = New NewFailure
            ReworkDetail = New RepairBuilder.Rework

            ' The rework action and defect objects are held in the text boxes' Tag properties. The
            ' part comes from the ItemData that CheckLocation filled.
            ReworkAction = txtRepairAction.Tag
            Defect = txtDefect.Tag
            Part = cboPart.ItemData(cboPart.SelectedIndex)

            If Not ReworkAction Is Nothing Then
                ReworkDetail.AddReworkAction(ReworkAction, txtDefectRemark.Text)
            End If

            ' A single MeasureFail is used only when no measurement collection is given; otherwise
            ' each non-Nothing entry of the collection is added.
            If colMeasurementDetail Is Nothing Then
                If Not MeasureFail Is Nothing Then
                    ReworkDetail.AddFailedMeasurement(MeasureFail)
                End If
            Else
                For RepairIndex = 1 To colMeasurementDetail.Count
                    If Not colMeasurementDetail(RepairIndex) Is Nothing Then
                        ReworkDetail.AddFailedMeasurement(colMeasurementDetail(RepairIndex))
                    End If
                Next
            End If

            ' New failures are added only when m_NewFailure is set. Resetting the flag and
            ' txtNewFailure.Tag afterwards keeps the same failures from being added to a later
            ' rework.
            If m_NewFailure = True Then
                If Not colNewFailure Is Nothing Then
                    For newIndex = 1 To colNewFailure.Count
                        NewFailure = mNewFailureForm.GetNewFailure(colNewFailure(newIndex))
                        ' The remark is the text after the first "~": "A~B" gives "B". Without a
                        ' "~", InStr returns 0 and Mid starts at 1, so the whole string is used.
                        ReworkDetail.AddFailure(NewFailure, Mid(colNewFailure(newIndex), InStr(1, colNewFailure(newIndex).ToString, "~") + 1, Len(colNewFailure(newIndex))))
                    Next
                    m_NewFailure = False
                    txtNewFailure.Tag = Nothing
                End If

            End If

            ReworkDetail.DebugInfo = DefectInfor
            ReworkDetail.Defect = Defect

            ReworkDetail.Part = Part
            ReworkDetail.Location = cboDefectLoc.Text
            ' A comment from the selected debug entry takes precedence over the remark typed in
            ' txtDefectRemark.
            If Not DefectInfor Is Nothing Then
                ReworkDetail.Remark = DefectInfor.Comment
            Else
                ReworkDetail.Remark = txtDefectRemark.Text
            End If
            ' Lot, date code, supplier and the new part ID are recorded only when the
            ' critical-component setting is "TRUE" and the current component is flagged critical.
            If m_CriticalComp = "TRUE" And m_CriticalCompIsCritical = True Then
                ReworkDetail.LotCodeOfNewComponent = txtLotCode.Text
                ReworkDetail.DateCodeOfNewComponent = txtDateCode.Text
                ReworkDetail.SupplierOfNewComponent = txtSupplier.Text
                If m_AlternatePart.ToUpper = "TRUE" Then
                    ' With alternate parts enabled, the new component is the part chosen in
                    ' cboAlternatePart, looked up by number and revision. Otherwise it is the
                    ' defect part itself.
                    ProductStr = cboAlternatePart.ItemData(cboAlternatePart.SelectedIndex)
                    NewPart = PartMgr.GetPart(ProductStr.PartNumber, ProductStr.PartRevision)
                    ReworkDetail.PartIDOfNewComponent = NewPart.ID
                Else
                    ReworkDetail.PartIDOfNewComponent = Part.ID
                End If
            End If
            ' -1 means no trace unit was found. These values stay -1 unless a serial number below
            ' resolves to a unit.
            nRemoveTraceUnit = -1
            NewTraceUnit = -1

            'For the decomp

            If ReplaceInfo Is Nothing = False Then
                ' A component replacement overrides any PartIDOfNewComponent set above with the
                ' replacement's new part.
                ReworkDetail.PartIDOfNewComponent = ReplaceInfo.NewPart.ID 'ADD New PartID
                'Remove Trace --------------------------------------------
                If ReplaceInfo.OldSerialNumber <> "" Then
                    ' Serial numbers are looked up with "ANY", so the unit is found whatever its
                    ' state; an unknown serial leaves the ID at -1.
                    RemoveTraceUnit = UnitMgr.GetUnit(ReplaceInfo.OldSerialNumber, "ANY", "")
                    If RemoveTraceUnit Is Nothing = False Then
                        nRemoveTraceUnit = RemoveTraceUnit.ID
                    End If
                End If
                'Add trace--------------------------------------------
                If ReplaceInfo.NewSerialNumber <> "" Then
                    AddTraceUnit = UnitMgr.GetUnit(ReplaceInfo.NewSerialNumber, "ANY", "")

                    If AddTraceUnit Is Nothing = False Then
                        NewTraceUnit = AddTraceUnit.ID

                    End If
                End If
                ' HasConfirmLoad is 1 only when the old component was neither placed by machine
                ' nor assembled, and 0 in every other case.
                If ReplaceInfo.IsByMachine = False Then
                    If ReplaceInfo.IsAssembled = True Then
                        HasConfirmLoad = 0
                    Else
                        HasConfirmLoad = 1
                    End If
                Else
                    HasConfirmLoad = 0
                End If

                ' Records the old part ID, old position, new part ID and new position; a position
                ' of Nothing is stored as "".
                AssembledPartDT.Rows.Add(New Object() {ReplaceInfo.OldPart.ID.ToString, IIf(ReplaceInfo.OldPosition Is Nothing, "", ReplaceInfo.OldPosition), ReplaceInfo.NewPart.ID.ToString, IIf(ReplaceInfo.Position Is Nothing, "", ReplaceInfo.Position)})

                ' The old component carries the confirm-load flag, the removed trace unit ID and a
                ' 1/0 machine flag. The new component carries its trace unit ID and no next state.
                ReworkDetail.AddOldUnitComponent(ReplaceInfo.OldPart, _
                   ReplaceInfo.OldSerialNumber, ReplaceInfo.OldPosition, ReplaceInfo.OldLotNumber, _
                   ReplaceInfo.OldComponentNextState, HasConfirmLoad, nRemoveTraceUnit, _
                   IIf(ReplaceInfo.IsByMachine.ToUpper = "TRUE", 1, 0), ReplaceInfo.USSDID)

                ReworkDetail.AddNewUnitComponent(ReplaceInfo.NewPart, ReplaceInfo.NewSerialNumber, ReplaceInfo.Position, ReplaceInfo.LotNumber, Nothing, NewTraceUnit)

                'clear data
                ReplaceInfo = Nothing
            End If
            '-------------------

            AddTraceability(ReworkDetail)

            ' Each call stores its rework under the current index and then increments it, so the
            ' next rework gets a new key.
            m_ReworkHT.Add(m_RepairInforHTIndex, ReworkDetail)

            m_RepairInforHTIndex += 1

            ' Completing becomes possible once at least one rework has been collected.
            cmdComplete.Enabled = True

        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try


    End Sub
    Private Sub GetDebugInfor()
        Dim DebugInfoCol As DebugInfoCol
        Dim OldDefectListViewItem As ListViewItem

        Try
            ' Each debug entry becomes a row in lvwOldDefect, and the DebugInfo object is kept in
            ' the row's Tag for later selection. The list and the debug button are shown or
            ' enabled only when a collection is returned.
            DebugInfoCol = RepairMgr.GetDebugInfoForTest(m_SelectedTest)

            If DebugInfoCol Is Nothing = False Then
                Me.lvwOldDefect.Visible = True
                Me.cmdDebug.Enabled = True
                ' The field m_DebugInfor is the loop variable, so after the loop it still holds
                ' the last entry.
                For Each m_DebugInfor In DebugInfoCol
                    OldDefectListViewItem = New ListViewItem
                    lvwOldDefect.Items.Add(OldDefectListViewItem)
                    OldDefectListViewItem.Text = m_DebugInfor.Defect.DefectCode

                    If Not m_DebugInfor.Part Is Nothing Then
                        ' The revision is appended with an underscore only when it is non-empty:
                        ' part "100" with revision "B" shows "100_B", and with no revision just
                        ' "100".
                        OldDefectListViewItem.SubItems.Add(m_DebugInfor.Part.PartNumber & IIf(m_DebugInfor.Part.Revision <> "", "_" & m_DebugInfor.Part.Revision, ""))
                    Else
                        OldDefectListViewItem.SubItems.Add("")
                    End If

                    If Not m_DebugInfor.Location Is Nothing Then
                        OldDefectListViewItem.SubItems.Add(m_DebugInfor.Location)
                    Else
                        OldDefectListViewItem.SubItems.Add("")
                    End If

                    If Not m_DebugInfor.Comment Is Nothing Then
                        OldDefectListViewItem.SubItems.Add(m_DebugInfor.Comment)
                    Else
                        OldDefectListViewItem.SubItems.Add("")
                    End If

                    OldDefectListViewItem.Tag = m_DebugInfor

                Next
            End If

        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    Private Sub LoadRepairAction()
        Dim FailListVWTN As TreeNode

        Dim OutputRA As ReworkActionStructure
        Dim RA As ReworkActionStructure

        Try

            ' Rebuilds the whole rework-action tree. Clearing it first means that reloading never
            ' duplicates nodes.
            OutputRA = ReturnReworkActionStruct()

            tvwRepairAction.Nodes.Clear()

            ' Top-level actions come from GetParent, and each subtree is added recursively by
            ' BuildReworkTreeView using the same label format and images.
            For Each RA In OutputRA.GetParent
                FailListVWTN = tvwRepairAction.Nodes.Add(RA.ReworkAction.ReworkActionCode & " [" & RA.ReworkAction.Description & "]")
                FailListVWTN.Tag = RA.ReworkAction
                FailListVWTN.ImageIndex = 3
                FailListVWTN.SelectedImageIndex = 4
                Call BuildReworkTreeView(FailListVWTN, RA)
            Next
            ' The tree starts collapsed, so only the top-level actions are visible.
            tvwRepairAction.CollapseAll()

        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    Private Function ReturnReworkActionStruct() As ReworkActionStructure
        Dim OutputRA As ReworkActionStructure
        Dim TempStationTypeID As Integer
        Dim TempPartID As Integer
        Dim TempPFamilyID As Integer

        Try
            TempStationTypeID = 0
            TempPartID = 0
            TempPFamilyID = 0
            ' "NONE" turns off all filters and passes zeros. Otherwise each filter set to "TRUE"
            ' supplies its ID, and the rest stay 0.
            If m_FILTER_RA_LOOKUP = "NONE" Then
                OutputRA = RepairMgr.GetReworkActionStructure(0, 0, 0)  'None of the filters has checked

            Else
                If m_FILTER_RA_LOOKUP_STTYID = "TRUE" Then
                    TempStationTypeID = StationMgr.CurrentStation.StationType.ID
                End If

                If m_FILTER_RA_LOOKUP_PART = "TRUE" Then
                    TempPartID = MyBase.Unit.Part.ID
                End If

                If m_FILTER_RA_LOOKUP_PFAMILY = "TRUE" Then
                    TempPFamilyID = MyBase.Unit.Part.PartFamily.ID
                End If

                ' The arguments go in the order part, family, station type. With only the part
                ' filter on and part ID 57, the call is (57, 0, 0).
                OutputRA = RepairMgr.GetReworkActionStructure(TempPartID, TempPFamilyID, TempStationTypeID)

            End If

            Return OutputRA

        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
            Exit Function
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Adds a node for each child structure under ParentNode and recurses into it. Recursion stops
    ''' at structures with no children.
    ''' </summary>
    Private Sub BuildReworkTreeView(ByVal ParentNode As TreeNode, ByVal ReworkActionStruc As ReworkActionStructure)
        Dim Node As TreeNode
        Dim StrucChild As ReworkActionStructure

        Try
            For Each StrucChild In ReworkActionStruc.GetChildren
                Node = ParentNode.Nodes.Add(StrucChild.ReworkAction.ReworkActionCode & " [" & StrucChild.ReworkAction.Description & "]")
                Node.Tag = StrucChild.ReworkAction
                Node.ImageIndex = 3
                Node.SelectedImageIndex = 4
                Call BuildReworkTreeView(Node, StrucChild)
            Next
        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
            Exit Sub
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboPart with the parts found at the typed defect location, storing each Part in
    ''' ItemData for ColDebugRepairInfor. It then selects the first one.
    ''' </summary>
    Private Sub CheckLocation()
        Dim Parts As PartCollection
        Dim TempPart As Part

        Try
            ' When GetPartByLocation returns Nothing, cboPart is not cleared, so any earlier
            ' entries remain and the count check below sees them.
            Parts = GetPartByLocation(cboDefectLoc.Text)

            If Not Parts Is Nothing Then
                cboPart.Items.Clear()
                For Each TempPart In Parts
                    ' m_Part is reused as the loop variable, so afterwards it holds the last part
                    ' that was listed.
                    m_Part = TempPart

                    If Not m_Part Is Nothing Then
                        cboPart.Items.Add(m_Part.PartNumber)
                        cboPart.ItemData(cboPart.NewIndex) = m_Part
                    End If
                Next
            End If

            ' No parts means the location is rejected: it is cleared, focus returns to it, and
            ' error 1000024 is raised before any selection is made.
            If cboPart.Items.Count <= 0 Then
                cboDefectLoc.Text = ""
                cboDefectLoc.Focus()
                m_oErrForm.RaiseError(1000024, "", "")

                Exit Sub
            End If
            cboPart.SelectedIndex = 0
            cboPart.Focus()
        Catch ex As FFException
            m_oErrForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub

End Class
End Namespace
