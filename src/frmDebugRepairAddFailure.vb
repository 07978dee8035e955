Imports FlexFlow
Imports FlexFlow.ffInterfaces

Namespace Repair
''' <summary>
''' Opened by frmDebugRepair.GetTestInfor (cmdAddFail): the operator picks failures from the
''' failure tree, each with a remark, and OK records them as a failed test of the unit.
''' </summary>
Public Class frmDebugRepairAddFailure

    ''' <summary>
    ''' Each handler below sends its errors here rather than throwing, so a failure shows a message
    ''' and leaves the dialog open.
    ''' </summary>
    Private m_oErrForm As IFFErrorMessageForm

    ' Failure filter setting (REPAIRFILTERFAILURE) and the three "TRUE"/"FALSE" filter flags.
    Public m_FilterLookUp As String
    ''' <summary>
    ''' These flags filter only when they equal "TRUE" exactly. "true" or an unset value passes 0
    ''' for that filter. The caller must set them before the form loads.
    ''' </summary>
    Public m_FilterLookUp_StTyID As String
    Public m_FilterLookUp_Part As String
    Public m_FilterLookUp_PartFamily As String

    ''' <summary>
    ''' Set only through AddFailure_MyBaseUnit. It must be set before Load when the part or
    ''' part-family filter is on, and before OK, because cmdOK_Click records the failures against
    ''' it.
    ''' </summary>
    Dim m_MyBaseUnit As FlexFlow.Unit
    Dim m_MyBaseTask As FlexFlow.Task

    Public Sub New()

        ' The error form is fetched before InitializeComponent, so it already exists if anything
        ' in construction or Load fails.
        m_oErrForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The setter casts with CType, so passing anything other than a Unit throws at assignment.
    ''' Passing Nothing leaves the unit unset.
    ''' </summary>
    Public WriteOnly Property AddFailure_MyBaseUnit() As Object
        Set(ByVal Value As Object)
            m_MyBaseUnit = CType(Value, FlexFlow.Unit)
        End Set
    End Property
    Public WriteOnly Property AddFailure_MyBaseTask() As Object
        Set(ByVal Value As Object)
            m_MyBaseTask = CType(Value, FlexFlow.Task)
        End Set
    End Property

    ''' <summary>
    ''' The captions are set before the tree is loaded. A failed label lookup jumps to the handler
    ''' and skips LoadFailure, which leaves the tree empty.
    ''' </summary>
    Private Sub frmDebugRepairAddFailure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = ConfigurationMgr.GetLabelTextFromCode(1200258)
            lblFailure.Text = ConfigurationMgr.GetLabelTextFromCode(1200011)
            colFailure.Text = ConfigurationMgr.GetLabelTextFromCode(1200011)
            colDescription.Text = ConfigurationMgr.GetLabelTextFromCode(1200081)
            lblRemark.Text = ConfigurationMgr.GetLabelTextFromCode(1200042)
            colRemark.Text = ConfigurationMgr.GetLabelTextFromCode(1200042)
            cmdAdd.Text = ConfigurationMgr.GetLabelTextFromCode(1200099)
            cmdRemove.Text = ConfigurationMgr.GetLabelTextFromCode(1200181)
            cmdCancel.Text = ConfigurationMgr.GetLabelTextFromCode(1200100)
            LoadFailure()
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The tree is cleared first so a reload never duplicates nodes. A Nothing structure leaves it
    ''' empty rather than raising an error.
    ''' </summary>
    Private Sub LoadFailure()
        Try
            Dim FailureNode As TreeNode
            Dim StrucFailure As FailureStructure = ReturnFailureStruct()
            tvwFailure.Nodes.Clear()
            If StrucFailure Is Nothing Then Exit Sub
            ' Each entry from GetParent becomes a root node, and BuildFailureTreeView then adds
            ' its whole subtree.
            For Each FailureStruc As FailureStructure In StrucFailure.GetParent
                ' The node key is the failure code, the text "CODE [Description]" as on frmDebugRepair.
                FailureNode = tvwFailure.Nodes.Add(FailureStruc.Failure.FailureCode, FailureStruc.Failure.FailureCode & " [" & FailureStruc.Failure.Description & "]")
                ' cmdAdd_Click reads this Failure object back from the tag. The node text is
                ' display only.
                FailureNode.Tag = FailureStruc.Failure
                BuildFailureTreeView(FailureNode, FailureStruc)
            Next
            ' Everything is collapsed, so the operator expands down to a leaf before Add accepts
            ' it.
            tvwFailure.CollapseAll()
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Works depth first. Each child node is added, tagged, and then recursed into, so the tree
    ''' depth follows the structure depth.
    ''' </summary>
    Private Sub BuildFailureTreeView(ByVal ParentNode As TreeNode, ByVal FailureStruc As FailureStructure)
        Dim Node As TreeNode
        For Each StrucChild As FailureStructure In FailureStruc.GetChildren
            Node = ParentNode.Nodes.Add(StrucChild.Failure.FailureCode, StrucChild.Failure.FailureCode & " [" & StrucChild.Failure.Description & "]")
            Node.Tag = StrucChild.Failure
            BuildFailureTreeView(Node, StrucChild)
        Next
    End Sub

    ''' <summary>
    ''' The same rule as frmDebugRepair.ReturnFailureStruct: only "NONE" turns filtering off,
    ''' otherwise each flag that is exactly "TRUE" filters, the others pass 0.
    ''' </summary>
    Private Function ReturnFailureStruct() As FailureStructure
        Dim iPartID As Integer = 0
        Dim iPartFamilyID As Integer = 0
        Dim iStationTypeID As Integer = 0

        ' An unset m_FilterLookUp is not "NONE", so it still enters this block. Example: StTyID
        ' "TRUE", Part "FALSE" and PartFamily "TRUE" give GetFailureStructure(0, familyID,
        ' stationTypeID).
        If m_FilterLookUp <> "NONE" Then
            If m_FilterLookUp_StTyID = "TRUE" Then iStationTypeID = StationMgr.CurrentStation.StationType.ID
            ' This reads m_MyBaseUnit.Part. If the unit was never set, the error surfaces through
            ' the Load handler.
            If m_FilterLookUp_Part = "TRUE" Then iPartID = m_MyBaseUnit.Part.ID
            If m_FilterLookUp_PartFamily = "TRUE" Then iPartFamilyID = m_MyBaseUnit.Part.PartFamily.ID
        End If
        ' The arguments are in the order part, family, station type, which differs from the order
        ' the flags are checked above.
        Return TestMgr.GetFailureStructure(iPartID, iPartFamilyID, iStationTypeID)
    End Function

    ''' <summary>
    ''' No duplicate check is made, so the same failure can be listed twice with different remarks.
    ''' The remark box is cleared after each add.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ' Only a leaf of the tree is a failure that can be added.
            If tvwFailure.SelectedNode Is Nothing OrElse tvwFailure.SelectedNode.Nodes.Count > 0 Then
                m_oErrForm.RaiseError(1000028, "", "")
                Exit Sub
            End If
            Dim oFailure As Failure = CType(tvwFailure.SelectedNode.Tag, Failure)
            Dim li As New ListViewItem(oFailure.FailureCode)
            li.SubItems.Add(oFailure.Description)
            li.SubItems.Add(txtRemark.Text.Trim)
            li.Tag = oFailure
            lvwFailure.Items.Add(li)
            txtRemark.Text = ""
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected item is removed, even if several are selected.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Try
            If lvwFailure.SelectedItems.Count = 0 Then
                m_oErrForm.RaiseError(1000034, "", "")
            Else
                lvwFailure.Items.Remove(lvwFailure.SelectedItems(0))
            End If
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty list raises the same message code as adding a non-leaf node.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            If lvwFailure.Items.Count = 0 Then
                m_oErrForm.RaiseError(1000028, "", "")
                Exit Sub
            End If
            Dim Failures As New List(Of KeyValuePair(Of Failure, String))
            For Each li As ListViewItem In lvwFailure.Items
                ' SubItems(2) is the third column, which holds the trimmed remark that
                ' cmdAdd_Click stored.
                Failures.Add(New KeyValuePair(Of Failure, String)(CType(li.Tag, Failure), li.SubItems(2).Text))
            Next
            ' Records the test at the current station by the current operator and saves it.
            TestMgr.AddFailedTest(m_MyBaseUnit, Failures)
            ' DialogResult is set only after the save succeeds, so an exception keeps the dialog
            ' open for a retry.
            Me.DialogResult = DialogResult.OK
        Catch myFFEx As FFSystem.FFException
            m_oErrForm.RaiseError(myFFEx, "", "")
        Catch ex As Exception
            m_oErrForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel closes the dialog without saving, and the list is discarded.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
