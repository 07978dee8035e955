' Stand-in for the client's replace-component dialog (namespace Assembly): shows the part and
' location being replaced, takes the new part from the unit's product structure with its serial,
' lot, position and material-unit attributes, and hands them back.
Namespace Assembly

    Public Class frmPSAssembly
        Inherits Form

        Public Property OldRefDesignator As String = ""
        Public Property CurrentUnit As FlexFlow.Unit
        Public Property OldPart As FlexFlow.Part
        Public Property ReplaceOneComponent As Boolean
        Public Property AddTraceabilityObject As DeAssembly.clsTraceComponent
        Public Property ReplaceInfo As DeAssembly.ReplaceInfo
        Public Property PSAssembly_MUAttribute As TRC_Input.MUAttribute

        Friend lblOld As New Label With {.Name = "lblOld", .Location = New Point(12, 12), .AutoSize = True}
        Friend cboNewPart As New ComboBox With {.Name = "cboNewPart", .DropDownStyle = ComboBoxStyle.DropDownList}
        Friend txtSerial As New TextBox With {.Name = "txtSerial"}
        Friend txtLot As New TextBox With {.Name = "txtLot"}
        Friend txtPosition As New TextBox With {.Name = "txtPosition"}
        Friend txtDateCode As New TextBox With {.Name = "txtDateCode"}
        Friend txtVendor As New TextBox With {.Name = "txtVendor"}
        Friend txtMPN As New TextBox With {.Name = "txtMPN"}
        Friend txtTraceCode As New TextBox With {.Name = "txtTraceCode"}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK"}

        Public Sub New()
            Text = "Replace component"
            ClientSize = New Size(360, 330)
            Controls.Add(lblOld)
            Dim y As Integer = 40
            For Each field As KeyValuePair(Of String, Control) In New Dictionary(Of String, Control) From {{"New part", cboNewPart}, {"Serial", txtSerial},
                    {"Lot", txtLot}, {"Position", txtPosition}, {"Date code", txtDateCode}, {"Vendor", txtVendor}, {"MPN", txtMPN}, {"Trace code", txtTraceCode}}
                Controls.Add(New Label With {.Text = field.Key, .Location = New Point(12, y + 3), .AutoSize = True})
                field.Value.SetBounds(110, y, 230, 22)
                Controls.Add(field.Value)
                y += 30
            Next
            btnOK.Location = New Point(110, y)
            Dim btnCancel As New Button With {.Text = "Cancel", .Location = New Point(200, y), .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {btnOK, btnCancel})
            CancelButton = btnCancel
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            lblOld.Text = "Replace " & OldPart.ToString() & If(OldRefDesignator = "", "", " at " & OldRefDesignator)
            txtPosition.Text = OldRefDesignator
            For Each ps As FlexFlow.ProductStructure In FlexFlow.PartMgr.GetAllProductStructure(CurrentUnit.Part)
                If ps.Part.ID <> CurrentUnit.Part.ID Then cboNewPart.Items.Add(ps.Part)
            Next
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If cboNewPart.SelectedItem Is Nothing Then Return
            ReplaceInfo = New DeAssembly.ReplaceInfo With {.OldPart = OldPart, .OldPosition = OldRefDesignator, .NewPart = CType(cboNewPart.SelectedItem, FlexFlow.Part),
                .NewSerialNumber = txtSerial.Text.Trim, .LotNumber = txtLot.Text.Trim, .Position = txtPosition.Text.Trim}
            PSAssembly_MUAttribute = New TRC_Input.MUAttribute With {.DateCode = txtDateCode.Text.Trim, .LotCode = txtLot.Text.Trim, .MPN = txtMPN.Text.Trim,
                .TraceCode = txtTraceCode.Text.Trim, .VendorCode = txtVendor.Text.Trim, .MUSN = txtSerial.Text.Trim}
            DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace
