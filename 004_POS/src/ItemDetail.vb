' Shows one transaction item's SKU and notes, and lets the user edit the notes by typing or
' through an on-screen keyboard dialog.
Imports CalteTia.Business.Input.Forms

Public Class ItemDetail
#Region "'Constructors'"

    Public Sub New(ByRef tranItem As POS.Transaction.Objects.TransactionItem)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize the form fields
        Me.lblSKU.Text = String.Format("Item Number/SKU: {0}", tranItem.SKU)
        Me.txtNotes.Text = tranItem.Notes
        ' Puts the caret after the existing notes so typing appends to them.
        Me.txtNotes.SelectionStart = Len(Me.txtNotes.Text)
    End Sub
#End Region

    Private Sub btnKeyPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeyPad.Click
        Dim keypad As New Keyboard
        keypad.TextValue = Me.txtNotes.Text
        keypad.MaxLength = Me.txtNotes.MaxLength
        keypad.ShadowText = "Enter Item Notes"
        keypad.Text = "Enter Item Notes"
        keypad.AllowNewLine = True

        ' The notes box changes only on OK; cancelling keeps its text.
        If keypad.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtNotes.Text = keypad.TextValue
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        keypad.Dispose()
    End Sub
End Class
