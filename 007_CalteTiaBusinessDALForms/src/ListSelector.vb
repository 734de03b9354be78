Imports System.Windows.Forms
''' <summary>
''' Lets the user pick one entry of a list, e.g. the worksheet of an Excel file the import wizard
''' reads. OK is enabled only while an entry is selected; SelectedText returns that entry.
''' </summary>
Public Class ListSelector
    Public ReadOnly Property Items As ListBox.ObjectCollection
        Get
            Return Me.lstItems.Items
        End Get
    End Property

    Public Property SelectedIndex As Integer
        Get
            Return Me.lstItems.SelectedIndex
        End Get
        Set(value As Integer)
            Me.lstItems.SelectedIndex = value
        End Set
    End Property

    Public ReadOnly Property SelectedText As String
        Get
            Return If(Me.lstItems.SelectedItem Is Nothing, Nothing, Me.lstItems.SelectedItem.ToString())
        End Get
    End Property

    Private Sub lstItems_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        Me.btnOK.Enabled = (Me.lstItems.SelectedIndex >= 0)
    End Sub
End Class
