' Loads macro repair shortcuts from an XML file into m_RepairSettingCols, opens the macro setting
' dialog and reloads that list once the dialog closes, and fills the defect and rework action text
' boxes from an ID by walking two-level lookup trees. It also reads the server and database names
' from the application's config file, and adds a small nested helper around the m_NewFailureHT
' hashtable. Every failure is reported through m_oErrForm.RaiseError instead of being rethrown, so
' callers carry on with whatever state was left behind.
Option Explicit On 
Option Strict On
Imports FlexFlow.FFFactory
Imports System.Environment
Imports System.Collections
Imports System.IO
Imports BaseForm.BaseGlobal
Imports FlexFlow.ffItemData
Imports FlexFlow.FFCollection
Imports FFSystem.FFTypes
Imports FlexFlow.ffData
Imports FlexFlow
Imports System.Xml
Imports System.Windows.Forms


Namespace Repair
Partial Public Class frmDebugRepair

    Inherits BaseForm.frmSubformBase
    'Added for Macro shorctcut
    '---------------------

    Private Sub LoadMacroShortCut()
        Dim oXmldoc As New Xml.XmlDocument
        Dim oXmlNde As Xml.XmlNode
        Dim oXmlNdeList As Xml.XmlNodeList
        Dim oMacroSetting As clsMacroRepair
        Dim iCtr As Long
        Dim iUpperBound As Long
        Dim sAtrribute As String

        ' The list is cleared before loading so a reload replaces entries instead of appending
        ' duplicates; if the file is missing or malformed, the exception is caught below and the
        ' list stays empty.
        m_RepairSettingCols.Clear()

        Try
            ' The path is built from the current working directory, not Application.StartupPath as
            ' in ShowDBInfo, so the file is only found when the process runs from the folder that
            ' holds it.
            oXmldoc.Load(System.IO.Directory.GetCurrentDirectory & "\" & "MacroRepairSetting.xml")
            ' GetElementsByTagName matches MACROREPAIR elements at any depth, in document order,
            ' and the match is case-sensitive; each match becomes one entry.
            oXmlNdeList = oXmldoc.GetElementsByTagName("MACROREPAIR")

            If oXmlNdeList.Count > 0 Then

                ''loop the xml nodes
                For Each oXmlNde In oXmlNdeList
                    ' A fresh object is created for each element, so any attribute an element
                    ' lacks keeps the class's default value.
                    oMacroSetting = New clsMacroRepair
                    ''loop for the xml node attributes
                    iUpperBound = oXmlNde.Attributes.Count - 1
                    ' Attribute names are compared exactly after trimming, so a name in a
                    ' different case or an unknown name is silently ignored.
                    For iCtr = 0 To iUpperBound
                        ''load the values of the xml node attribute to a class object
                        sAtrribute = Trim(oXmlNde.Attributes.Item(CInt(iCtr)).Name)
                        If sAtrribute = "ConnectionIP" Then
                            ' The ConnectionIP attribute is stored in the ConnectionName property.
                            oMacroSetting.ConnectionName = Trim(oXmlNde.Attributes.Item(CInt(iCtr)).Value)
                        ElseIf sAtrribute = "ConnectionDB" Then
                            oMacroSetting.ConnectionDB = Trim(oXmlNde.Attributes.Item(CInt(iCtr)).Value)
                        ElseIf sAtrribute = "MacroName" Then
                            oMacroSetting.MacroName = Trim(oXmlNde.Attributes.Item(CInt(iCtr)).Value)
                        ElseIf sAtrribute = "ShortCut" Then
                            oMacroSetting.ShortCut = Trim(oXmlNde.Attributes.Item(CInt(iCtr)).Value)
                        ElseIf sAtrribute = "KeyCode" Then
                            ' Val reads only the leading numeric part and gives 0 for text, so
                            ' "65abc" becomes 65 and "abc" becomes 0; CInt then rounds any
                            ' fraction.
                            oMacroSetting.KeyCode = CInt(Val(oXmlNde.Attributes.Item(CInt(iCtr)).Value))
                        ElseIf sAtrribute = "Shift" Then
                            ' Flags go through Val before CBool, so "1" or "-1" give True, but the
                            ' word "True" gives Val 0 and therefore False.
                            oMacroSetting.Shift = CBool(Val(oXmlNde.Attributes.Item(CInt(iCtr)).Value))
                        ElseIf sAtrribute = "Alt" Then
                            oMacroSetting.Alt = CBool(Val(oXmlNde.Attributes.Item(CInt(iCtr)).Value))
                        ElseIf sAtrribute = "Control" Then
                            oMacroSetting.Control = CBool(Val(oXmlNde.Attributes.Item(CInt(iCtr)).Value))
                        ElseIf sAtrribute = "RefDesignator" Then
                            oMacroSetting.RefDesignator = Trim(oXmlNde.Attributes.Item(CInt(iCtr)).Value)
                        ElseIf sAtrribute = "Remark" Then
                            oMacroSetting.Remark = Trim(oXmlNde.Attributes.Item(CInt(iCtr)).Value)
                        ElseIf sAtrribute = "PartID" Then
                            oMacroSetting.PartID = CInt(Val(oXmlNde.Attributes.Item(CInt(iCtr)).Value))
                        ElseIf sAtrribute = "DefectId" Then
                            oMacroSetting.DefectId = CInt(Val(oXmlNde.Attributes.Item(CInt(iCtr)).Value))
                        ElseIf sAtrribute = "ReworkId" Then
                            oMacroSetting.ReworkId = CInt(Val(oXmlNde.Attributes.Item(CInt(iCtr)).Value))
                        End If
                    Next
                    ''add the object to the collection
                    m_RepairSettingCols.Add(oMacroSetting)
                    oMacroSetting = Nothing

                Next
            End If

        Catch oEx As FFSystem.FFException
            ' Framework exceptions go to the overload that takes the exception object; all other
            ' exceptions pass only their message.
            m_oErrForm.RaiseError(oEx, "", "")
        Catch oEx As Exception
            m_oErrForm.RaiseError(oEx.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the defect with the given ID and shows its code and description; the defect object is
    ''' kept in txtDefect.Tag for later use.
    ''' </summary>
    Private Sub GetDefect(ByVal DefectID As Int32)
        Dim oRtnDefects As FlexFlow.DefectsStructure = ReturnDefectStruct()
        Dim oCol As DefectsStructure
        Dim oSubCol As DefectsStructure
        Dim Found As Boolean

        ' The search covers only two levels: each parent is checked first, then that parent's
        ' direct children, before moving to the next parent.
        For Each oCol In oRtnDefects.GetParent
            If oCol.Defect.ID = DefectID Then
                txtDefect.Text = oCol.Defect.DefectCode
                txtDesc.Text = oCol.Defect.Description
                txtDefect.Tag = oCol.Defect
                Found = True
                Exit For
            End If
            For Each oSubCol In oCol.GetChildren
                If oSubCol.Defect.ID = DefectID Then
                    txtDefect.Text = oSubCol.Defect.DefectCode
                    txtDesc.Text = oSubCol.Defect.Description
                    txtDefect.Tag = oSubCol.Defect
                    Found = True
                    Exit For
                End If
            Next
        Next
        ' When no node matches, error 1000032 is raised and the defect text boxes keep their
        ' previous values.
        If Found = False Then
            m_oErrForm.RaiseError(1000032, "", "")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GetDefect for rework actions, filling the rework code, description and Tag from the
    ''' matching parent or child node.
    ''' </summary>
    Private Sub GetReworkAction(ByVal ReworkID As Int32)
        Dim oRtnReworkAction As FlexFlow.ReworkActionStructure = ReturnReworkActionStruct()
        Dim oCol As ReworkActionStructure
        Dim oSubCol As ReworkActionStructure
        Dim Found As Boolean

        For Each oCol In oRtnReworkAction.GetParent
            If oCol.ReworkAction.ID = ReworkID Then
                txtRepairAction.Text = oCol.ReworkAction.ReworkActionCode
                txtReworkDesc.Text = oCol.ReworkAction.Description
                txtRepairAction.Tag = oCol.ReworkAction
                Found = True
                Exit For
            End If
            For Each oSubCol In oCol.GetChildren
                If oSubCol.ReworkAction.ID = ReworkID Then
                    txtRepairAction.Text = oSubCol.ReworkAction.ReworkActionCode
                    txtReworkDesc.Text = oSubCol.ReworkAction.Description
                    txtRepairAction.Tag = oSubCol.ReworkAction
                    Found = True
                    Exit For
                End If
            Next
        Next
        ' A missing rework ID raises the same error code as a missing defect and leaves the text
        ' boxes unchanged.
        If Found = False Then
            m_oErrForm.RaiseError(1000032, "", "")
        End If
    End Sub

    ''' <summary>
    ''' Passes the current unit, task and filter lookup values to the macro setting dialog, so the
    ''' dialog works from the same context as this form.
    ''' </summary>
    Private Sub cmdMacroFrontSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMacroFrontSetting.Click
        Dim oFrmMacroSetting As frmMacroRepair
        oFrmMacroSetting = New frmMacroRepair
        oFrmMacroSetting.MacroSetting_MyBaseUnit = Unit
        oFrmMacroSetting.MacroSetting_MyBaseTask = Task
        oFrmMacroSetting.m_FilterLookUp = m_FilterLookUp
        oFrmMacroSetting.m_FilterLookUp_None = m_FilterLookUp_None
        oFrmMacroSetting.m_FilterLookUp_StTyID = m_FilterLookUp_StTyID
        oFrmMacroSetting.m_FilterLookUp_Part = m_FilterLookUp_Part
        oFrmMacroSetting.m_FilterLookUp_PartFamily = m_FilterLookUp_PartFamily
        oFrmMacroSetting.m_FILTER_RA_LOOKUP = m_FILTER_RA_LOOKUP
        oFrmMacroSetting.m_FILTER_RA_LOOKUP_STTYID = m_FILTER_RA_LOOKUP_STTYID
        oFrmMacroSetting.m_FILTER_RA_LOOKUP_PART = m_FILTER_RA_LOOKUP_PART
        oFrmMacroSetting.m_FILTER_RA_LOOKUP_PFAMILY = m_FILTER_RA_LOOKUP_PFAMILY

        ' Only the text "FALSE", in any case, hides the BOM-related controls; any other value,
        ' such as "No", leaves them visible.
        If UCase(m_BomBased) = "FALSE" Then
            oFrmMacroSetting.RbRefDesignator.Visible = False
            oFrmMacroSetting.RbPartNumber.Visible = False
            oFrmMacroSetting.cboDefectLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
            ' "LOCATION" hides the part controls; any other value hides the defect location
            ' controls and shows the part controls instead.
            If m_DefectBasedOn.ToUpper() = "LOCATION" Then
                oFrmMacroSetting.cboPart.Visible = False
                oFrmMacroSetting.txtPartDesc.Visible = False
                oFrmMacroSetting.lblPart.Visible = False
            Else
                oFrmMacroSetting.lblDefectLoc.Visible = False
                oFrmMacroSetting.cboDefectLoc.Visible = False
                oFrmMacroSetting.cboPart.Visible = True
                oFrmMacroSetting.txtPartDesc.Visible = True

            End If

        End If

        ' ShowDialog blocks until the dialog closes, so the dialog is disposed and the shortcut
        ' list reloaded only after the user is done.
        oFrmMacroSetting.ShowDialog()
        oFrmMacroSetting.Dispose()

        'refresh the macro front setting collection
        LoadMacroShortCut()
    End Sub

    ''' <summary>
    ''' Reads flexflow.cfg from the executable's folder and copies the server and database names
    ''' into m_PCName and m_DBName; on failure both fields keep their earlier values.
    ''' </summary>
    Private Sub ShowDBInfo()
        Dim oXMLConfig As Utilities.clsXMLConfig
        Dim lsXMLPath As String

        oXMLConfig = New Utilities.clsXMLConfig
        lsXMLPath = "flexflow.cfg"

        Try
            oXMLConfig.XMLPath = Application.StartupPath & "\" & lsXMLPath
            oXMLConfig.LoadXML()
            m_PCName = oXMLConfig.Value("SERVER_NAME")
            m_DBName = oXMLConfig.Value("DATABASE_NAME")
            oXMLConfig = Nothing
        Catch oEx As FFSystem.FFException
            m_oErrForm.RaiseError(oEx, "", "")
        Catch oEx As Exception
            m_oErrForm.RaiseError(oEx.Message, "", "")
        End Try
    End Sub

#Region "Class: NewFailure"
    ''' <summary>
    ''' Has no state of its own; every member works on the m_NewFailureHT table and reports errors
    ''' through m_oErrForm.
    ''' </summary>
    Private Class NewFailure

        'Adds new failure to the Defects list.
        Protected Friend Sub AddNewFailure(ByVal key As Object, ByVal value As Object)
            Try
                ' Duplicate keys are skipped, so the first value stays; a second Add of key 5
                ' leaves the original value instead of throwing.
                If m_NewFailureHT.ContainsKey(key) = False Then
                    m_NewFailureHT.Add(key, value)
                End If
            Catch oEx As FFSystem.FFException
                m_oErrForm.RaiseError(oEx, "", "")
            Catch oEx As Exception
                m_oErrForm.RaiseError(oEx.Message, "", "")
            End Try
        End Sub

        'Removes current failure to the Defects list.
        Protected Friend Sub RemoveNewFailure(ByVal key As Object)
            Try
                ' Removing a key that is not present does nothing.
                If m_NewFailureHT.ContainsKey(key) = True Then
                    m_NewFailureHT.Remove(key)
                End If
            Catch oEx As FFSystem.FFException
                m_oErrForm.RaiseError(oEx, "", "")
            Catch oEx As Exception
                m_oErrForm.RaiseError(oEx.Message, "", "")
            End Try
        End Sub

        'Retrieve the value of the current key in the HashTable.
        Protected Friend Function GetNewFailure(ByVal key As Object) As Object
            ' Returns Nothing when the key is absent or the lookup fails, so callers cannot tell a
            ' missing key from a stored Nothing value.
            Dim oValue As Object = Nothing
            Try
                oValue = Nothing
                If m_NewFailureHT.ContainsKey(key) = True Then
                    oValue = m_NewFailureHT.Item(key)
                End If
            Catch oEx As FFSystem.FFException
                m_oErrForm.RaiseError(oEx, "", "")
            Catch oEx As Exception
                m_oErrForm.RaiseError(oEx.Message, "", "")
            End Try

            Return oValue
        End Function

        'Clears all the contents of the HashTable.
        Protected Friend Sub RemoveAllFailure()
            Try
                ' The table is replaced rather than cleared, so any other reference still held to
                ' the old Hashtable keeps its old entries.
                m_NewFailureHT = New System.Collections.Hashtable
            Catch oEx As FFSystem.FFException
                m_oErrForm.RaiseError(oEx, "", "")
            Catch oEx As Exception
                m_oErrForm.RaiseError(oEx.Message, "", "")
            End Try
        End Sub

    End Class
#End Region

    Private Sub lblHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHeader.Click
    End Sub
End Class
End Namespace
