' Stand-in for the client's ErrorMessage_Form library: shows each error to the operator in a
' window that does not block the screen, and writes it to standard error.
Namespace ErrorMessage_Form

    Public Class ErrorMessageFormLoader
        Private Shared m_Form As frmErrorMessage

        Public Shared Function GetErrorMessageForm() As FlexFlow.ffInterfaces.IFFErrorMessageForm
            If m_Form Is Nothing OrElse m_Form.IsDisposed Then m_Form = New frmErrorMessage
            Return m_Form
        End Function
    End Class

    Friend Class frmErrorMessage
        Inherits Form
        Implements FlexFlow.ffInterfaces.IFFErrorMessageForm

        Private ReadOnly txtMessage As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill}

        Public Sub New()
            Text = "Error"
            ClientSize = New Size(420, 140)
            TopMost = True
            Dim btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
            AddHandler btnOK.Click, Sub() Hide()
            Controls.Add(txtMessage)
            Controls.Add(btnOK)
        End Sub

        ''' <summary>A message code is shown with its text, its parameters filled in.</summary>
        Public Sub RaiseError(ByVal code As Integer, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "") Implements FlexFlow.ffInterfaces.IFFErrorMessageForm.RaiseError
            Report(code & ": " & String.Format(FlexFlow.ConfigurationMgr.GetMessageFromCode(code), p1, p2))
        End Sub

        Public Sub RaiseError(ByVal message As String, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "") Implements FlexFlow.ffInterfaces.IFFErrorMessageForm.RaiseError
            Report(message & If(p1 & p2 = "", "", " [" & Trim(p1 & " " & p2) & "]"))
        End Sub

        Public Sub RaiseError(ByVal ex As Exception, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "") Implements FlexFlow.ffInterfaces.IFFErrorMessageForm.RaiseError
            RaiseError(ex.Message, p1, p2) : If Environment.GetEnvironmentVariable("FF_TRACE") <> "" Then Console.Error.WriteLine(ex.ToString())
        End Sub

        Private Sub Report(ByVal text As String)
            Console.Error.WriteLine("ERROR " & text)
            ' The client's window lasts the whole session; a host that disposed it gets the text only.
            If IsDisposed Then Return
            txtMessage.Text = text
            Show()
            BringToFront()
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            ' Closing only hides the window, so the one shared form stays available.
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Hide()
            End If
            MyBase.OnFormClosing(e)
        End Sub
    End Class

End Namespace
