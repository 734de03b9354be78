''' <summary>
''' Takes a transaction number, typed in or entered on a number pad, and checks it only when the
''' form closes with OK. On that close the text must be numeric and a usable integer, and the
''' transaction must exist, not be voided and be a Sale. It then hides itself and opens a Refund
''' dialog filled from the found row. Any failed check shows a message, selects the entry and
''' cancels the close so the user can retype.
''' </summary>
Public Class RefundSearch

    Private Sub btnKeyPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        Dim numpad As New CalteTia.Business.Input.Forms.NumberPad(0, -1, 0, "Enter Tansaction #", True, False)
        numpad.Text = "Tansaction #"

        ' Seeds the pad with the current entry; empty or non-numeric text starts it at zero.
        If IsNumeric(Me.TextBox1.Text) Then
            numpad.Amount = Decimal.Parse(Me.TextBox1.Text)
        Else
            numpad.Amount = 0
        End If

        If numpad.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only an OK result overwrites the box, so cancelling the pad keeps the earlier text.
            Me.TextBox1.Text = numpad.Amount.ToString()
        End If

        Me.TextBox1.Focus()
        numpad.Dispose()
        Me.btnOK.Focus()

    End Sub

    Private Sub RefundSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing any other way, such as Cancel or the window's close button, skips all checks.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If Not IsNumeric(Me.TextBox1.Text) Then
                MessageBoxEx.Show(String.Format("Please enter a valid transaction#.  Value must be numeric.", Me.TextBox1.Text), "Invalid Transaction#", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                Me.TextBox1.Focus()
                Me.TextBox1.SelectAll()
                ' Cancelling the close keeps the form open, and the selected text is replaced by
                ' the next keystrokes.
                e.Cancel = True
                Exit Sub
            End If

            Dim transactions As New POS.Transaction.Data.TransactionLogic
            Dim dt As DataTable
            Dim row As DataRow

            ' IsNumeric also accepts values like "1.5", which Integer.Parse would reject, so this
            ' second check must pass first; a zero result cancels without a message here.
            If POS.GlobalObjects.GuiLogic.Methods.GetValidInteger(Me.TextBox1.Text, "Invalid Transaction#") = 0 Then
                Me.TextBox1.Focus()
                Me.TextBox1.SelectAll()
                e.Cancel = True
                Exit Sub
            End If

            dt = transactions.SelectTransaction_ByTransactionNumber(Integer.Parse(Me.TextBox1.Text), 0, True)

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then

                row = dt.Rows(0)

                ' Both a null TransactionVoidId and a nonzero one land in the voided branch; only
                ' an explicit 0 continues.
                If row.Item("TransactionVoidId") IsNot DBNull.Value AndAlso Integer.Parse(row.Item("TransactionVoidId").ToString) = 0 Then

                    ' The type text is matched case-insensitively, so "sale" maps to Sale; text
                    ' with no matching name makes Enum.Parse throw.
                    Dim transType As POS.Transaction.Data.TransactionLogic.TransactionTypeEnum = CType([Enum].Parse(GetType(POS.Transaction.Data.TransactionLogic.TransactionTypeEnum), row.Item("TypeDescr").ToString, True), POS.Transaction.Data.TransactionLogic.TransactionTypeEnum)

                    If transType = Transaction.Data.TransactionLogic.TransactionTypeEnum.Sale Then
                        ' DoEvents lets the hidden search form clear before the modal Refund
                        ' opens; once Refund returns, the close completes because e.Cancel is
                        ' still false.
                        Me.Hide()
                        Application.DoEvents()
                        Using el As New Refund()
                            el.DateEntered = row.Item("DateEntered").ToString()
                            el.TransactionId = Integer.Parse(row.Item("TransactionId").ToString)
                            el.TransactionNumber = Integer.Parse(row.Item("TransactionNumber").ToString)
                            el.TerminalDescr = row.Item("TerminalDescr").ToString
                            el.UserName = row.Item("UserName").ToString
                            ' A null, zero or negative CustomerId leaves the customer number as
                            ' Nothing.
                            If row.Item("CustomerId") IsNot DBNull.Value AndAlso Integer.Parse(row.Item("CustomerId").ToString) > 0 Then
                                el.CustomerNumber = row.Item("CustomerNumber").ToString
                            Else
                                el.CustomerNumber = Nothing
                            End If
                            el.ShowDialog()
                        End Using
                    Else
                        MessageBoxEx.Show(String.Format("Transaction {0} is not a Sale.  Unable to issue a refund.", Me.TextBox1.Text), "Invalid Transaction#", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                        Me.TextBox1.Focus()
                        Me.TextBox1.SelectAll()
                        e.Cancel = True
                    End If
                Else
                    MessageBoxEx.Show(String.Format("Transaction {0} has been voided.  Unable to issue a refund.", Me.TextBox1.Text), "Invalid Transaction#", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                    Me.TextBox1.Focus()
                    Me.TextBox1.SelectAll()
                    e.Cancel = True
                End If

                dt.Dispose()
            Else
                MessageBoxEx.Show(String.Format("Transaction {0} not found.", Me.TextBox1.Text), "Invalid Transaction#", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
                Me.TextBox1.Focus()
                Me.TextBox1.SelectAll()
                e.Cancel = True
            End If

            transactions = Nothing


        End If
    End Sub
End Class
