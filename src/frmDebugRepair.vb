Option Strict Off
Option Explicit On 
Imports FlexFlow
Imports BaseForm.frmSubformBase

Imports FFComboBox.FFComboBox
Imports System.Collections.ObjectModel
Namespace Repair
Partial Public Class frmDebugRepair
    Inherits BaseForm.frmSubformBase

    ''' <summary>
    ''' Shared, so one table serves every open instance of this form, and its entries last for the
    ''' whole process rather than for one form. It is a non-generic Hashtable, so keys and values
    ''' are Object; with Option Strict Off, reads convert implicitly, and a wrong type fails only at
    ''' run time.
    ''' </summary>
    Private Shared m_NewFailureHT As New Hashtable
    ''' <summary>
    ''' Shared in the same way as the table above, so anything stored here is seen by every instance
    ''' of this form until it is removed.
    ''' </summary>
    Private Shared m_NewFailureDescHT As New Hashtable
    ''' <summary>
    ''' A Shared field initializer runs once, before the class is first used. Every instance
    ''' therefore uses the same error-form object returned by the loader, and an exception thrown by
    ''' the loader surfaces as a type initialization failure.
    ''' </summary>
    Private Shared m_oErrForm As FlexFlow.ffInterfaces.IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
    ''' <summary>
    ''' Object fields such as this one hold Nothing until code assigns them, so any member reading
    ''' them before selection must handle Nothing.
    ''' </summary>
    Private m_SelectedTest As FlexFlow.TestDisplayInfo
    Private m_SelectedFailure As FlexFlow.MeasurementDetail
    Private m_Part As FlexFlow.Part
    Private m_Defect As FlexFlow.Defect
    ''' <summary>
    ''' A comma list with one As clause gives every name that type, so both fields here are String
    ''' and start as Nothing.
    ''' </summary>
    Private m_AllowAddFailure, m_BomBased As String
    Private m_Failure As FlexFlow.Failure
    Private m_ReworkAction As FlexFlow.ReworkAction
    Private m_DebugInfor As FlexFlow.DebugInfo
    Private m_RepairBuilder As FlexFlow.RepairBuilder
    Private m_EnterTime As String
    Private m_NewFailure As Boolean
    Private m_SelectedNewFailure As FlexFlow.Failure
    Private m_NewFailureIndex As Integer
    Private m_SelectedFailureCol As Collection
    Private m_SelectedDefectCol As Collection
    Private m_RepairHistoryCol As FlexFlow.RepairCollection
    Private m_AllRepairHistoryCol As FlexFlow.RepairCollection
    Private m_RepairHistory As FlexFlow.Repair
    Private m_AllRepairHistory As FlexFlow.Repair
    Private m_DebuggedFailureCol As Collection
    Private m_RepairedTestHT As Hashtable
    ''' <summary>
    ''' All three names are String, for the same reason as above.
    ''' </summary>
    Private m_FilterLookUp, m_AllowReRepair, m_UpdateDebug As String
    Private m_RepairLastTest As String
    Private m_ReworkHT As Hashtable
    Private m_RepairInforHTIndex As Integer
    Private m_AddFailure As String
    Private m_AddFailureCounter As Long
    Private m_MTfilter As String
    Private m_RepairLimit As String

    ''' <summary>
    ''' Boolean fields start as False, so this is False until code sets it.
    ''' </summary>
    Private booAddFailTest As Boolean

    Private m_MustDebugAll As String
    Private m_AML As String
    Private m_CriticalComp As String
    Private m_CriticalCompIsCritical As Boolean
    Private m_FilterLookUp_None As String
    Private m_FilterLookUp_StTyID As String
    Private m_FilterLookUp_Part As String
    Private m_FilterLookUp_PartFamily As String
    Private m_RepairFilterLookUp_None As String
    Private m_RepairFilterLookUp_StTyID As String
    Private m_RepairFilterLookUp_Part As String
    Private m_RepairFilterLookUp_PartFamily As String
    Private m_DefectBasedOn As String
    Private m_SEPARATE_DEBUGANDREPAIR As String
    ''' <summary>
    ''' WithEvents lets methods attach to this control's events through Handles clauses; assigning a
    ''' different control moves those handlers to the new one.
    ''' </summary>
    Friend WithEvents txtReworkDesc As System.Windows.Forms.TextBox
    Private m_DEBUGORREPAIR As String
    Friend WithEvents RbRefDesignator As System.Windows.Forms.RadioButton
    Friend WithEvents RbPartNumber As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Declared without New, this list is Nothing until assigned, unlike the list on the next line,
    ''' so code must create it before adding to it.
    ''' </summary>
    Private RefDesArr As System.Collections.ArrayList
    ''' <summary>
    ''' Created when the instance is built, so it can be filled at once without a Nothing check.
    ''' </summary>
    Private PartArr As New System.Collections.ArrayList
    Private m_AlternatePart As String
    Private m_UnitComponentChanged As String
    Private ReplaceInfo As DeAssembly.ReplaceInfo
    ''' <summary>
    ''' Holds Nothing until a DataTable is assigned; reading its rows before then throws.
    ''' </summary>
    Private AssembledPartDT As DataTable

    Private m_FILTER_RA_LOOKUP As String
    Private m_FILTER_RA_LOOKUP_STTYID As String
    Private m_FILTER_RA_LOOKUP_PART As String
    Private m_FILTER_RA_LOOKUP_PFAMILY As String
    Private m_DEFAULTDEFECTMAP As String
    Private IsLoadPart As Boolean
    Private IsLoadLocation As Boolean
    Private frmDR_clsTraceComponent As DeAssembly.clsTraceComponent
    Private m_MUAttribute As TRC_Input.MUAttribute

    Private PartDT As DataTable
    Friend WithEvents cmdMacroSetting As System.Windows.Forms.Button
    Private ClickCmdScrap As Boolean
    Private m_ConnectionIP As String
    Private m_ConnectionDB As String
    Private m_MacroName As String
    Private m_ShortCut As String
    Private m_RefDesignator As String
    Private m_Remark As String

    ''' <summary>
    ''' Integer fields start at 0, so a value of 0 here cannot be told apart from one never set.
    ''' </summary>
    Private m_PartID As Integer
    Private m_DefectId As Integer
    Private m_ReworkId As Integer


    ''' <summary>
    ''' Starts at 0, and the three Boolean fields with it start at False, until code assigns them.
    ''' </summary>
    Private m_KeyCode As Integer
    Private m_Shift As Boolean
    Private m_Control As Boolean

    Private m_Alt As Boolean
    ''' <summary>
    ''' Holds Nothing until a collection is assigned.
    ''' </summary>
    Private m_RepairSettingCols As clsMacroRepairCollection
    Private m_AllowMacroRepair As Boolean

    Private m_DBName As String
    Private m_PCName As String

    'Required by the Windows Form Designer
    Friend WithEvents cmdAddFail As System.Windows.Forms.Button
    ''' <summary>
    ''' Designer-managed control fields begin here; WithEvents lets the form's handlers bind to
    ''' their events, and the designer code is expected to create and arrange them.
    ''' </summary>
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lvwTestInfor As System.Windows.Forms.ListView
    Friend WithEvents colStation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmployee As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTestTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRepaired As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbxDefect As System.Windows.Forms.GroupBox
    Friend WithEvents lblManPartNo As System.Windows.Forms.Label
    Friend WithEvents lblManDesc As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared as the FFComboBox type imported above rather than the standard ComboBox, so its
    ''' members come from that library.
    ''' </summary>
    Friend WithEvents cboManPartNo As FFComboBox.FFComboBox
    Friend WithEvents cboManDesc As FFComboBox.FFComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCriticalComponent As System.Windows.Forms.Button
    Friend WithEvents txtLotCode As System.Windows.Forms.TextBox
    Friend WithEvents lblLotCode As System.Windows.Forms.Label
    Friend WithEvents txtSupplier As System.Windows.Forms.TextBox
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents txtDateCode As System.Windows.Forms.TextBox
    Friend WithEvents lblDateCode As System.Windows.Forms.Label
    Friend WithEvents txtPartDesc As System.Windows.Forms.Label
    Friend WithEvents btnComponentChanged As System.Windows.Forms.Button

End Class
End Namespace
