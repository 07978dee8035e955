Public Class ProbeTests
    <Fact>
    Public Sub Probe()
        Using host As New Host()
            Dim form = host.Start(New Repair.frmDebugRepair, "SN1001", "Debug Repair")
            Console.Out.WriteLine("startup " & Application.StartupPath & " cwd " & IO.Directory.GetCurrentDirectory() & " thread " & Threading.Thread.CurrentThread.ManagedThreadId)
            Assert.Equal("", host.Errors)
            Assert.Equal(2, form.lvwTestInfor.Items.Count)
        End Using
    End Sub
End Class
