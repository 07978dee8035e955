Namespace RepairHost
    ''' <summary>
    ''' Does the client's part: opens the data file, signs in the operator at the station, creates
    ''' the screen for the unit and task, and runs it until it closes.
    ''' Usage: RepairHost.exe DebugRepair|MRB|Staging [serial number]
    ''' </summary>
    Module Program
        <STAThread()>
        Function Main(ByVal args() As String) As Integer
            Dim screens As New Dictionary(Of String, Func(Of BaseForm.frmSubformBase)) From {
                {"DEBUGREPAIR", Function() New Repair.frmDebugRepair}, {"MRB", Function() New Repair.frmMRB}, {"STAGING", Function() New Repair.frmStaging}}
            If args.Length = 0 OrElse Not screens.ContainsKey(args(0).ToUpper) Then
                Console.Error.WriteLine("Usage: RepairHost.exe DebugRepair|MRB|Staging [serial number]")
                Return 2
            End If
            Dim config As New Utilities.clsXMLConfig With {.XMLPath = IO.Path.Combine(Application.StartupPath, "flexflow.cfg")}
            config.LoadXML()
            FlexFlow.FlexFlowMgr.Open(IO.Path.Combine(Application.StartupPath, config.Value("DATA_FILE")), config.Value("OPERATOR"), config.Value("STATION"))

            Dim form As BaseForm.frmSubformBase = screens(args(0).ToUpper)()
            form.Task = FlexFlow.FlexFlowMgr.GetTask(config.Value("TASK_" & args(0).ToUpper))
            If args.Length > 1 Then
                form.Unit = FlexFlow.UnitMgr.GetUnit(args(1), "ANY", "")
                If form.Unit Is Nothing Then
                    Console.Error.WriteLine("Unknown unit " & args(1))
                    Return 1
                End If
            End If
            ' The screens click their own buttons inside ShowSubForm, which only works once they
            ' are visible.
            AddHandler form.Shown, Sub() form.ShowSubForm()
            Application.Run(form)
            Return 0
        End Function
    End Module
End Namespace
