' A notes dialog shows the text passed to its constructor, with the caret at the end, and lets the
' user replace it through an on-screen keyboard dialog.
Imports CalteTia.Business.Input
Public Class Notes

    Sub New(ByRef Notes As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtNotes.Text = Notes
        txtNotes.SelectionStart = Len(txtNotes.Text)
    End Sub

    Private Sub btnKeyPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeyPad.Click
        Dim oKeyboard As New Forms.Keyboard
        oKeyboard.TextValue = txtNotes.Text
        oKeyboard.MaxLength = txtNotes.MaxLength
        oKeyboard.ShadowText = "Enter Notes"
        oKeyboard.Text = "Enter Notes"
        oKeyboard.AllowNewLine = True
        ' Only OK copies the keyboard text back; any other result leaves txtNotes unchanged.
        If oKeyboard.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtNotes.Text = oKeyboard.TextValue
        End If
        ' A form shown with ShowDialog is hidden rather than disposed on close, so it is disposed
        ' here.
        oKeyboard.Dispose()
    End Sub
End Class
