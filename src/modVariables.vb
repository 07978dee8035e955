' Holds string constants that name repair, debug and filter-lookup settings, plus Windows Forms
' helpers for combo boxes and focus. SearchComboBox checks whether a value is among a combo's
' items. The two AutoCompleteCombo handlers work as a pair on one combo box: KeyUp fills in and
' highlights the rest of the first matching item while the user types, and Leave then selects the
' item whose text matches exactly. The helpers keep no shared state between calls.
Namespace Repair
Module modVariables
#Region "Repair Settings Parameters"
    '=================================================
    'Repair
    ' ========================================================
    ' Component data
    ' ========================================================
    Public Const ALLOW_ADD_FAILURE As String = "ALLOWADDFAILURE"
    ' ========================================================
    'CAX_TEST_LOG_ENTRIES.TESTRESULT
    Public Const BOM_BASED As String = "BOMBASED"

    ''' <summary>
    ''' Several values differ from their constant names in spelling or case, such as
    ''' FILTER_LOOKUP_PARTFAMILY holding "FilterLookUpPFamily", so refer to the constant rather than
    ''' retyping the literal.
    ''' </summary>
    Public Const FILTER_LOOKUP As String = "FILTERLOOKUP"
    Public Const UPDATE_DEBUG As String = "UPDATEDEBUG"
    Public Const ALLOW_REREPAIR As String = "ALLOWREREPAIR"
    Public Const DEBUG_LAST_TEST As String = "DEBUGLASTTEST"
    Public Const ADD_FAILURE As String = "ADDFAILURE"
    Public Const REPAIRFILTERFAILURE As String = "REPAIRFILTERFAILURE"
    Public Const REPAIRLIMIT As String = "REPAIRLIMIT"
    Public Const MUSTDEBUGALL As String = "MUSTDEBUGALL"
    Public Const CRITICALCOMP As String = "CRITICALCOMP"
    Public Const AML As String = "AML" '2005-07-06
    Public Const FILTER_LOOKUP_STTYID As String = "FilterLookUpSTTYID"
    Public Const FILTER_LOOKUP_PART As String = "FilterLookUpPart"
    Public Const FILTER_LOOKUP_PARTFAMILY As String = "FilterLookUpPFamily"

    Public Const REPAIR_FILTER_LOOKUP_STTYID As String = "RepairFilterLookUpSTTYID"
    Public Const REPAIR_FILTER_LOOKUP_PART As String = "RepairFilterLookUpPart"
    Public Const REPAIR_FILTER_LOOKUP_PARTFAMILY As String = "RepairFilterLookUpPFamily"

    Public Const PROCESSING As String = "Processing"
    Public Const SCRAP As String = "Scrap"
    Public Const DEFECTBASEDON As String = "DEFECTBASEDON"
    ''Repair
    Public Const SEPARATE_DEBUGANDREPAIR As String = "SeparateDebugAndRepair"
    ' ========================================================
    ' Debug Repair
    ' ========================================================
    ' GenericData
    Public Const DEBUGORREPAIR As String = "DebugOrRepair"
    Public Const ALTERNATEPART As String = "AlternatePart"
    Public Const UnitComponentChanged As String = "UnitComponentChanged"
#End Region
    Public Const FILTER_RA_LOOKUP As String = "FilterRALookUp" 'TSR 8.5 CR1036
    Public Const FILTER_RA_LOOKUP_STTYID As String = "FilterRALookUpSTTYID"
    Public Const FILTER_RA_LOOKUP_PART As String = "FilterRALookUpPart"
    Public Const FILTER_RA_LOOKUP_PFAMILY As String = "FilterRALookUpPFamily"
    Public Const DEFAULTDEFECTMAP As String = "DEFAULTDEFECTMAP"
#Region "   Repair parameters"

    Public Const r_Traceability As String = "Traceability"
    Public Const r_AutoDeduct As String = "AutoDeduct"
    Public Const r_CreateMU As String = "CREATEMU"
    Public Const r_MUAttribute_Name As String = "MUAttribute"
    Public Const r_MUAttribute_Pattern As String = "MUAttributePattern"
    Public Const r_MUAttribute_Rules As String = "MUAttributeRules"
    Public Const r_MUAttribute_UDP As String = "MUAttributeUDP"
    Public Const r_MUAttribute_Mask As String = "MUAttributeMask"

    ''' <summary>
    ''' The value is "OnlyCriticalComp", not the constant's name, so code using this constant works
    ''' with that exact string.
    ''' </summary>
    Public Const r_AllowCriticalComp As String = "OnlyCriticalComp"
    Public Const r_AllowSubPartChangedBySetting As String = "SubstitutePartChangeBySetting"
    Public Const r_AllowSubPartChanged As String = "AllowSubstitutePartChange"
    Public Const r_ComponentChanged As String = "COMPONENTCHANGED"
    Public Const GETMACROREPAIR As String = "MACROREPAIR"

#End Region
    ''' <summary>
    ''' Search the specified combobox item list and based on the given value and returns True or False.
    ''' </summary>
    ''' <param name="oCombo">The combobox to be search</param>
    ''' <param name="ValueToSearch">The given value to be match with the Items property</param>
    ''' <returns>True=The given value is matched with the value Items property or False-is not a match,</returns>
    Public Function SearchComboBox(ByVal oCombo As ComboBox, ByVal ValueToSearch As String) As Boolean

        Try
            ' Both sides are upper-cased before comparing, so "abc" matches an item shown as
            ' "ABC"; the first match ends the scan.
            For intIdx As Integer = 0 To oCombo.Items.Count - 1
                If oCombo.Items(intIdx).ToString.ToUpper = ValueToSearch.ToUpper Then
                    Return True
                End If
            Next intIdx
        Catch ex As Exception
            ' Any exception gives False, for example when ValueToSearch is Nothing and ToUpper
            ' fails.
            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Selecting all of a TextBox's text before it takes focus lets the next keystroke replace the
    ''' old value instead of adding to it.
    ''' </summary>
    Public Sub ShiftFocus(ByVal oControl As Control)
        If TypeOf oControl Is TextBox Then
            CType(oControl, System.Windows.Forms.TextBox).SelectAll() ' 2007-06-27
        End If
        oControl.Focus()
    End Sub
    ''' <summary>
    ''' AutoComplete TRC_ComboBox.
    ''' </summary>
    ''' <param name="cbo">TRC_ComboBox control.</param>
    ''' <remarks>2007-2-14</remarks>
    Public Sub AutoCompleteCombo_KeyUp(ByVal cbo As Object, ByVal e As KeyEventArgs)

        Dim FoundIndex As Integer, FoundItem As Object, RestText As String, FoundText As String, TypedText As String
        Try
            cbo = CType(cbo, ComboBox)

            ' Navigation and deletion keys leave the text as it is; without this, Backspace would
            ' at once re-append the completion the user just removed.
            Select Case e.KeyCode
                Case Keys.Back, Keys.Left, Keys.Right, Keys.Up, Keys.Delete, Keys.Down
                    Exit Sub
                Case Else
            End Select

            TypedText = cbo.Text

            ' FindString matches the start of item text without regard to case and returns -1 when
            ' nothing matches, which skips the completion below.
            FoundIndex = cbo.FindString(TypedText)

            If FoundIndex >= 0 Then
                FoundItem = cbo.Items(FoundIndex)
                FoundText = cbo.GetItemText(FoundItem)
                ' Only the rest of the item is appended, so the typed case is kept.
                RestText = FoundText.Substring(TypedText.Length)
                cbo.Text = TypedText & RestText
                ' With "ab" typed and the item "ABC" found, RestText is "C", the text becomes
                ' "abC", and selection starts at 2 with length 1, so the next typed character
                ' overwrites only the suggested part.
                cbo.SelectionStart = TypedText.Length
                cbo.SelectionLength = RestText.Length
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' AutoComplete Combo Box.
    ''' </summary>
    ''' <param name="cbo">TRC_ComboBox control.</param>
    ''' <remarks>2007-2-14</remarks>
    Public Sub AutoCompleteCombo_Leave(ByVal cbo As Object, ByVal e As EventArgs)
        Try
            cbo = CType(cbo, ComboBox)
            ' FindStringExact returns -1 when no item has exactly this text, so leaving with text
            ' that only partly matches an item selects no item.
            cbo.SelectedIndex = cbo.FindStringExact(cbo.Text)

        Catch ex As Exception
            ' Errors are shown to the user in a message box rather than raised to the caller.
            MsgBox(ex.Message)
        End Try
    End Sub

End Module
End Namespace
