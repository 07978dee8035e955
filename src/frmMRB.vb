' Lets a user record an MRB entry for a part. ShowSubForm fills the labels from configured text
' codes and loads the status list. cmdSave_Click looks up the part by number and revision, checks
' that a status is chosen, and passes part, serial, status and lot to RepairMgr.SaveMRB. ResetForm
' clears the inputs after a save or on Reset. Exceptions from these steps are reported through the
' shared error form instead of propagating.
Option Explicit On

Imports FFSystem

Imports FlexFlow
Imports FlexFlow.ffInterfaces


Namespace Repair
Public Class frmMRB

    Private m_ErrorForm As FlexFlow.ffInterfaces.IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ResetForm()
    End Sub

    ''' <summary>
    ''' Clears only text boxes directly inside Me.Controls, since that collection is not recursive.
    ''' Errors are skipped, so the status box and focus are still reset.
    ''' </summary>
    Private Sub ResetForm()
        On Error Resume Next
        Dim obj As Control
        For Each obj In Me.Controls
            If TypeOf obj Is TextBox Then
                obj.Text = ""
            End If
        Next obj
        cboStatus.SelectedIndex = -1
        cboStatus.Text = ""
        ShiftFocus(txtPart)
    End Sub


    Public Overrides Sub ShowSubForm()
        Try
            Me.DisposeObject()

            lblPart.Text = ConfigurationMgr.GetLabelTextFromCode(1200106)
            lblRevision.Text = ConfigurationMgr.GetLabelTextFromCode(1200017) & " " & ConfigurationMgr.GetLabelTextFromCode(1200176)
            lblSN.Text = ConfigurationMgr.GetLabelTextFromCode(1200001) & " " & ConfigurationMgr.GetLabelTextFromCode(1200176)
            lblLot.Text = ConfigurationMgr.GetLabelTextFromCode(1200146) & " " & ConfigurationMgr.GetLabelTextFromCode(1200176)
            lblStatus.Text = ConfigurationMgr.GetLabelTextFromCode(1200114)
            cmdSave.Text = ConfigurationMgr.GetLabelTextFromCode(1200152)

            Dim status As MRBStatus
            ' Each MRBStatus object is added as it is, so cmdSave_Click can cast SelectedItem back
            ' to MRBStatus.
            For Each status In RepairMgr.GetMRBStatus
                cboStatus.Items.Add(status)
            Next

            MyBase.ShowSubForm()
            ShiftFocus(txtPart)

        Catch ex As FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex.Message, "", "ShowSubForm")
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' Part number and revision are trimmed before lookup. A Nothing result stops the save
            ' and puts focus back on the part box.
            Dim part As Part = PartMgr.GetPart(txtPart.Text.Trim, txtRevision.Text.Trim)

            If part Is Nothing Then
                m_ErrorForm.RaiseError(1000044, txtPart.Text.Trim, "")
                ShiftFocus(txtPart)
                Return
            End If

            If cboStatus.SelectedIndex = -1 Then
                m_ErrorForm.RaiseError(1000067, "", "")
                ShiftFocus(cboStatus)
                Return
            End If

            ' Reached only with a found part and a selected status. ResetForm runs only if SaveMRB
            ' throws nothing, so a failed save leaves the entries in place for correction.
            RepairMgr.SaveMRB(part, txtSN.Text.Trim, CType(cboStatus.SelectedItem, MRBStatus), txtLot.Text.Trim)

            ResetForm()

        Catch ex As FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex.Message, "", "cmdSave_Click")
        End Try

    End Sub

    Private Sub DisposeObject()
        Try
        Catch ex As FFException
            Me.m_ErrorForm.RaiseError(ex, "frmMRB::DisposeObject", "DisposeObject")
        Catch ex As Exception
            Me.m_ErrorForm.RaiseError(ex, "frmMRB::DisposeObject", "DisposeObject")
        End Try
    End Sub
End Class
End Namespace
