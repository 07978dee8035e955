' Stand-in for the client's deassembly module (DeAssembly.dll): the component-replacement data
' the repair screen keeps, and a plain deassembly dialog.
Namespace DeAssembly

    ''' <summary>One component replacement: the part taken out and the part put in.</summary>
    Public Class ReplaceInfo
        Public Property OldPart As FlexFlow.Part
        Public Property OldSerialNumber As String = ""
        Public Property OldPosition As String = ""
        Public Property OldLotNumber As String = ""
        Public Property OldComponentNextState As Object
        Public Property NewPart As FlexFlow.Part
        Public Property NewSerialNumber As String = ""
        Public Property Position As String = ""
        Public Property LotNumber As String = ""
        Public Property IsByMachine As String = "FALSE"
        Public Property IsAssembled As Boolean
        Public Property USSDID As Integer
    End Class

    ''' <summary>The traceability settings of the repair task.</summary>
    Public Class clsTraceComponent
        Public Property ComponentChanged As String
        Public Property Traceability As String
        Public Property AllowSubPartChanged As String
        Public Property AllowSubPartChangedBySetting As String
        Public Property AutoDeduct As String
        Public Property CreateMU As String
        Public Property OnlyCriticalComponent As String
        Public Property MUAttribute_Mask As List(Of String)
        Public Property MUAttribute_Name As List(Of String)
        Public Property MUAttribute_Pattern As List(Of String)
        Public Property MUAttribute_Rules As List(Of String)
        Public Property MUAttribute_UDP As List(Of String)
    End Class

    ''' <summary>Shows the unit handed over as custom data "OBJUNIT" and its components.</summary>
    Public Class frmDeAssembly
        Inherits Form

        Friend WithEvents lvwComponents As New ListView With {.Name = "lvwComponents", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

        Public Sub New()
            lvwComponents.Columns.Add("Part", 160)
            lvwComponents.Columns.Add("Description", 220)
            lvwComponents.Columns.Add("Locations", 200)
            Controls.Add(lvwComponents)
            Controls.Add(New Button With {.Text = "Close", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel})
        End Sub

        ''' <summary>The caller hands the unit over after it creates the form, before the form opens.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim unit As FlexFlow.Unit = CType(FlexFlow.UtilityMgr.GetCustomData("OBJUNIT"), FlexFlow.Unit)
            Text = "Deassembly " & unit.SerialNumber
            For Each ps As FlexFlow.ProductStructure In FlexFlow.PartMgr.GetAllProductStructure(unit.Part)
                If ps.Part.ID <> unit.Part.ID Then
                    Dim locations As String = String.Join(" ", ps.Part.ReferenceDesignators().ConvertAll(Function(r) r.Location))
                    lvwComponents.Items.Add(New ListViewItem(New String() {ps.Part.ToString(), ps.Part.Description, locations}))
                End If
            Next
        End Sub
    End Class

End Namespace
