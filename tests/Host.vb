Imports System.IO
Imports FlexFlow

''' <summary>
''' Does the client's part for the tests: opens a copy of the sample data, starts a screen for a
''' unit as the host example does, answers modal dialogs and collects the errors shown.
''' </summary>
Public Class Host
    Implements IDisposable

    Public ReadOnly DataFile As String = Path.GetTempFileName()
    Private ReadOnly m_Errors As New StringWriter
    Private ReadOnly m_OldError As TextWriter = Console.Error
    Private Shared ReadOnly m_Timers As New List(Of Timer)

    ''' <summary>Opens a copy of the sample data, changed by edit, as the operator at "Repair 1".</summary>
    Public Sub New(Optional ByVal user As String = "tech1", Optional ByVal edit As Action(Of XDocument) = Nothing)
        Dim doc As XDocument = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ShopFloor.xml"))
        If edit IsNot Nothing Then edit(doc)
        doc.Save(DataFile)
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        ' The screens read flexflow.cfg beside the program that runs them, here the test host.
        Dim config As String = Path.Combine(Application.StartupPath, "flexflow.cfg")
        If Not File.Exists(config) Then File.Copy("flexflow.cfg", config, True)
        File.Delete("MacroRepairSetting.xml")
        FlexFlowMgr.Open(DataFile, user, "Repair 1")
        Console.SetError(m_Errors)
    End Sub

    ''' <summary>Sets a setting of the debug/repair task in the data.</summary>
    Public Shared Function Setting(ByVal name As String, ByVal value As String) As Action(Of XDocument)
        Return Sub(doc) doc.Root.Elements("Task").First().Elements("Setting").First(Function(s) s.Attribute("name").Value = name).SetAttributeValue("value", value)
    End Function

    ''' <summary>The errors the error form has shown so far, one a line.</summary>
    Public ReadOnly Property ErrorLines As String()
        Get
            Return m_Errors.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("ERROR")).ToArray()
        End Get
    End Property

    Public ReadOnly Property Errors As String
        Get
            Return String.Join(vbLf, ErrorLines)
        End Get
    End Property

    ''' <summary>The data file as the screens left it.</summary>
    Public Function Saved() As XDocument
        Return XDocument.Load(DataFile)
    End Function

    ''' <summary>Hands the screen its unit and task, shows it and calls ShowSubForm, as the client does.</summary>
    Public Function Start(Of T As BaseForm.frmSubformBase)(ByVal form As T, ByVal serial As String, ByVal task As String) As T
        If serial IsNot Nothing Then form.Unit = UnitMgr.GetUnit(serial, "ANY", "")
        form.Task = FlexFlowMgr.GetTask(task)
        form.Show()
        form.ShowSubForm()
        Return form
    End Function

    ''' <summary>Raises a control's event as a user's action does, through its protected On... method.</summary>
    Public Shared Sub Raise(ByVal target As Control, ByVal method As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Chooses the next unit state on the base form's panel and confirms it.</summary>
    Public Shared Sub ChooseNextState(ByVal form As Form, ByVal state As String)
        Dim states As ComboBox = Find(Of ComboBox)(form, "cboUnitOutputStatus")
        states.SelectedItem = states.Items.Cast(Of Object)().First(Function(s) s.ToString() = state)
        Find(Of Button)(form, "btnUnitOutputOK").PerformClick()
    End Sub

    ''' <summary>Chooses a part of the debug/repair screen's list and leaves the box, as the operator does.</summary>
    Public Shared Sub ChoosePart(ByVal form As Repair.frmDebugRepair, ByVal part As String)
        form.cboPart.SelectedIndex = -1
        form.cboPart.SelectedIndex = form.cboPart.FindStringExact(part)
        Raise(form.cboPart, "OnLeave")
    End Sub

    ''' <summary>A control of a form found by name, also controls of the client's base form.</summary>
    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>
    ''' Runs answer on the first open form of type TForm (a message box when TForm is Form) once
    ''' the next modal dialog is up.
    ''' </summary>
    Public Shared Sub Answer(Of TForm As Form)(ByVal answer As Action(Of TForm))
        Dim timer As New Timer With {.Interval = 50}
        m_Timers.Add(timer)
        Dim before As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
        AddHandler timer.Tick, Sub()
                                   Dim dialog As TForm = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not before.Contains(f)).OfType(Of TForm)().FirstOrDefault()
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box with OK (or Yes).</summary>
    Public Shared Sub Confirm(Optional ByVal result As DialogResult = DialogResult.OK)
        Answer(Of Form)(Sub(box) box.DialogResult = result)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A dialog that never came up must not be answered in a later test.
        m_Timers.ForEach(Sub(t) t.Dispose())
        m_Timers.Clear()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        Console.SetError(m_OldError)
        File.Delete(DataFile)
    End Sub
End Class
