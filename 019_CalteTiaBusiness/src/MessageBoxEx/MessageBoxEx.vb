Namespace MessageBoxEx

    ''' <summary>
    ''' Message box with larger touch-screen buttons, optional exception details and custom button
    ''' captions. Captions only relabel buttons: each button keeps its standard DialogResult.
    ''' A 3-button set takes (button1Text, button2Text, button3Text); a 2-button set takes
    ''' (button2Text, button3Text) when button3Text is given, otherwise (button1Text, button2Text).
    ''' A caption left Nothing keeps the standard text.
    ''' </summary>
    Public Module MessageBoxEx

        ''' <summary>Bigger buttons and text for touch screens.</summary>
        Public Property BigButtons As Boolean

        Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                             Optional ByVal ex As Exception = Nothing, Optional ByVal button1Text As String = Nothing,
                             Optional ByVal button2Text As String = Nothing, Optional ByVal button3Text As String = Nothing) As DialogResult
            Using frm As New MessageBoxExForm(text, caption, buttons, icon, ex, New String() {button1Text, button2Text, button3Text}, BigButtons)
                Return frm.ShowDialog()
            End Using
        End Function

    End Module

End Namespace

Namespace Global

    ''' <summary>
    ''' Spelling Global.MessageBoxEx.Show; forwards to CalteTia.Business.MessageBoxEx.
    ''' </summary>
    Public NotInheritable Class MessageBoxEx

        Private Sub New()
        End Sub

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                                    Optional ByVal ex As Exception = Nothing, Optional ByVal button1Text As String = Nothing,
                                    Optional ByVal button2Text As String = Nothing, Optional ByVal button3Text As String = Nothing) As DialogResult
            Return Global.CalteTia.Business.MessageBoxEx.MessageBoxEx.Show(text, caption, buttons, icon, ex, button1Text, button2Text, button3Text)
        End Function

    End Class

End Namespace
