' Handles the component-traceability side of a debug/repair form, along with defect type and
' location checks, resetting form state, keyboard macros and confirming a unit's outgoing state.
' When a part is replaced, CheckComponent updates PartDT, which records each part, position and
' location with an "Inserted" or "Removed" status. It first refuses a new part already inserted at
' the same place, then flags whether the old part was assembled, marks it removed, and adds the
' new part. AddTraceSetting copies the task's traceability settings into a clsTraceComponent.
' AddTraceability copies material unit attributes onto a Rework. DisposeObject clears all this
' state, so BuildPartDTDataTable must run again before any rows are added.
#Region " Imports "

Imports System
Imports System.Data.SqlClient
Imports FFSystem
Imports FlexFlow
Imports FlexFlow.RepairMgr
Imports FlexFlow.UnitMgr
Imports FlexFlow.Utility
Imports FlexFlow.AssemblyMgr
Imports FlexFlow.RepairBuilder
Imports FlexFlow.MaterialUnitMgr
Imports FlexFlow.ReworkCodeMgr
Imports FlexFlow.ShiftMgr
Imports TRC_Input
Imports DeAssembly


#End Region

Namespace Repair

#Region "frmDebugRepair "

    Partial Public Class frmDebugRepair
        Inherits BaseForm.frmSubformBase

        ''' <summary>
        ''' Returns 0 when AssembledPartDT has a row whose NewPartID matches OldPartID as text and
        ''' whose NewPosition matches OldPosition; otherwise it returns OriginalInsertRes unchanged.
        ''' For example, OldPartID 15 at "A1" with a row {NewPartID "15", NewPosition "A1"} gives 0.
        ''' If an error is raised, the function ends without a Return and so yields the Integer
        ''' default, 0.
        ''' </summary>
        Private Function GetInsertResult(ByVal OldPartID As Integer, ByVal OldPosition As String, ByVal OriginalInsertRes As Integer) As Integer
            Try
                If AssembledPartDT.Rows.Count <> 0 Then
                    Dim drTemp As DataRow
                    For Each drTemp In AssembledPartDT.Rows
                        If drTemp("NewPartID") = CStr(OldPartID) And drTemp("NewPosition") = OldPosition Then
                            Return 0
                        End If
                    Next
                End If
                Return OriginalInsertRes
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Resets every per-unit field to its starting value. Collections, hashtables and the
        ''' builder are created anew rather than set to Nothing, so later Add calls on them do not
        ''' fail.
        ''' </summary>
        Private Sub DisposeObject()
            Try
                m_SelectedTest = Nothing
                m_SelectedFailure = Nothing
                m_Part = Nothing
                m_Defect = Nothing
                m_AllowAddFailure = ""
                m_BomBased = ""
                m_Failure = Nothing
                m_ReworkAction = Nothing
                m_DebugInfor = Nothing
                m_RepairBuilder = New RepairBuilder
                m_EnterTime = ""
                m_NewFailure = False
                m_SelectedNewFailure = Nothing
                m_NewFailureIndex = 0
                ' Fresh, empty collections mean that failures and defects chosen for the previous
                ' unit do not carry into the next one.
                m_SelectedFailureCol = New Collection
                m_SelectedDefectCol = New Collection
                m_RepairHistoryCol = Nothing
                m_AllRepairHistoryCol = Nothing
                m_RepairHistory = Nothing
                m_AllRepairHistory = Nothing
                m_DebuggedFailureCol = New Collection
                m_RepairedTestHT = New Hashtable
                m_FilterLookUp = ""
                m_AllowReRepair = ""
                m_UpdateDebug = ""
                m_RepairLastTest = ""
                m_ReworkHT = New Hashtable
                '... With the event based change for buy/sell nodes now I have to keep track of the 
                '... number of times the row has been selected in the datagrid, inorder to retrieve
                '... the event based variables upon return from the next node the original variables
                '... get cleared out and I cannot retrieve them from the variables on the grid
                '... unless I track the number of times a new node has been reached.

                m_RepairInforHTIndex = 0
                m_AddFailure = ""
                m_AddFailureCounter = 0
                m_MTfilter = ""
                m_RepairLimit = ""
                booAddFailTest = False
                m_MustDebugAll = ""
                m_AML = ""
                m_CriticalComp = ""
                m_NewFailureHT = New Hashtable
                m_NewFailureDescHT = New Hashtable
                m_CriticalCompIsCritical = False
                m_FilterLookUp_None = ""
                m_FilterLookUp_StTyID = ""
                m_FilterLookUp_Part = ""
                m_FilterLookUp_PartFamily = ""
                m_RepairFilterLookUp_None = ""
                m_RepairFilterLookUp_StTyID = ""
                m_RepairFilterLookUp_Part = ""
                m_RepairFilterLookUp_PartFamily = ""
                m_DefectBasedOn = ""
                m_SEPARATE_DEBUGANDREPAIR = ""
                m_DEBUGORREPAIR = ""

                RefDesArr = New ArrayList
                PartArr = New ArrayList
                m_AlternatePart = ""
                m_UnitComponentChanged = ""
                ' The new ReplaceInfo and clsTraceComponent hold none of the task's trace settings
                ' until AddTraceSetting fills them again.
                ReplaceInfo = New DeAssembly.ReplaceInfo
                ' Both tables are replaced with tables that have no columns, so
                ' BuildPartDTDataTable must run before AddRemoveComponent or InsertComponent add
                ' their four-value rows.
                AssembledPartDT = New DataTable
                PartDT = New DataTable
                frmDR_clsTraceComponent = New DeAssembly.clsTraceComponent
                m_RepairSettingCols = New clsMacroRepairCollection
                '... Repair Add Failure Look Up Filters.
                m_FILTER_RA_LOOKUP = ""
                m_FILTER_RA_LOOKUP_STTYID = ""
                m_FILTER_RA_LOOKUP_PART = ""
                m_FILTER_RA_LOOKUP_PFAMILY = ""
                ' Set to "FALSE" instead of blank because ValidateRefresh compares this value with
                ' "FALSE" to decide whether to clear the defect list.
                m_DEFAULTDEFECTMAP = "FALSE"

            Catch ex As FFException
                ' Both handlers pass the method name along, so the error form can show where the
                ' reset failed.
                m_oErrForm.RaiseError(ex, "frmDebugRepair::DisposeObject", "DisposeObject")
            Catch ex As Exception
                m_oErrForm.RaiseError(ex, "frmDebugRepair::DisposeObject", "DisposeObject")
            End Try
        End Sub

        ''' <summary>
        ''' Fills cboDefectType, skipping any type whose ID is 0 or negative. cboIdx counts only the
        ''' items added, so each item's ItemData pairs with the right index only if the combo was
        ''' empty before the call.
        ''' </summary>
        Private Sub LoadDefectType()
            Dim myDefectTypeCol As DefectTypesCollection
            Dim desTypeObj As DefectType
            Dim cboIdx As Integer
            Try
                cboIdx = 0
                myDefectTypeCol = RepairMgr.GetAllDefectTypes()
                For Each desTypeObj In myDefectTypeCol
                    If desTypeObj.ID > 0 Then
                        cboDefectType.Items.Add(desTypeObj)
                        cboDefectType.ItemData(cboIdx) = desTypeObj
                        cboIdx = cboIdx + 1
                    End If
                Next
                ' Leaves no defect type selected at first, which ValidateDefectType accepts as
                ' valid.
                cboDefectType.Text = ""
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Returns True when the defect type text is blank, or when SearchComboBox finds it among
        ''' the items. It returns False when the text matches no item or when an error is raised.
        ''' </summary>
        Private Function ValidateDefectType() As Boolean
            Try
                ValidateDefectType = False
                If cboDefectType.Text <> "" Then
                    If SearchComboBox(cboDefectType, cboDefectType.Text) Then
                        ValidateDefectType = True
                        Exit Function
                    End If
                Else
                    ValidateDefectType = True
                    Exit Function
                End If
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Finds the ID by comparing descriptions after trimming and upper-casing, so " solder "
        ''' matches "SOLDER". When nothing matches, the function returns the Integer default, 0, an
        ''' ID that LoadDefectType never lists.
        ''' </summary>
        Private Function GetDefectTypeID() As Integer
            Dim myDefectTypeCol As DefectTypesCollection
            Dim desTypeObj As DefectType

            Try
                myDefectTypeCol = RepairMgr.GetAllDefectTypes()
                For Each desTypeObj In myDefectTypeCol
                    If Trim(desTypeObj.Description).ToUpper = Trim(cboDefectType.Text).ToUpper Then
                        GetDefectTypeID = desTypeObj.ID
                        Exit Function
                    End If
                Next
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Works the same way as ValidateDefectType, but for the location combo. It returns True
        ''' for blank text or text that SearchComboBox finds, and False otherwise.
        ''' </summary>
        Private Function CheckLocEmpty() As Boolean
            Try
                CheckLocEmpty = False
                If cboDefectLoc.Text <> "" Then
                    If SearchComboBox(cboDefectLoc, cboDefectLoc.Text) Then
                        CheckLocEmpty = True
                        Exit Function
                    End If
                Else
                    CheckLocEmpty = True
                    Exit Function
                End If
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Only in "DEFECT MAP" lookup mode, with the default defect map turned off, does this
        ''' clear the defect tree and the selected defect code and description. The user must then
        ''' pick the defect again after changing the location or part.
        ''' </summary>
        Private Sub ValidateRefresh()
            'clear up tvwDefectList 
            Try
                If m_FilterLookUp.ToUpper = "DEFECT MAP" And m_DEFAULTDEFECTMAP.ToUpper = "FALSE" Then
                    tvwDefectList.Nodes.Clear()
                    txtDefect.Text = ""
                    txtDesc.Text = ""
                End If
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Changing the location and changing the part both go through ValidateRefresh, so they
        ''' clear the defect selection under the same conditions.
        ''' </summary>
        Private Sub cboDefectLoc_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDefectLoc.SelectedIndexChanged
            Try
                ValidateRefresh()
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        Private Sub cboPart_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPart.SelectedIndexChanged
            Try
                ValidateRefresh()
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Forwards the same sender and event arguments to btnUnitCompChanged_Click.
        ''' </summary>
        Private Sub btnComponentChanged_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComponentChanged.Click
            Call btnUnitCompChanged_Click(sender, e)
        End Sub

        Public Property Repair_MUAttribute() As TRC_Input.MUAttribute
            Get
                Return m_MUAttribute
            End Get
            Set(ByVal value As TRC_Input.MUAttribute)
                m_MUAttribute = value
            End Set
        End Property


        ''' <summary>
        ''' Copies date code, lot code, MPN and trace code from the material unit attribute onto the
        ''' Rework, which is passed ByRef. It looks up a vendor only when a vendor code is present,
        ''' and the material unit by its serial number. There is no error handling, so it returns
        ''' True whenever it does not throw, even when there are no attributes to copy.
        ''' </summary>
        Private Function AddTraceability(ByRef Rework As RepairBuilder.Rework) As Boolean
            AddTraceability = False

            If Not Repair_MUAttribute Is Nothing Then
                Rework.DateCodeOfNewComponent = Repair_MUAttribute.DateCode
                Rework.LotCodeOfNewComponent = Repair_MUAttribute.LotCode
                Rework.MPN = Repair_MUAttribute.MPN
                Rework.TraceCode = Repair_MUAttribute.TraceCode
                If Repair_MUAttribute.VendorCode <> "" Then
                    Rework.vendor = VendorMgr.GetVendorByCode(Repair_MUAttribute.VendorCode)
                End If

                Rework.materialUnit = MaterialUnitMgr.GetMaterialUnitBySerialNumber(Repair_MUAttribute.MUSN)
            End If
            AddTraceability = True

        End Function


        ''' <summary>
        ''' Shows the component-changed button only when the task setting is "TRUE" and defects are
        ''' not based on location. The comparison works because AddTraceSetting stores the setting
        ''' upper-cased.
        ''' </summary>
        Private Sub TraceabilityInitialProcess()

            If frmDR_clsTraceComponent.ComponentChanged = "TRUE" And m_DefectBasedOn.ToUpper <> "LOCATION" Then
                btnComponentChanged.Visible = True
                Exit Sub
            End If


            btnComponentChanged.Visible = False

        End Sub

        ''' <summary>
        ''' Reads each trace-related task setting upper-cased, so later checks compare against
        ''' upper-case literals such as "TRUE". The MU attribute mask, name, pattern, rules and UDP
        ''' settings are read as collections, not single values.
        ''' </summary>
        Private Function AddTraceSetting(ByVal MybaseTask As FlexFlow.Task, ByRef TraceComponent As clsTraceComponent) As Boolean
            AddTraceSetting = False
            TraceComponent.ComponentChanged = MybaseTask.GetSetting("COMPONENTCHANGED").ToUpper
            TraceComponent.Traceability = MybaseTask.GetSetting("Traceability").ToUpper

            TraceComponent.AllowSubPartChanged = MybaseTask.GetSetting("AllowSubstitutePartChange").ToUpper
            TraceComponent.AllowSubPartChangedBySetting = MybaseTask.GetSetting("SubstitutePartChangeBySetting").ToUpper

            TraceComponent.AutoDeduct = MybaseTask.GetSetting("AutoDeduct").ToUpper
            TraceComponent.CreateMU = MybaseTask.GetSetting("CREATEMU").ToUpper

            TraceComponent.MUAttribute_Mask = MybaseTask.GetSettingCollection("MUAttributeMask")
            TraceComponent.MUAttribute_Name = MybaseTask.GetSettingCollection("MUAttribute")
            TraceComponent.MUAttribute_Pattern = MybaseTask.GetSettingCollection("MUAttributePattern")
            TraceComponent.MUAttribute_Rules = MybaseTask.GetSettingCollection("MUAttributeRules")
            TraceComponent.MUAttribute_UDP = MybaseTask.GetSettingCollection("MUAttributeUDP")
            ' A blank OnlyCriticalComp setting is stored as "FALSE", so the field is never left
            ' empty.
            TraceComponent.OnlyCriticalComponent = IIf(MybaseTask.GetSetting("OnlyCriticalComp").ToUpper = "", "FALSE", MybaseTask.GetSetting("OnlyCriticalComp").ToUpper)

            AddTraceSetting = True
        End Function

        ''' <summary>
        ''' Records that the old part was taken out at its old position and the current location.
        ''' The first matching "Inserted" row is flipped to "Removed". If there is none, a new
        ''' "Removed" row is appended, for example {15, "A1", "U3", "Removed"}.
        ''' </summary>
        Private Function AddRemoveComponent() As Boolean
            Dim DRow As DataRow
            Dim booFlag As Boolean = False
            Dim LocationTemp As String
            Dim PartTemp As String = ReplaceInfo.OldPart.ID
            Dim PositionTemp As String
            LocationTemp = cboDefectLoc.Text
            PositionTemp = ReplaceInfo.OldPosition
            For Each DRow In PartDT.Rows
                If DRow("PartID") = PartTemp And DRow("Position") = PositionTemp And DRow("Location") = LocationTemp And DRow("Status") = "Inserted" Then
                    DRow("Status") = "Removed"
                    booFlag = True
                    Exit For
                End If
            Next
            If Not booFlag Then
                ' The values go in the column order set by BuildPartDTDataTable: PartID, Position,
                ' Location, Status.
                PartDT.Rows.Add(New Object() {PartTemp, PositionTemp, LocationTemp, "Removed"})
            End If
        End Function

        ''' <summary>
        ''' Returns True when the new part may be inserted and False when the same part is already
        ''' "Inserted" at the target position and location. For example, new part 20 at "A2" in "U3"
        ''' is refused if PartDT has the row {20, "A2", "U3", "Inserted"}.
        ''' </summary>
        Private Function CheckCurrentInsertComponent() As Boolean
            Dim DRow As DataRow
            Dim LocationTemp As String
            Dim PartTemp As String = ReplaceInfo.NewPart.ID
            Dim PositionTemp As String
            Dim location As String
            Dim Part As String = ReplaceInfo.OldPart.ID
            Dim Position As String
            Dim booFlag As Boolean = False


            'if new part, new position, resign
            LocationTemp = cboDefectLoc.Text
            PositionTemp = ReplaceInfo.Position

            location = cboDefectLoc.Text
            Position = ReplaceInfo.OldPosition

            ' Both location values come from the same combo text, so this test only checks that
            ' the new part and position equal the old ones. Putting the same part back in the same
            ' place is always allowed.
            If Part = PartTemp And Position = PositionTemp And location = LocationTemp Then
                Return True
            End If

            For Each DRow In PartDT.Rows
                booFlag = True
                If DRow("PartID") = PartTemp And DRow("Position") = PositionTemp And DRow("Location") = LocationTemp And DRow("Status") = "Inserted" Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Appends the new part at its new position, ReplaceInfo.Position, rather than the old one,
        ''' with status "Inserted".
        ''' </summary>
        Private Function InsertComponent() As Boolean
            Dim PartTemp As String = ReplaceInfo.NewPart.ID
            PartDT.Rows.Add(New Object() {PartTemp, ReplaceInfo.Position, cboDefectLoc.Text, "Inserted"})
        End Function

        ''' <summary>
        ''' NeedInsert must run before AddRemoveComponent. Otherwise the "Removed" row that
        ''' AddRemoveComponent may append would always match NeedInsert's search and mark the old
        ''' part as assembled. If the check fails, PartDT is left untouched, the numbered error is
        ''' raised, and the function returns False.
        ''' </summary>
        Private Function CheckComponent() As Boolean
            CheckComponent = False
            If CheckCurrentInsertComponent() Then
                'insert for new part but existing position and location, insert again
                NeedInsert()
                AddRemoveComponent()
                InsertComponent()
            Else
                m_oErrForm.RaiseError(1103146)
                Exit Function
            End If
            CheckComponent = True
        End Function

        ''' <summary>
        ''' Rows are added to PartDT by position, so these columns must stay in this order. Running
        ''' this twice on the same table fails on duplicate column names, which is reported through
        ''' the error form.
        ''' </summary>
        Private Sub BuildPartDTDataTable()
            Try
                PartDT.Columns.Add("PartID", system.Type.GetType("System.String"))
                PartDT.Columns.Add("Position", system.Type.GetType("System.String"))
                PartDT.Columns.Add("Location", system.Type.GetType("System.String"))
                PartDT.Columns.Add("Status", system.Type.GetType("System.String"))
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Marks the old part as assembled if PartDT has any row for its part, old position and
        ''' current location. Status is not checked, so an earlier "Removed" row also counts.
        ''' </summary>
        Private Sub NeedInsert()
            'check in assembled part first
            If Not ReplaceInfo.IsAssembled Then
                Dim DRow As DataRow
                For Each DRow In PartDT.Rows
                    If ReplaceInfo.OldPart.ID = DRow("PartID") And ReplaceInfo.OldPosition = DRow("Position") And cboDefectLoc.Text = DRow("Location") Then
                        ReplaceInfo.IsAssembled = True
                        Exit Sub
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Does nothing while no output status is chosen, or if SetNextOutGoingUnitStateID fails.
        ''' ClickCmdScrap then chooses between scrapping the unit and finishing the normal
        ''' debug/repair.
        ''' </summary>
        Private Sub btnUnitOutputOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnitOutputOK.Click
            If cboUnitOutputStatus.Text = "" Then
                Exit Sub
            End If
            If Not SetNextOutGoingUnitStateID() Then
                Exit Sub
            End If
            If ClickCmdScrap Then
                ContinueScrap()
            Else
                ContinueSearch()
            End If

        End Sub
        ''' <summary>
        ''' Saves the debug/repair first, then resets the controls, clears the pending new failures
        ''' and closes the subform. Because of this order, the clean-up happens only after
        ''' AddDebugRepair returns without an error.
        ''' </summary>
        Private Sub ContinueSearch()
            Dim NewFailureTemp As NewFailure
            NewFailureTemp = New NewFailure
            Try
                AddDebugRepair()
                ResetControl()
                NewFailureTemp.RemoveAllFailure()
                CloseSubForm()
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The scrap flag is cleared first, so the next OK click takes the normal path. The unit's
        ''' state change is committed through the task group transaction before the screen is reset
        ''' and the default task group is reloaded.
        ''' </summary>
        Private Sub ContinueScrap()
            Try
                ClickCmdScrap = False
                ChangeUnitState(Unit, ConfirmNextOutGoingUnitState)
                FlexFlowMgr.CommitTaskGroupTransaction(Task.TaskGroup)
                ResetControl()
                lvwTestInfor.Items.Clear()
                ReloadDefaultTaskGroup()
            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Only macros saved for the current PC name and database name, compared
        ''' case-insensitively, are considered. The first macro whose key and Alt, Ctrl and Shift
        ''' state all match fills in the defect, rework action, remark and location, and the search
        ''' stops there.
        ''' </summary>
        Private Sub frmDebugRepair_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
            Dim clsMacro As clsMacroRepair
            Try
                For Each clsMacro In m_RepairSettingCols
                    If UCase(clsMacro.ConnectionName) = UCase(m_PCName) And UCase(clsMacro.ConnectionDB) = UCase(m_DBName) Then
                        If e.KeyCode = clsMacro.KeyCode And e.Alt = clsMacro.Alt And e.Control = clsMacro.Control And e.Shift = clsMacro.Shift Then
                            GetDefect(clsMacro.DefectId)
                            GetReworkAction(clsMacro.ReworkId)
                            txtDefectRemark.Text = clsMacro.Remark
                            cboDefectLoc.Text = clsMacro.RefDesignator
                            Exit For
                        End If
                    End If
                Next

            Catch ex As FFException
                m_oErrForm.RaiseError(ex)
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Passes the current unit, task and both sets of lookup filters to the macro dialog, so
        ''' its defect and add-failure lists are filtered the same way as this form's.
        ''' LoadMacroShortCut runs only after the modal dialog has closed and been disposed.
        ''' </summary>
        Private Sub cmdMacroSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMacroSetting.Click
            Dim frmMacro As New frmMacroRepair
            frmMacro.MacroSetting_MyBaseUnit = Me.Unit
            frmMacro.MacroSetting_MyBaseTask = Me.Task
            frmMacro.m_FilterLookUp = m_FilterLookUp
            '... Defect List Box Look Up.
            frmMacro.m_FilterLookUp_None = m_FilterLookUp_None
            frmMacro.m_FilterLookUp_StTyID = m_FilterLookUp_StTyID
            frmMacro.m_FilterLookUp_Part = m_FilterLookUp_Part
            frmMacro.m_FilterLookUp_PartFamily = m_FilterLookUp_PartFamily

            '... Repair Add Failure Look Up Filters.
            frmMacro.m_FILTER_RA_LOOKUP = m_FILTER_RA_LOOKUP
            frmMacro.m_FILTER_RA_LOOKUP_STTYID = m_FILTER_RA_LOOKUP_STTYID
            frmMacro.m_FILTER_RA_LOOKUP_PART = m_FILTER_RA_LOOKUP_PART
            frmMacro.m_FILTER_RA_LOOKUP_PFAMILY = m_FILTER_RA_LOOKUP_PFAMILY

            ' Changes only the layout for non-BOM-based setups: the reference designator and part
            ' number choices are hidden. Then either the part controls are hidden (location-based
            ' defects) or the location controls are (all other cases). For BOM-based setups the
            ' dialog is shown as designed.
            If UCase(m_BomBased) = "FALSE" Then
                frmMacro.RbRefDesignator.Visible = False
                frmMacro.RbPartNumber.Visible = False
                ' The Simple style keeps the location list always visible and lets the user type a
                ' location that is not in it.
                frmMacro.cboDefectLoc.DropDownStyle = ComboBoxStyle.Simple
                If m_DefectBasedOn.ToUpper = "LOCATION" Then
                    frmMacro.cboPart.Visible = False
                    frmMacro.txtPartDesc.Visible = False
                    frmMacro.lblPart.Visible = False
                Else
                    frmMacro.lblDefectLoc.Visible = False
                    frmMacro.cboDefectLoc.Visible = False
                    frmMacro.cboPart.Visible = True
                    frmMacro.txtPartDesc.Visible = True
                End If
            End If
            frmMacro.ShowDialog()
            frmMacro.Dispose()
            LoadMacroShortCut()
        End Sub

    End Class
#End Region

End Namespace
