Imports System.Windows.Forms
Imports CalteTia.Business.Input.Forms

' The shared dialogs every form uses (MessageBoxEx, NumberPad) and the MD5 helper behind passwords
' and the registration check.
Public Class SharedLibrariesTests

    ' Custom captions relabel the buttons but keep their standard results: a 3-button set takes
    ' (b1,b2,b3), a 2-button set (b2,b3) when b3 is given, else (b1,b2). The exception is offered
    ' as details.
    <Theory>
    <InlineData(MessageBoxButtons.AbortRetryIgnore, "Cancel", "Retry", "Stop Checking", "Cancel|Retry|Stop Checking", "Cancel", DialogResult.Abort)>
    <InlineData(MessageBoxButtons.RetryCancel, "Cancel", "Retry", "Stop Checking", "Retry|Stop Checking", "Stop Checking", DialogResult.Cancel)>
    <InlineData(MessageBoxButtons.YesNoCancel, "Basic...", "Advanced...", Nothing, "Basic...|Advanced...|Cancel", "Advanced...", DialogResult.No)>
    Public Sub MessageBoxEx_CustomCaptionsKeepStandardResults(buttons As MessageBoxButtons, b1 As String, b2 As String, b3 As String,
                                                             expectedTexts As String, click As String, expected As DialogResult)
        Dim result As DialogResult = WhileShown(
            Function() CalteTia.Business.MessageBoxEx.Show("Check failed.", "Connection Issue", buttons, MessageBoxIcon.Warning, New Exception("boom"), b1, b2, b3),
            Sub(frm)
                Dim details As Button = FindButton(frm, "See details...")
                Dim answers = ButtonsOf(frm).Where(Function(b) b IsNot details).OrderBy(Function(b) b.Left).ToList()
                Assert.Equal(expectedTexts, String.Join("|", answers.Select(Function(b) b.Text)))
                details.PerformClick()
                Assert.Contains(frm.Controls.OfType(Of TextBox)(), Function(t) t.Visible AndAlso t.Text.Contains("boom"))
                FindButton(frm, click).PerformClick()
            End Sub)
        Assert.Equal(expected, result)
    End Sub

    ' The pad enforces MaxAmount itself (callers such as Refund don't re-check) and hands back a
    ' plain number in AmountFormatted.
    <Fact>
    Public Sub NumberPad_RefusesDigitsPastMaxAmount()
        Using np As New NumberPad()
            np.DecimalPlaces = 2
            np.MaxAmount = "15"
            Dim result As DialogResult = WhileShown(
                Function() np.ShowDialog(),
                Sub(frm)
                    For Each key In {"1", "6", "2", ".", "5", "OK"}
                        FindButton(frm, key).PerformClick()
                    Next
                End Sub)
            Assert.Equal(DialogResult.OK, result)
            Assert.Equal(12.5D, np.Amount)
            Assert.Equal("12.50", np.AmountFormatted)
        End Using
    End Sub

    <Fact>
    Public Sub GetMd5Hash_ReturnsLowercaseHex()
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", CalteTia.Business.Security.Cryptography.getMd5Hash("abc"))
    End Sub

    ' Runs show (a modal dialog) and, once its form is open, act on that form; act must close it.
    Private Shared Function WhileShown(show As Func(Of DialogResult), act As Action(Of Form)) As DialogResult
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim frm As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
                If frm Is Nothing Then Return
                timer.Stop()
                Try
                    act(frm)
                Catch ex As Exception
                    failure = ex
                    frm.Close()
                End Try
            End Sub
        timer.Start()
        Dim result As DialogResult = show()
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception("Dialog check failed", failure)
        Return result
    End Function

    Private Shared Function ButtonsOf(parent As Control) As IEnumerable(Of Button)
        Return parent.Controls.OfType(Of Button)()
    End Function

    Private Shared Function FindButton(parent As Control, text As String) As Button
        Dim b As Button = ButtonsOf(parent).FirstOrDefault(Function(x) x.Text = text)
        Assert.True(b IsNot Nothing, "No button " & text)
        Return b
    End Function
End Class
