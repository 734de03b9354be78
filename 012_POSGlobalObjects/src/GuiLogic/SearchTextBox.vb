' Builds a single search input from a text box, a picture box showing the search type and a search
' button on a panel. It passes its text, maximum length, focus and selection straight through to
' the inner text box. It relays the inner controls' click, key and focus events, and its own leave
' and validating events, as Search* events, so a host form never has to wire up the child
' controls. The Mark methods colour the picture background to show the state of the last search.
Imports System.ComponentModel

Namespace GuiLogic
Public Class SearchTextBox

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        pnlSearch.Dock = DockStyle.Fill

    End Sub

    Public Event SearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event SearchKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event SearchValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Public Event SearchGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event SearchLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Public ReadOnly Property SearchTextBox() As TextBox
        Get
            Return txtSearch
        End Get
    End Property

    Public ReadOnly Property SearchTypePictureBox() As PictureBox
        Get
            Return picSearchType
        End Get
    End Property

    Public Property Image() As Image
        Get
            Return picSearchType.Image
        End Get
        Set(ByVal Value As Image)
            picSearchType.Image = Value
        End Set
    End Property

    ''' <summary>
    ''' Overriding Text makes designer and host assignments go to the inner text box, not to the
    ''' control's own caption.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return txtSearch.Text
        End Get
        Set(ByVal Value As String)
            txtSearch.Text = Value
        End Set
    End Property

    Public Property MaxLength() As Integer
        Get
            Return txtSearch.MaxLength
        End Get
        Set(ByVal Value As Integer)
            txtSearch.MaxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Moves focus straight to the inner text box and returns that call's result.
    ''' </summary>
    Public Function Focus() As Boolean
        Return (txtSearch.Focus())
    End Function

    Public Sub SelectAll()
        txtSearch.SelectAll()
    End Sub

    ''' <summary>
    ''' Clicks on the picture or the panel background send focus to the text box, so the whole
    ''' control behaves as one input.
    ''' </summary>
    Private Sub picSearchType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picSearchType.Click, pnlSearch.Click
        txtSearch.Focus()
    End Sub

    ''' <summary>
    ''' The sender passed on is the button, not this control.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        RaiseEvent SearchClick(sender, e)
    End Sub

    Private Sub SearchTextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        RaiseEvent SearchLeave(sender, e)
    End Sub

    Private Sub MyBase_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        RaiseEvent SearchValidating(sender, e)
    End Sub

    Public Sub MarkSearchAsDefault()
        picSearchType.BackColor = Color.White
    End Sub
    Public Sub MarkSearchAsBad()
        ' Red flags a failed search; selecting and focusing the text lets the user retype at once.
        picSearchType.BackColor = Color.Red
        txtSearch.SelectAll()
        txtSearch.Focus()
    End Sub

    Public Sub MarkSearchAsGood()
        picSearchType.BackColor = Color.Lime
    End Sub

    Private Sub txtSearch_BorderStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.BorderStyleChanged
        ' A border style change alters the text box height, so it is centred vertically again;
        ' e.g. Height 30 and text box height 20 give Top 15 - 10 = 5.
        txtSearch.Top = (Me.Height / 2) - (txtSearch.Height / 2)
    End Sub

    Private Sub txtSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.GotFocus
        RaiseEvent SearchGotFocus(sender, e)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        ' The same KeyEventArgs is passed on, so a handler that sets Handled or SuppressKeyPress
        ' affects the text box.
        RaiseEvent SearchKeyDown(sender, e)
    End Sub

End Class
End Namespace
