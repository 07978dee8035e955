' Lets an operator define keyboard macros, each pairing a shortcut key with a defect, a rework
' action, a reference-designator location and a remark, and keeps them as MACROREPAIR elements in
' MacroRepairSetting.xml in the current directory. On load the form reads the server and database
' names, fills the defect and rework trees and the location list, creates the XML file with one
' default entry if it is absent, and reads every entry into an in-memory collection addressed by
' 1-based position. Add, edit and delete all change that collection and then rewrite the whole
' file from it. After that the collection, the overview list and the edit fields are reloaded. The
' shared m_Action and m_RepairPosition fields decide which entry a save changes and which entry
' the fields show.
Imports FFComboBox
Imports FlexFlow.ffInterfaces
Imports ErrorMessage_Form


Namespace Repair
''' <summary>
''' Subform for editing repair macros. The host must set MacroSetting_MyBaseUnit before the form
''' loads, because loading the locations and any part-based filter read m_MyBaseUnit.Part.
''' </summary>
Public Class frmMacroRepair
    Inherits BaseForm.frmSubformBase

    ''' <summary>
    ''' Every error and status message in this form goes through this object, including the save
    ''' confirmations that are looked up by message code.
    ''' </summary>
    Private m_oErrForm As IFFErrorMessageForm
    Private m_oMsgForm As FlexFlow.ffInterfaces.IFFErrorMessageForm

    Private LocationFlag As Boolean = True
    ''' <summary>
    ''' Mode of the next save. Edit is the resting state. AddNew is set by the Add button or when no
    ''' entries exist. Delete is set only for the save made by the Delete button, and SaveToFile
    ''' then returns the mode to Edit.
    ''' </summary>
    Enum RepairAction
        [AddNew]
        [Delete]
        [Edit]
    End Enum
    ''' <summary>
    ''' Defect filter set by the caller. ReturnDefectStruct compares "NONE" exactly and "OTHERS"
    ''' ignoring case. The three flag fields below it count as on only when they equal "TRUE"
    ''' exactly.
    ''' </summary>
    Public m_FilterLookUp As String
    Public m_FilterLookUp_None As String
    Public m_FilterLookUp_StTyID As String
    Public m_FilterLookUp_Part As String
    Public m_FilterLookUp_PartFamily As String

    ''' <summary>
    ''' Rework-action filter. Any value other than "NONE" takes the filtered branch in
    ''' ReturnReworkActionStruct, and there each flag counts only when it equals "TRUE".
    ''' </summary>
    Public m_FILTER_RA_LOOKUP As String = ""
    Public m_FILTER_RA_LOOKUP_STTYID As String = ""
    Public m_FILTER_RA_LOOKUP_PART As String = ""
    Public m_FILTER_RA_LOOKUP_PFAMILY As String = ""

    ''' <summary>
    ''' Last leaf defect picked in the defect tree. It is copied into txtDefect.Tag, which
    ''' SaveToFile reads.
    ''' </summary>
    Dim m_Defect As FlexFlow.Defect
    ''' <summary>
    ''' Last leaf rework action picked in the rework tree. It is copied into txtRepairAction.Tag.
    ''' </summary>
    Dim m_ReworkAction As FlexFlow.ReworkAction
    Dim IsLoadPart As Boolean = False
    Dim PartArr As New ArrayList
    Dim m_MyBaseUnit As FlexFlow.Unit
    Dim m_MyBaseTask As FlexFlow.Task
    ''' <summary>
    ''' Guard so that RefDesArr is filled from the part's designators only once per form instance.
    ''' </summary>
    Dim IsLoadLocation As Boolean = False
    ''' <summary>
    ''' Reference designators of the unit's part. InsertLocationCb copies them into the location
    ''' combo on load and again after each Reset.
    ''' </summary>
    Dim RefDesArr As New ArrayList
    Public m_BomBased As String

    ''' <summary>
    ''' These fields take the attribute values of each parsed entry in turn, so after a load they
    ''' hold the values of the last entry in the file.
    ''' </summary>
    Private m_ConnectionIP As String
    Private m_ConnectionDB As String
    Private m_MacroName As String
    Private m_ShortCut As String
    Private m_RefDesignator As String
    Private m_Remark As String
    Private m_PartID As Integer
    Private m_DefectId As Integer
    Private m_ReworkId As Integer
    Private m_KeyCode As Integer
    Private m_Shift As Integer
    Private m_Control As Integer
    Private m_Alt As Integer
    ''' <summary>
    ''' Modifier and key state of the shortcut now in the edit fields. The KeyDown handler captures
    ''' it, or LoadFormItem copies it from the stored entry, and SaveToFile writes it into the
    ''' entry.
    ''' </summary>
    Private m_GetAlt As Boolean
    Private m_GetControl As Boolean
    Private m_GetShift As Boolean
    Private m_GetKeyCode As Integer
    ''' <summary>
    ''' All macro entries, keyed by macro name and addressed here by 1-based position in file order.
    ''' </summary>
    Private m_RepairSettingCols As New clsMacroRepairCollection
    ''' <summary>
    ''' 1-based position of the entry shown in the edit fields. For a new entry it is one past the
    ''' last entry.
    ''' </summary>
    Private m_RepairPosition As Integer
    ''' <summary>
    ''' Number of entries found by the last successful LoadMacroListView. SaveToFile raises it by
    ''' one on an add.
    ''' </summary>
    Private m_TotalRecord As Integer
    ''' <summary>
    ''' Server and database names from the configuration file. They are written into every added or
    ''' edited entry.
    ''' </summary>
    Private m_PCName As String
    Private m_DBName As String
    Private m_CurrentKey As String
    ''' <summary>
    ''' Current mode. See RepairAction.
    ''' </summary>
    Private m_Action As RepairAction


    Public Sub New()

        ' The error form is obtained before InitializeComponent, so it is ready for anything
        ' raised while the form is built.
        m_oErrForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only the first assignment is kept, and later ones are ignored. The value must be a
    ''' FlexFlow.Unit for the cast to succeed.
    ''' </summary>
    Public WriteOnly Property MacroSetting_MyBaseUnit() As Object
        Set(ByVal Value As Object)
            If m_MyBaseUnit Is Nothing Then
                m_MyBaseUnit = CType(Value, FlexFlow.Unit)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only the first assignment is kept, and the value must be a FlexFlow.Task.
    ''' </summary>
    Public WriteOnly Property MacroSetting_MyBaseTask() As Object
        Set(ByVal Value As Object)
            If m_MyBaseTask Is Nothing Then
                m_MyBaseTask = CType(Value, FlexFlow.Task)
            End If
        End Set
    End Property

    Private Sub cmdCloseMacro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCloseMacro.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The load steps run in a fixed order. Several steps depend on fields that an earlier step
    ''' fills.
    ''' </summary>
    Private Sub MacroRepair_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MyBase.ShowSubForm()

        m_Action = RepairAction.Edit
        ' Must run before chkFileExist, because the default entry written there takes m_PCName and
        ' m_DBName.
        ShowDBInfo()
        LoadRepairAction()
        LoadDefect()
        ' LoadLocation fills RefDesArr, which InsertLocationCb then copies into the combo, so the
        ' two must stay in this order.
        LoadLocation()
        InsertLocationCb()
        ' The file is created before it is read. On a first run the read therefore finds
        ' DefaultMacro1, m_TotalRecord becomes 1, and the form opens in Edit mode on that entry.
        chkFileExist()
        LoadMacroListView()
        If m_TotalRecord > 0 Then
            LoadFormItem()
            LoadOverview()
        Else
            ' Reached when the file has no MACROREPAIR elements or could not be read.
            m_Action = RepairAction.AddNew
        End If
        txtMacroName.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the defect tree from the top-level structures returned by GetParent, and descends
    ''' recursively through their children. Each node's Tag holds its Defect for the AfterSelect
    ''' handler.
    ''' </summary>
    Private Sub LoadDefect()
        Try
            Dim IsChildNode As Boolean = False
            Dim MyNode As TreeNode
            Dim CurrentAncestorNode As FlexFlow.DefectsStructure
            Dim ChildAncestorNode As FlexFlow.DefectsStructure

            CurrentAncestorNode = ReturnDefectStruct()
            ' The tree is cleared before the Nothing check, so a filter value that yields no
            ' structure leaves an empty tree rather than stale nodes.
            tvwDefectList.Nodes.Clear()
            If CurrentAncestorNode Is Nothing Then Exit Sub

            For Each ChildAncestorNode In CurrentAncestorNode.GetParent()
                MyNode = tvwDefectList.Nodes.Add(ChildAncestorNode.Defect.DefectCode & " [" & ChildAncestorNode.Defect.Description & "]")
                MyNode.Tag = ChildAncestorNode.Defect
                MyNode.ImageIndex = 0
                MyNode.SelectedImageIndex = 1

                BuildDefectTreeView(MyNode, ChildAncestorNode)
            Next
            tvwDefectList.CollapseAll()
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the defect hierarchy for the current filter. Any filter flag that is not "TRUE"
    ''' passes 0 in its place. Example: with "OTHERS" and only the part flag set, the call becomes
    ''' GetDefectsStructure(partID, 0, 0, 0, 0, ""). Filter values other than NONE and OTHERS, and
    ''' any exception, return Nothing.
    ''' </summary>
    Private Function ReturnDefectStruct() As FlexFlow.DefectsStructure
        Try
            Dim stID As Integer = 0
            Dim ptID As Integer = 0
            Dim ptfID As Integer = 0
            Dim lID As Integer = 0
            Dim sDesc As String = ""
            Dim dID As Integer = 0

            If m_FilterLookUp = "NONE" Then
                Return FlexFlow.RepairMgr.GetDefectsStructure(0, 0, 0, 0, 0, "")
            ElseIf m_FilterLookUp.ToUpper = "OTHERS" Then
                If m_FilterLookUp_StTyID = "TRUE" Then stID = FlexFlow.StationMgr.CurrentStation.StationType.ID
                If m_FilterLookUp_Part = "TRUE" Then ptID = m_MyBaseUnit.Part.ID
                If m_FilterLookUp_PartFamily = "TRUE" Then ptfID = m_MyBaseUnit.Part.PartFamily.ID

                Return FlexFlow.RepairMgr.GetDefectsStructure(ptID, ptfID, stID, 0, 0, "")
            End If

        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Function
    ''' <summary>
    ''' Adds one node per child under ParentNode and recurses into each child, so the tree follows
    ''' the structure to any depth.
    ''' </summary>
    Private Sub BuildDefectTreeView(ByVal ParentNode As TreeNode, ByVal Defect As FlexFlow.DefectsStructure)
        Try
            Dim ChildDefect As FlexFlow.DefectsStructure
            Dim ChildNode As System.Windows.Forms.TreeNode


            For Each ChildDefect In Defect.GetChildren()
                ChildNode = ParentNode.Nodes.Add(ChildDefect.Defect.DefectCode & " [" & ChildDefect.Defect.Description & "]")
                ChildNode.Tag = ChildDefect.Defect
                ChildNode.ImageIndex = 0
                ChildNode.SelectedImageIndex = 1

                BuildDefectTreeView(ChildNode, ChildDefect)
            Next

        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Adds two child nodes under ParentNode: the entry's shortcut text first, then its remark.
    ''' </summary>
    Private Sub BuildOverviewTreeView(ByVal ParentNode As TreeNode, ByVal RepairSetting As clsMacroRepair)
        Try
            Dim ChildNode As System.Windows.Forms.TreeNode
            ChildNode = ParentNode.Nodes.Add(RepairSetting.ShortCut)
            ChildNode.ImageIndex = 0
            ChildNode.SelectedImageIndex = 1
            ChildNode = ParentNode.Nodes.Add(RepairSetting.Remark)
            ChildNode.ImageIndex = 0
            ChildNode.SelectedImageIndex = 1
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as ReturnDefectStruct, for rework actions with three filter ids. With no flag
    ''' set to "TRUE", the call matches the NONE case of (0, 0, 0).
    ''' </summary>
    Private Function ReturnReworkActionStruct() As FlexFlow.ReworkActionStructure
        Try
            Dim ptID As Integer = 0
            Dim ptfID As Integer = 0
            Dim stID As Integer = 0

            If m_FILTER_RA_LOOKUP = "NONE" Then
                Return FlexFlow.RepairMgr.GetReworkActionStructure(0, 0, 0)
            Else
                If m_FILTER_RA_LOOKUP_STTYID = "TRUE" Then stID = FlexFlow.StationMgr.CurrentStation.StationType.ID
                If m_FILTER_RA_LOOKUP_PART = "TRUE" Then ptID = m_MyBaseUnit.Part.ID
                If m_FILTER_RA_LOOKUP_PFAMILY = "TRUE" Then ptfID = m_MyBaseUnit.Part.PartFamily.ID

                Return FlexFlow.RepairMgr.GetReworkActionStructure(ptID, ptfID, stID)
            End If

        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Function
    ''' <summary>
    ''' Recursive builder for the rework tree. It uses image indexes 3 and 4, where defect nodes use
    ''' 0 and 1.
    ''' </summary>
    Private Sub BuildReworkTreeView(ByVal ParentNode As TreeNode, ByVal ReworkActionStruc As FlexFlow.ReworkActionStructure)
        Try
            Dim ChildRework As FlexFlow.ReworkActionStructure
            Dim ChildNode As System.Windows.Forms.TreeNode
            For Each ChildRework In ReworkActionStruc.GetChildren()
                ChildNode = ParentNode.Nodes.Add(ChildRework.ReworkAction.ReworkActionCode & " [" & ChildRework.ReworkAction.Description & "]")
                ChildNode.Tag = ChildRework.ReworkAction
                ChildNode.ImageIndex = 3
                ChildNode.SelectedImageIndex = 4

                BuildReworkTreeView(ChildNode, ChildRework)
            Next

        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the rework-action tree from the filtered structure, with the same shape as
    ''' LoadDefect.
    ''' </summary>
    Private Sub LoadRepairAction()
        Try
            Dim MyNode As TreeNode
            Dim CurrentAncestorNode As FlexFlow.ReworkActionStructure
            Dim ChildAncestorNode As FlexFlow.ReworkActionStructure

            tvwRepairAction.Nodes.Clear()
            CurrentAncestorNode = ReturnReworkActionStruct()
            If CurrentAncestorNode Is Nothing Then Exit Sub

            For Each ChildAncestorNode In CurrentAncestorNode.GetParent()
                MyNode = tvwRepairAction.Nodes.Add(ChildAncestorNode.ReworkAction.ReworkActionCode & " [" & ChildAncestorNode.ReworkAction.Description & "]")
                MyNode.Tag = ChildAncestorNode.ReworkAction
                MyNode.ImageIndex = 3
                MyNode.SelectedImageIndex = 4
                BuildReworkTreeView(MyNode, ChildAncestorNode)
            Next
            tvwRepairAction.CollapseAll()
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Only a leaf node fills the rework fields. Leaf status is found by trying to enumerate one
    ''' child. Picking a branch node clears the code text but leaves the old Tag in place.
    ''' SaveToFile reads the Tag only when the code text is not empty.
    ''' </summary>
    Private Sub tvwRepairAction_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwRepairAction.AfterSelect
        Try
            Dim IsLeafNode As Boolean = True
            For Each Child As TreeNode In tvwRepairAction.SelectedNode.Nodes
                IsLeafNode = False
                Exit For
            Next
            If IsLeafNode Then
                m_ReworkAction = CType(e.Node.Tag, FlexFlow.ReworkAction)
                txtRepairAction.Tag = m_ReworkAction
                txtReworkDesc.Text = m_ReworkAction.Description
                txtRepairAction.Text = m_ReworkAction.ReworkActionCode
            Else
                txtReworkDesc.Text = ""
                txtRepairAction.Text = ""
            End If
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Raises the defect tree and its button above the controls that share their place on the form.
    ''' </summary>
    Private Sub cmdGetDefect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetDefect.Click
        cmdDefect.BringToFront()
        tvwDefectList.BringToFront()
    End Sub

    ''' <summary>
    ''' Raises the rework tree and its button in the same way.
    ''' </summary>
    Private Sub cmdGetRepairAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetRepairAction.Click
        cmdRepairAction.BringToFront()
        tvwRepairAction.BringToFront()
    End Sub


    ''' <summary>
    ''' Appends to the combo without clearing it, so callers clear the list first to avoid
    ''' duplicates, as Reset does.
    ''' </summary>
    Private Sub InsertLocationCb()
        Try
            Dim Idx As Integer

            For Idx = 0 To RefDesArr.Count - 1
                cboDefectLoc.Items.Add(CStr(RefDesArr(Idx)))
            Next
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Loads the part's reference designators once. The returned collection is read with indexes
    ''' from 1 to Count.
    ''' </summary>
    Private Sub LoadLocation()
        Try
            If IsLoadLocation Then Exit Sub

            Dim i As Integer
            Dim myRefDesCol As FlexFlow.ProdStrucRefDesignatorCollection

            IsLoadLocation = True

            myRefDesCol = FlexFlow.PartMgr.GetAllProdStrucRefDesignator(m_MyBaseUnit.Part, False)

            For i = 1 To myRefDesCol.Count
                RefDesArr.Add(myRefDesCol.Item(i))
            Next
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Clears every edit field, empties the part list, and refills the location list from
    ''' RefDesArr.
    ''' </summary>
    Private Sub Reset()
        Try
            txtMacroName.Text = ""
            txtShortcutkey.Text = ""
            cboPart.Items.Clear()
            cboDefectLoc.Items.Clear()
            InsertLocationCb()
            txtPartDesc.Text = ""
            cboPart.Text = ""
            cboDefectLoc.Text = ""
            txtDefect.Text = ""
            txtDesc.Text = ""
            txtReworkDesc.Text = ""
            txtRepairAction.Text = ""
            txtDefectRemark.Text = ""
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the location choices with the designators of the part chosen in cboPart and selects
    ''' the first one. An empty part text changes nothing.
    ''' </summary>
    Private Sub GetLocationFromPart()
        Try
            If cboPart.Text <> "" Then
                Dim mPart As FlexFlow.Part
                Dim RefDesCol As FlexFlow.RefDesignatorCollection
                Dim refDesignator As FlexFlow.RefDesignator

                mPart = CType(cboPart.ItemData(cboPart.SelectedIndex), FlexFlow.Part)
                RefDesCol = mPart.ReferenceDesignators()

                cboDefectLoc.Items.Clear()
                cboDefectLoc.Text = ""
                For Each refDesignator In RefDesCol
                    cboDefectLoc.Items.Add(refDesignator.Location)
                Next

                If cboDefectLoc.Items.Count <> 0 Then
                    cboDefectLoc.Focus()
                    cboDefectLoc.SelectedIndex = 0
                End If
            End If
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Applies the edit fields to the collection according to m_Action, then rewrites the whole XML
    ''' file from the collection. Returns True only when the file was written. A failed validation
    ''' or an exception leaves the result False.
    ''' </summary>
    Private Function SaveToFile() As Boolean
        Dim output As String
        Dim dom As New System.Xml.XmlDocument
        Dim Macro As New clsMacroRepair
        Dim mMacroRepair As New clsMacroRepair
        Dim Ele As System.Xml.XmlElement
        Dim Node, root As System.Xml.XmlNode

        ' A validation failure has already shown its message. Nothing is changed or written.
        If Not ValidateMacroRepairSetting() Then Exit Function

        ' Builds a new entry from the fields. A defect or rework id is 0 when its code box is
        ' empty, and otherwise it is the id of the object stored in that box's Tag.
        If m_Action = RepairAction.AddNew Then
            m_CurrentKey = txtMacroName.Text
            mMacroRepair.ConnectionName = m_PCName
            mMacroRepair.ConnectionDB = m_DBName
            mMacroRepair.MacroName = txtMacroName.Text
            mMacroRepair.ShortCut = txtShortcutkey.Text
            mMacroRepair.KeyCode = m_GetKeyCode
            mMacroRepair.Shift = IIf(m_GetShift, 1, 0)
            mMacroRepair.Control = IIf(m_GetControl, 1, 0)
            mMacroRepair.Alt = IIf(m_GetAlt, 1, 0)
            mMacroRepair.DefectId = IIf(txtDefect.Text = "", 0, txtDefect.Tag.id)
            mMacroRepair.ReworkId = IIf(txtRepairAction.Text = "", 0, txtRepairAction.Tag.id)
            mMacroRepair.RefDesignator = cboDefectLoc.Text
            mMacroRepair.Remark = txtDefectRemark.Text
            mMacroRepair.Position = m_RepairPosition

            ' The entry is added under its macro name. Its final position comes from file order on
            ' the next load.
            m_RepairSettingCols.Add(txtMacroName.Text, mMacroRepair)
            m_TotalRecord = m_TotalRecord + 1
        ElseIf m_Action = RepairAction.Edit Then
            ' Edit changes an existing entry only when a position has been set.
            If m_RepairPosition > 0 Then
                ' The entry at its 1-based position is changed in place, so it keeps its place in
                ' the saved file.
                mMacroRepair = m_RepairSettingCols.Item(m_RepairPosition)
                mMacroRepair.ConnectionName = m_PCName
                mMacroRepair.ConnectionDB = m_DBName
                mMacroRepair.MacroName = txtMacroName.Text
                mMacroRepair.ShortCut = txtShortcutkey.Text
                mMacroRepair.KeyCode = m_GetKeyCode
                mMacroRepair.Shift = IIf(m_GetShift, 1, 0)
                mMacroRepair.Control = IIf(m_GetControl, 1, 0)
                mMacroRepair.Alt = IIf(m_GetAlt, 1, 0)
                mMacroRepair.DefectId = IIf(txtDefect.Text = "", 0, txtDefect.Tag.id)
                mMacroRepair.ReworkId = IIf(txtRepairAction.Text = "", 0, txtRepairAction.Tag.id)
                mMacroRepair.RefDesignator = cboDefectLoc.Text
                mMacroRepair.Remark = txtDefectRemark.Text
                mMacroRepair.Position = m_RepairPosition
            End If

        End If
        ' The document is rebuilt from scratch in collection order. Position is not written,
        ' because it is recomputed from element order when the file is read.
        Try
            output = "<?xml version=""1.0"" ?>" & vbCrLf
            output = output & "<MACRO></MACRO>"
            dom.LoadXml(output)
            root = dom.SelectSingleNode("MACRO")

            For Each Macro In m_RepairSettingCols
                Ele = dom.CreateElement("MACROREPAIR")
                Ele.SetAttribute("ConnectionIP", Macro.ConnectionName)
                Ele.SetAttribute("ConnectionDB", Macro.ConnectionDB)
                Ele.SetAttribute("MacroName", Macro.MacroName)
                Ele.SetAttribute("ShortCut", Macro.ShortCut)
                Ele.SetAttribute("KeyCode", Macro.KeyCode)
                ' Shift, Control and Alt are held as booleans on the entry and written as 1 or 0.
                Ele.SetAttribute("Shift", IIf(Macro.Shift, 1, 0))
                Ele.SetAttribute("Control", IIf(Macro.Control, 1, 0))
                Ele.SetAttribute("Alt", IIf(Macro.Alt, 1, 0))
                Ele.SetAttribute("DefectId", Macro.DefectId)
                Ele.SetAttribute("ReworkId", Macro.ReworkId)
                Ele.SetAttribute("RefDesignator", Macro.RefDesignator)
                Ele.SetAttribute("Remark", Macro.Remark)
                Node = root.AppendChild(Ele)
            Next
            ' Same path as LoadMacroListView and chkFileExist use, so the file follows the
            ' process's current directory.
            dom.Save(System.IO.Directory.GetCurrentDirectory & "\MacroRepairSetting.xml")
            ' The confirmation message chosen depends on the action that led to this save.
            If m_Action = RepairAction.AddNew Then
                m_oErrForm.RaiseError(FlexFlow.ConfigurationMgr.GetMessageFromCode(1000203), "", "")
            ElseIf m_Action = RepairAction.Edit Then
                m_oErrForm.RaiseError(FlexFlow.ConfigurationMgr.GetMessageFromCode(1000204), "", "")
            ElseIf m_Action = RepairAction.Delete Then
                m_oErrForm.RaiseError(FlexFlow.ConfigurationMgr.GetMessageFromCode(1000212), "", "")
            End If
            ' Back to Edit, so the next save updates the entry instead of adding another one.
            m_Action = RepairAction.Edit
            SaveToFile = True
            ' The Delete button stays enabled only while at least one entry remains.
            cmdDeleteMacro.Enabled = IIf(m_RepairSettingCols.Count > 0, True, False)
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Function
    ''' <summary>
    ''' Reads every MACROREPAIR element into a freshly cleared collection, gives each entry its
    ''' 1-based file position, and sets m_TotalRecord. When entries exist, m_RepairPosition is reset
    ''' to 1, so callers that need another position save it first and restore it afterwards.
    ''' </summary>
    Public Sub LoadMacroListView()
        Dim dom As New System.Xml.XmlDocument
        Dim anode As System.Xml.XmlNode
        Dim mNodes As System.Xml.XmlNodeList
        Dim j, i As Long
        Dim nodeContent As String
        Dim item As String
        Dim Macro As clsMacroRepair

        i = 1
        m_RepairSettingCols.Clear()
        Try
            ' Without a resolver, no external resources are fetched while the file is parsed.
            dom.XmlResolver = Nothing
            dom.Load(System.IO.Directory.GetCurrentDirectory & "\MacroRepairSetting.xml")
            mNodes = dom.GetElementsByTagName("MACROREPAIR")
            If mNodes.Count > 0 Then
                For Each anode In mNodes
                    Macro = New clsMacroRepair
                    ' Attributes are matched by name, so their order in the file does not matter.
                    ' Unknown attributes are ignored, and a missing one leaves that property as
                    ' the new object has it.
                    For j = 0 To anode.Attributes.Count - 1
                        item = Trim(anode.Attributes.Item(j).Name.ToString())
                        If item = "ConnectionIP" Then
                            m_ConnectionIP = Trim(anode.Attributes.Item(j).Value)
                            Macro.ConnectionName = Trim(anode.Attributes.Item(j).Value)
                        ElseIf item = "ConnectionDB" Then
                            m_ConnectionDB = Trim(anode.Attributes.Item(j).Value)
                            Macro.ConnectionDB = Trim(anode.Attributes.Item(j).Value)
                        ElseIf item = "MacroName" Then
                            m_MacroName = Trim(anode.Attributes.Item(j).Value)
                            Macro.MacroName = Trim(anode.Attributes.Item(j).Value)
                        ElseIf item = "ShortCut" Then
                            m_ShortCut = Trim(anode.Attributes.Item(j).Value)
                            Macro.ShortCut = Trim(anode.Attributes.Item(j).Value)
                        ElseIf item = "KeyCode" Then
                            ' Val reads leading digits and gives 0 for text without them. For
                            ' example, "17" gives 17 and "abc" gives 0, so a damaged number loads
                            ' as 0 instead of failing.
                            m_KeyCode = CInt(Val(anode.Attributes.Item(j).Value))
                            Macro.KeyCode = CInt(Val(anode.Attributes.Item(j).Value))
                        ElseIf item = "Shift" Then
                            m_Shift = CInt(Val(anode.Attributes.Item(j).Value))
                            ' Any nonzero value counts as pressed. For example, "2" loads as True.
                            Macro.Shift = Val(anode.Attributes.Item(j).Value) <> 0
                        ElseIf item = "Alt" Then
                            m_Alt = CInt(Val(anode.Attributes.Item(j).Value))
                            Macro.Alt = Val(anode.Attributes.Item(j).Value) <> 0
                        ElseIf item = "Control" Then
                            m_Control = CInt(Val(anode.Attributes.Item(j).Value))
                            Macro.Control = Val(anode.Attributes.Item(j).Value) <> 0
                        ElseIf item = "RefDesignator" Then
                            m_RefDesignator = Trim(anode.Attributes.Item(j).Value)
                            Macro.RefDesignator = Trim(anode.Attributes.Item(j).Value)
                        ElseIf item = "Remark" Then
                            m_Remark = Trim(anode.Attributes.Item(j).Value)
                            Macro.Remark = Trim(anode.Attributes.Item(j).Value)
                        ElseIf item = "DefectId" Then
                            m_DefectId = CInt(Val(anode.Attributes.Item(j).Value))
                            Macro.DefectId = CInt(Val(anode.Attributes.Item(j).Value))
                        ElseIf item = "ReworkId" Then
                            m_ReworkId = CInt(Val(anode.Attributes.Item(j).Value))
                            Macro.ReworkId = CInt(Val(anode.Attributes.Item(j).Value))
                        End If
                    Next j
                    ' Position follows element order, so the third element in the file becomes
                    ' position 3.
                    Macro.Position = CInt(i)
                    m_RepairSettingCols.Add(Macro.MacroName, Macro)
                    i = i + 1
                    Macro = Nothing
                Next
                ' The first entry is selected after every successful read that found entries.
                m_RepairPosition = 1
            End If
            ' When loading throws, this line is skipped and the previous total is kept while the
            ' collection stays empty.
            m_TotalRecord = CInt(i - 1)
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the shortcut text from scratch on each key press, in the order Shift, Alt, Ctrl,
    ''' key. For example, Ctrl+Shift+F5 shows "Shift + Ctrl + F5", and pressing Ctrl alone shows
    ''' "Ctrl + ControlKey". The raw state is kept for SaveToFile.
    ''' </summary>
    Private Sub txtShortcutkey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShortcutkey.KeyDown
        Try
            txtShortcutkey.Text = ""
            If e.Shift Then txtShortcutkey.Text = "Shift"
            If e.Alt Then txtShortcutkey.Text += IIf(txtShortcutkey.Text = "", "Alt", " + Alt")
            If e.Control Then txtShortcutkey.Text += IIf(txtShortcutkey.Text = "", "Ctrl", " + Ctrl")
            txtShortcutkey.Text += IIf(txtShortcutkey.Text = "", e.KeyCode.ToString(), " + " & e.KeyCode.ToString())
            m_GetAlt = e.Alt
            m_GetControl = e.Control
            m_GetShift = e.Shift
            m_GetKeyCode = e.KeyCode
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Discards the typed character, so only the text built in KeyDown stays in the box.
    ''' </summary>
    Private Sub txtShortcutkey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtShortcutkey.KeyPress
        e.KeyChar = ChrW(0)
    End Sub

    ''' <summary>
    ''' Checks the required fields in order and shows the first matching message code. It then
    ''' saves, and reloads the collection, the overview and the fields.
    ''' </summary>
    Private Sub cmdUpdateMacro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdateMacro.Click
        Dim ret As Integer
        Try
            If txtMacroName.Text = "" Then
                m_oErrForm.RaiseError(1000205, "", "")
                Exit Sub
            End If
            If txtShortcutkey.Text = "" Then
                m_oErrForm.RaiseError(1000206, "", "")
                Exit Sub
            End If
            If txtDefect.Text = "" Then
                m_oErrForm.RaiseError(1000208, "", "")
                Exit Sub
            End If
            If txtRepairAction.Text = "" Then
                m_oErrForm.RaiseError(1000210, "", "")
                Exit Sub
            End If

            If SaveToFile() Then
                ' LoadMacroListView resets the position to 1, so the edited or added entry's
                ' position is kept here and restored before LoadFormItem.
                ret = m_RepairPosition
                LoadMacroListView()
                LoadOverview()
                m_RepairPosition = ret
                LoadFormItem()
            End If

        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the entry at m_RepairPosition in the edit fields, reporting any exception. The passed
    ''' object is replaced by that lookup, so the caller sets m_RepairPosition to the entry's
    ''' position first.
    ''' </summary>
    Private Sub LoadFormItem(ByVal objRepair As clsMacroRepair)
        Try
            If m_RepairPosition = 0 And m_RepairSettingCols.Count > 0 Then
                m_RepairPosition = 1
            End If
            objRepair = CType(m_RepairSettingCols.Item(m_RepairPosition), clsMacroRepair)

            txtMacroName.Text = objRepair.MacroName
            txtShortcutkey.Text = objRepair.ShortCut
            m_GetKeyCode = objRepair.KeyCode
            m_GetShift = objRepair.Shift
            m_GetControl = objRepair.Control
            m_GetAlt = objRepair.Alt
            ' The code boxes are cleared first, so they stay empty when GetDefect or
            ' GetReworkAction finds no match for the stored id.
            txtRepairAction.Text = ""
            txtDefect.Text = ""
            GetDefect(objRepair.DefectId)
            GetReworkAction(objRepair.ReworkId)
            cboDefectLoc.Text = objRepair.RefDesignator
            txtDefectRemark.Text = objRepair.Remark
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Shows the entry at m_RepairPosition, clamped to the range 1 to Count. It has no handler of
    ''' its own, so exceptions go to the caller, and callers reach it only when entries exist.
    ''' </summary>
    Private Sub LoadFormItem()
        Dim objRepair As New clsMacroRepair

        If m_RepairPosition = 0 And m_RepairSettingCols.Count > 0 Then
            m_RepairPosition = 1
        End If
        ' Keeps the position within 1..Count.
        If m_RepairSettingCols.Count < m_RepairPosition Then
            m_RepairPosition = m_RepairSettingCols.Count
        End If
        objRepair = CType(m_RepairSettingCols.Item(m_RepairPosition), clsMacroRepair)

        txtMacroName.Text = objRepair.MacroName
        txtShortcutkey.Text = objRepair.ShortCut
        m_GetKeyCode = objRepair.KeyCode
        m_GetShift = objRepair.Shift
        m_GetControl = objRepair.Control
        m_GetAlt = objRepair.Alt
        txtRepairAction.Text = ""
        txtDefect.Text = ""
        ' Looks the stored ids up again in the current filtered structures, which restores the
        ' code, the description and the Tag object that SaveToFile reads.
        GetDefect(objRepair.DefectId)
        GetReworkAction(objRepair.ReworkId)
        cboDefectLoc.Text = objRepair.RefDesignator
        txtDefectRemark.Text = objRepair.Remark



    End Sub
    ''' <summary>
    ''' Finds the defect with the given id among the top-level structures and their direct children
    ''' only. Deeper levels are not searched. When several nodes match, the last one visited sets
    ''' the fields.
    ''' </summary>
    Private Sub GetDefect(ByVal DefectID As Integer)
        Try
            Dim AncestorDefect As FlexFlow.DefectsStructure
            Dim ChildDefect As FlexFlow.DefectsStructure
            Dim childDefect02 As FlexFlow.DefectsStructure
            AncestorDefect = ReturnDefectStruct()
            If AncestorDefect Is Nothing Then Exit Sub

            For Each ChildDefect In AncestorDefect.GetParent()
                If ChildDefect.Defect.ID = DefectID Then
                    txtDefect.Text = ChildDefect.Defect.DefectCode
                    txtDesc.Text = ChildDefect.Defect.Description
                    txtDefect.Tag = ChildDefect.Defect
                Else
                    For Each childDefect02 In ChildDefect.GetChildren()
                        If childDefect02.Defect.ID = DefectID Then
                            txtDefect.Text = childDefect02.Defect.DefectCode
                            txtDesc.Text = childDefect02.Defect.Description
                            txtDefect.Tag = childDefect02.Defect
                        End If
                    Next
                End If
            Next

        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Same two-level search as GetDefect, for rework actions.
    ''' </summary>
    Private Sub GetReworkAction(ByVal ReworkID As Integer)
        Try
            Dim AncestorRework As FlexFlow.ReworkActionStructure
            Dim ChildRework As FlexFlow.ReworkActionStructure
            Dim ChildRework02 As FlexFlow.ReworkActionStructure
            AncestorRework = ReturnReworkActionStruct()
            If AncestorRework Is Nothing Then Exit Sub

            For Each ChildRework In AncestorRework.GetParent()
                If ChildRework.ReworkAction.ID = ReworkID Then
                    txtRepairAction.Text = ChildRework.ReworkAction.ReworkActionCode
                    txtReworkDesc.Text = ChildRework.ReworkAction.Description
                    txtRepairAction.Tag = ChildRework.ReworkAction
                Else
                    For Each ChildRework02 In ChildRework.GetChildren()
                        If ChildRework02.ReworkAction.ID = ReworkID Then
                            txtRepairAction.Text = ChildRework02.ReworkAction.ReworkActionCode
                            txtReworkDesc.Text = ChildRework02.ReworkAction.Description
                            txtRepairAction.Tag = ChildRework02.ReworkAction
                        End If
                    Next
                End If
            Next

        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Refills the overview list from the collection. The columns are created only on the first
    ''' call. Each row's Tag holds its entry, so the double-click handler can read its position.
    ''' </summary>
    Private Sub LoadOverview()
        lvwOverview.Items.Clear()
        lvwOverview.View = View.Details

        If lvwOverview.Columns.Count = 0 Then
            lvwOverview.Columns.Add("Macro Name", 160, HorizontalAlignment.Left)
            lvwOverview.Columns.Add("Shorcutkey", 150, HorizontalAlignment.Left)
            lvwOverview.Columns.Add("RefDesignator", 150, HorizontalAlignment.Left)
            lvwOverview.Columns.Add("Remark", 200, HorizontalAlignment.Left)
        End If

        Dim itm As System.Windows.Forms.ListViewItem
        Dim Macro As clsMacroRepair
        Try
            For Each Macro In m_RepairSettingCols
                itm = New System.Windows.Forms.ListViewItem
                itm.Text = Macro.MacroName
                itm.SubItems.Add(Macro.ShortCut)
                itm.SubItems.Add(Macro.RefDesignator)
                itm.SubItems.Add(Macro.Remark)
                itm.Tag = Macro
                lvwOverview.Items.Add(itm)
            Next
        Catch ex As Exception
            ' Errors here are shown in a plain message box rather than through the error form.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only a leaf node fills the defect fields and replaces the Tag that SaveToFile reads. A
    ''' branch node clears the code and description.
    ''' </summary>
    Private Sub tvwDefectList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwDefectList.AfterSelect
        Try
            Dim IsLeafNode As Boolean = True
            For Each Child As TreeNode In tvwDefectList.SelectedNode.Nodes
                IsLeafNode = False
                Exit For
            Next
            If IsLeafNode Then
                m_Defect = CType(e.Node.Tag, FlexFlow.Defect)
                txtDefect.Text = m_Defect.DefectCode
                txtDesc.Text = m_Defect.Description
                txtDefect.Tag = m_Defect
            Else
                txtDefect.Text = ""
                txtDesc.Text = ""
            End If
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Switches to AddNew and clears the fields for a new entry, placed at one past the current
    ''' count.
    ''' </summary>
    Private Sub cmdAddMacro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddMacro.Click
        Try
            m_Action = RepairAction.AddNew
            ' The new entry is added at the end, one past the last one. Its position is
            ' reassigned from file order after the save and reload.
            m_RepairPosition = m_RepairSettingCols.Count + 1
            txtMacroName.Text = ""
            txtShortcutkey.Text = ""
            ' The stored key state is cleared as well, so a new entry never carries over the
            ' previous shortcut.
            m_GetKeyCode = 0
            m_GetShift = False
            m_GetControl = False
            m_GetAlt = False

            txtDefect.Text = ""
            txtRepairAction.Text = ""
            cboDefectLoc.Text = ""
            txtDefectRemark.Text = ""
            txtDesc.Text = ""

            txtReworkDesc.Text = ""
            txtMacroName.Focus()
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Removes the entry at m_RepairPosition from the collection and rewrites the file. It then
    ''' reloads the form, or clears it if no entries remain.
    ''' </summary>
    Private Sub cmdDeleteMacro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteMacro.Click
        Dim ret As Integer
        Dim myMacroRepair As New clsMacroRepair

        Try
            ' An entry that has not been saved yet cannot be deleted. Message 1000207 is shown
            ' instead.
            If m_Action = RepairAction.AddNew Then
                m_oErrForm.RaiseError(1000207, "", "")
            Else
                ret = MsgBox("Are you sure you want to delete?", MsgBoxStyle.YesNo)
                If ret = MsgBoxResult.Yes Then
                    m_Action = RepairAction.Delete
                    ' The entry is removed by its 1-based position, so the later entries shift
                    ' down by one before the file is rewritten.
                    m_RepairSettingCols.Remove(m_RepairPosition)
                    ' The save runs with m_Action set to Delete. Validation takes its non-add
                    ' branch, and the file is written from the reduced collection.
                    If SaveToFile() Then
                        If m_RepairSettingCols.Count > 0 Then
                            myMacroRepair = CType(m_RepairSettingCols.Item(1), clsMacroRepair)
                            ' At this point m_TotalRecord still holds the count from before the
                            ' delete. The reload below resets both the total and the position. For
                            ' example, deleting entry 2 of 3 leaves the total at 2 and shows entry
                            ' 1.
                            If m_RepairPosition > m_TotalRecord Then m_RepairPosition = myMacroRepair.Position
                            LoadMacroListView()
                            LoadOverview()
                            LoadFormItem()
                            m_Action = RepairAction.Edit
                        Else
                            lvwOverview.Items.Clear()
                            m_Action = RepairAction.AddNew
                            Reset()
                        End If
                    End If
                End If
            End If
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Reads the server and database names from flexflow.cfg in the application's startup folder.
    ''' The macro file, in contrast, lives in the current directory.
    ''' </summary>
    Private Sub ShowDBInfo()
        Dim myXMLCfg As New Utilities.clsXMLConfig
        Dim RelativeXmlPath As String = "flexflow.cfg"
        Try
            myXMLCfg.XMLPath = System.Windows.Forms.Application.StartupPath & "\" & RelativeXmlPath
            myXMLCfg.LoadXML()
            m_PCName = myXMLCfg.Value("SERVER_NAME")
            m_DBName = myXMLCfg.Value("DATABASE_NAME")
            myXMLCfg = Nothing
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a shortcut or name that is already used. In AddNew, shortcuts are compared exactly
    ''' and names ignoring case, and both checks run, so both messages can appear. In other modes,
    ''' both comparisons are exact and skip the entry at m_RepairPosition by counting positions with
    ''' i. For example, re-saving entry 2 unchanged matches only at i = 2 and passes.
    ''' </summary>
    Private Function ValidateMacroRepairSetting() As Boolean
        Dim i As Integer = 1
        Dim isValid As Boolean = True
        Try
            If m_Action = RepairAction.AddNew Then
                For Each Macro As clsMacroRepair In m_RepairSettingCols
                    If Macro.ShortCut = txtShortcutkey.Text Then
                        m_oErrForm.RaiseError(1000201, "", "")
                        isValid = False
                        Exit For
                    End If
                Next
                For Each Macro As clsMacroRepair In m_RepairSettingCols
                    If UCase(Macro.MacroName) = UCase(txtMacroName.Text) Then
                        m_oErrForm.RaiseError(1000202, "", "")
                        isValid = False
                        Exit For
                    End If
                Next
            Else
                'EDIT MODE
                For Each Macro As clsMacroRepair In m_RepairSettingCols
                    ' A name conflict ends the check, so the shortcut check runs only when the
                    ' name is unique.
                    If Macro.MacroName = txtMacroName.Text And m_RepairPosition <> i Then
                        m_oErrForm.RaiseError(1000202, "", "")
                        isValid = False
                        Exit For
                    End If
                    i = i + 1
                Next
                If Not isValid Then Exit Function
                i = 1
                For Each Macro As clsMacroRepair In m_RepairSettingCols
                    If Macro.ShortCut = txtShortcutkey.Text And m_RepairPosition <> i Then
                        m_oErrForm.RaiseError(1000201, "", "")
                        isValid = False
                        Exit For
                    End If
                    i = i + 1
                Next
            End If
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
        Return isValid
    End Function

    ''' <summary>
    ''' When the macro file is missing, creates it with a single DefaultMacro1 entry. That entry has
    ''' an empty shortcut, zero key and modifier values, and zero ids, so the first load always has
    ''' an entry to show.
    ''' </summary>
    Private Sub chkFileExist()
        Dim output As String
        Dim dom As New System.Xml.XmlDocument

        If Not System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory & "\MacroRepairSetting.xml") Then
            Try
                Dim Ele As System.Xml.XmlElement
                Dim Node, root As System.Xml.XmlNode
                output = "<?xml version=""1.0"" ?>" & vbCrLf
                output = output & "<MACRO></MACRO>"

                dom.LoadXml(output)
                root = dom.SelectSingleNode("MACRO")
                Ele = dom.CreateElement("MACROREPAIR")
                Ele.SetAttribute("ConnectionIP", m_PCName)
                Ele.SetAttribute("ConnectionDB", m_DBName)
                Ele.SetAttribute("MacroName", "DefaultMacro1")
                Ele.SetAttribute("ShortCut", "")
                Ele.SetAttribute("KeyCode", 0)
                Ele.SetAttribute("Shift", 0)
                Ele.SetAttribute("Control", 0)
                Ele.SetAttribute("Alt", 0)
                Ele.SetAttribute("DefectId", 0)
                Ele.SetAttribute("ReworkId", 0)
                Ele.SetAttribute("RefDesignator", "")
                Ele.SetAttribute("Remark", "")
                Node = root.AppendChild(Ele)

                dom.Save(System.IO.Directory.GetCurrentDirectory & "\MacroRepairSetting.xml")
            Catch myFFEx As FFSystem.FFException
                m_oErrForm.RaiseError(myFFEx, "", "")
            Catch ex As Exception
                m_oErrForm.RaiseError(ex.Message, "", "")
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Opens the double-clicked overview row for editing. It takes the position from the row's
    ''' stored entry and switches to the first tab. With no row selected, the index lookup throws
    ''' and the error is reported.
    ''' </summary>
    Private Sub lvwOverview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwOverview.DoubleClick
        Dim myMacroRepair As New clsMacroRepair
        Try
            ' Reset also empties the part list and refills the location list, not just the text fields.
            Reset()
            myMacroRepair = CType(lvwOverview.SelectedItems(0).Tag, clsMacroRepair)
            txtDefect.Text = ""
            txtDesc.Text = ""
            txtReworkDesc.Text = ""
            If Not myMacroRepair Is Nothing Then
                ' The position must be set before LoadFormItem, which reads the entry at
                ' m_RepairPosition rather than the object passed to it.
                m_RepairPosition = myMacroRepair.Position
                m_CurrentKey = myMacroRepair.MacroName
                LoadFormItem(myMacroRepair)
                m_Action = RepairAction.Edit
                TabMacroRepair.SelectTab(0)
                txtMacroName.Focus()
            End If
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Puts the cursor back in the macro name box when the tab is clicked.
    ''' </summary>
    Private Sub TabMacro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabMacro.Click
        txtMacroName.Focus()
    End Sub
End Class

End Namespace
