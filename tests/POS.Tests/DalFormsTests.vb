' Drives the data access dialogs (ServerLogin, WaitForServerLoad and ImportWizardMain) as shown
' forms, against the test server from TestDb and against an address where nothing listens. The Ui
' module at the end supplies the form driving used here and by the other test files. Find and
' Click reach controls by name, Answer closes a message box, PumpUntil runs the message loop until
' a condition holds, and WhileOpen answers each form that appears while a step runs. RunWizard and
' Map carry the wizard through the file choice, an optional sheet pick and the column mapping,
' then return the table the wizard raises in StartImport.
Imports System.Windows.Forms
Imports CalteTia.Business.DAL.Forms

' 007's dialogs: connecting to a server, waiting for one, and the import wizard.
Public Class DalFormsTests

    <Fact>
    Public Sub ServerLogin_ConnectsToTheServerAndRefusesOneThatIsNotThere()
        Dim shown As String = Nothing
        For Each server As String In {TestDb.Server, "127.0.0.1,1"}
            Using login As New ServerLogin()
                login.ConnectionString = String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password=pos", server)
                login.Show()
                Ui.WhileOpen(Sub(f) shown = Ui.Answer(f, DialogResult.OK),
                             Sub()
                                 Ui.Click(login, "btnOK")
                                 ' Pumps messages until the login either hides itself after
                                 ' connecting or enables OK again after a failed attempt, so both
                                 ' outcomes end the wait.
                                 Ui.PumpUntil(Function() Not login.Visible OrElse Ui.Find(Of Button)(login, "btnOK").Enabled)
                             End Sub)
                If server = TestDb.Server Then
                    Assert.Null(shown)
                    Assert.Equal(DialogResult.OK, login.DialogResult)
                Else
                    ' A failed connect shows its error, keeps the login open and leaves
                    ' DialogResult at Cancel.
                    Assert.StartsWith("Failed to connect:", shown)
                    Assert.True(login.Visible)
                    Assert.Equal(DialogResult.Cancel, login.DialogResult)
                End If
            End Using
        Next
    End Sub

    <Fact>
    Public Sub WaitForServerLoad_ClosesOnceTheServerAnswers()
        ' The two-second connect timeout keeps the failing check short.
        Using down As New WaitForServerLoad("Data Source=127.0.0.1,1;Initial Catalog=Store;User ID=sa;Password=pos;Connect Timeout=2")
            Assert.False(down.CheckForServerConnection())
        End Using
        Using wait As New WaitForServerLoad(TestDb.ConnectionString("Store"))
            Assert.True(wait.CheckForServerConnection(), wait.stat)
            Assert.Equal("Connected!", wait.stat)
            ' As the program's startup does: poll on the timer until the form closes itself.
            wait.Timer1.Enabled = True
            ' After 30 seconds this timer clicks Abort so that a hang cannot block the test; an
            ' Abort result then fails the assert.
            Using guard As New Timer With {.Interval = 30000}
                AddHandler guard.Tick, Sub() Ui.Click(wait, "btnAbort")
                guard.Start()
                Assert.NotEqual(DialogResult.Abort, wait.ShowDialog())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ImportWizard_MapsACsvFileAndRefusesAnUnmappedRequiredColumn()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        ' Taxable holds yes and n, which the Bit mapping is expected to turn into 1 and 0.
        IO.File.WriteAllLines(file, {"Sku,Description,Price,Taxable", "A1,""Cup, large"",2.50,yes", "B2,Plate,,n"})
        Dim refusal As String = Nothing
        Dim stayedOpen As Boolean
        Dim dt As DataTable = RunWizard(file, Sub(f)
                                                  ' The refusal arrives as a message box while Finish
                                                  ' is handled. Recording its text and returning
                                                  ' leaves the mapping step open for the second
                                                  ' attempt.
                                                  If f.Text = "Required Fields Not Mapped" Then refusal = Ui.Answer(f, DialogResult.OK) : Return
                                                  ' Finish with the required column left unmapped, then again with it mapped.
                                                  Map(f, "Description", "Description", "Price", "Price", "Taxable", "Taxable")
                                                  Ui.Click(f, "btnFinish")
                                                  ' Still visible after the first Finish shows that
                                                  ' the refusal kept the mapping step open.
                                                  stayedOpen = f.Visible
                                                  Map(f, "Item Number", "Sku")
                                                  Ui.Click(f, "btnFinish")
                                              End Sub)
        Assert.Contains("Item Number", refusal)
        Assert.True(stayedOpen)
        ' Mapped destinations come first in map-table order, followed by the unmapped ones. Cost
        ' has no source here, so its column holds DBNull.
        Assert.Equal({"ItemNumber", "Description", "Price", "Taxable", "Cost"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal("ImporterWizard_Mapped_Column", dt.Columns("ItemNumber").Caption)
        ' Price keeps its text, 2.50, while the Bit column turns yes into 1.
        Assert.Equal({"A1", "Cup, large", "2.50", "1"}, dt.Rows(0).ItemArray.Take(4).Select(Function(v) v.ToString()).ToArray())
        Assert.Equal("0", dt.Rows(1)("Taxable").ToString())
        Assert.True(IsDBNull(dt.Rows(1)("Cost")))
    End Sub

    <Fact>
    Public Sub ImportWizard_ImportsTheWorksheetPickedFromAnXlsx()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        DalFileImportTests.WriteWorkbook(file, {"Notes", "Items"}, {({({"only", ""})}).ToList(),
                                                                   ({({"Sku", "Qty"}), ({"A1", "4"}), ({"", ""}), ({"B2", "7"})}).ToList()})
        Dim sheets As String() = Nothing
        Dim dt As DataTable = RunWizard(file, Sub(f)
                                                  If TypeOf f Is ListSelector Then
                                                      Dim list As ListSelector = DirectCast(f, ListSelector)
                                                      sheets = list.Items.Cast(Of String).ToArray()
                                                      ' Index 1 is the Items sheet, the second entry in
                                                      ' the list.
                                                      list.SelectedIndex = 1
                                                      Ui.Click(f, "btnOK")
                                                      Return
                                                  End If
                                                  Map(f, "Item Number", "Sku", "Cost", "Qty")
                                                  Ui.Click(f, "btnFinish")
                                              End Sub)
        Assert.Equal({"Notes", "Items"}, sheets)
        ' Only Item Number and Cost are mapped, so they come first, followed by the unmapped
        ' destinations in map order.
        Assert.Equal({"ItemNumber", "Cost", "Description", "Price", "Taxable"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal({"A1", "B2"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("ItemNumber").ToString()).ToArray())
        Assert.Equal("7", dt.Rows(1)("Cost").ToString())
    End Sub

    ' The map 013's ImportLogic hands the wizard: property, destination column, SqlDbType name, required.
    Private Shared Function InventoryMap() As DataTable
        Dim map As New DataTable()
        map.Columns.Add("PropertyName")
        map.Columns.Add("ColumnName")
        map.Columns.Add("DataType")
        map.Columns.Add("Required", GetType(Boolean))
        map.Rows.Add("Item Number", "ItemNumber", "VarChar", True)
        map.Rows.Add("Description", "Description", "VarChar", False)
        map.Rows.Add("Price", "Price", "Decimal", False)
        map.Rows.Add("Taxable", "Taxable", "Bit", False)
        map.Rows.Add("Cost", "Cost", "Decimal", False)
        Return map
    End Function

    ' Browses to the file in the wizard, goes Next and lets mapping answer the mapping step (and the
    ' sheet picker); returns the table the wizard hands to StartImport.
    Private Shared Function RunWizard(file As String, mapping As Action(Of Form)) As DataTable
        Dim imported As DataTable = Nothing
        Using wizard As New ImportWizardMain(InventoryMap())
            ' Copies the table the wizard hands over; cancel is left False so the import proceeds.
            AddHandler wizard.StartImport, Sub(ByRef dt As DataTable, ByRef cancel As Boolean) imported = dt
            wizard.Show()
            Ui.Find(Of CheckBox)(wizard, "chkFirstRowIsHeader").Checked = True
            Ui.WhileOpen(Sub(f)
                             If f.Text = "File to Import" Then
                                 ' The file dialog is recognised by its title. Typing the path
                                 ' into its editable combo and pressing Open picks the file
                                 ' without browsing.
                                 f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                 f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                             ElseIf f IsNot wizard Then
                                 ' Every other new form goes to the caller's callback: the mapping
                                 ' step, the sheet picker and any message box.
                                 mapping(f)
                             End If
                         End Sub,
                         Sub()
                             Ui.Click(wizard, "btnFileBrowse")
                             Ui.Click(wizard, "btnNext")
                         End Sub)
            ' The wizard is expected to have hidden itself once it raised StartImport.
            Assert.False(wizard.Visible)
        End Using
        Return imported
    End Function

    ' Picks the source column of each named destination in the mapping step's grid.
    Private Shared Sub Map(f As Form, ParamArray destinationAndSource As String())
        For Each row As DataGridViewRow In Ui.Find(Of DataGridView)(f, "dgMap").Rows
            ' Arguments come in destination and source pairs, so an even index marks a destination
            ' name and the next entry is its source. Given "Item Number", "Sku", the Item Number
            ' row gets Sku as its Source; a match at an odd index is ignored.
            Dim i As Integer = Array.IndexOf(destinationAndSource, row.Cells(0).Value.ToString())
            If i >= 0 AndAlso i Mod 2 = 0 Then DirectCast(row.DataBoundItem, DataRowView).Row("Source") = destinationAndSource(i + 1)
        Next
    End Sub
End Class

' Drives shown forms the way a user would: finds their controls by name, clicks them, and answers
' the modal dialogs that open meanwhile.
Friend Module Ui
    Friend Function Find(Of T As Control)(f As Control, name As String) As T
        ' Searches nested children, and Single throws unless exactly one control has that name.
        Return DirectCast(f.Controls.Find(name, True).Single(), T)
    End Function

    Friend Sub Click(f As Control, name As String)
        Find(Of Button)(f, name).PerformClick()
    End Sub

    ' Closes a message box with the given result and returns its text.
    Friend Function Answer(f As Form, result As DialogResult) As String
        ' A message box's text is taken from its labels, joined by line feeds. Setting
        ' DialogResult closes the modal box with that result.
        Dim text As String = String.Join(vbLf, f.Controls.OfType(Of Label)().Select(Function(l) l.Text))
        f.DialogResult = result
        Return text
    End Function

    Friend Sub PumpUntil(done As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not done()
            If DateTime.Now > until Then Throw New TimeoutException()
            ' DoEvents lets pending messages, timers and background completions reach the forms
            ' between checks.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Runs body; each form that becomes visible meanwhile (modal ones included) is handed once to
    ' answer. A failure in answer closes that form and is thrown once body is done.
    Friend Sub WhileOpen(answer As Action(Of Form), body As Action)
        ' Forms already open are marked as seen, so only forms that appear during body are
        ' answered.
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim failure As Exception = Nothing
        Dim handle As Action(Of Form) = Sub(f)
                                            Try
                                                answer(f)
                                            Catch ex As Exception
                                                ' Only the first failure is kept. Closing the form
                                                ' lets a ShowDialog blocked in body return, so body
                                                ' can finish.
                                                If failure Is Nothing Then failure = ex
                                                f.Close()
                                            End Try
                                        End Sub
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' seen.Add is False for a form already handled, so each
                                       ' form is answered once. The timer keeps ticking inside
                                       ' modal loops, and BeginInvoke queues the answer on the
                                       ' loop that shows the form.
                                       If f.Visible AndAlso seen.Add(f) Then f.BeginInvoke(handle, f)
                                   Next
                               End Sub
            t.Start()
            body()
        End Using
        ' The first answer failure is rethrown as the inner exception, so an assert inside a
        ' dialog still fails the test.
        If failure IsNot Nothing Then Throw New Exception("A dialog's answer failed.", failure)
    End Sub
End Module
