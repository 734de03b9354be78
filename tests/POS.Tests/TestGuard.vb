Imports System.Reflection
Imports System.Windows.Forms
Imports POS.GlobalObjects

<Assembly: TestGuard>

' Wraps every test (an assembly-wide xunit before/after attribute). All tests share the program's
' static settings (Options) and the forms the WinForms loop keeps open, and the test classes run in a
' different order each run, so:
' - after each test, Options go back to what the program starts with (a class sets what it needs in
'   its constructor or in the test itself);
' - before each test, forms an earlier test left open (after its class was disposed) are disposed,
'   so this test's dialog helpers see only its own forms;
' - a test still running after Limit has its open dialogs closed and fails, instead of waiting
'   forever on a dialog nobody answers.
<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Class TestGuardAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Private Shared ReadOnly Limit As TimeSpan = TimeSpan.FromSeconds(60)
    Private Shared ReadOnly OptionFields As FieldInfo() = GetType(Options).GetFields(BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).Where(Function(f) Not f.IsLiteral AndAlso Not f.IsInitOnly).ToArray()
    ' Taken when the first test's attribute is made, before any test class sets an option.
    Private Shared ReadOnly StartOptions As Object() = OptionFields.Select(Function(f) f.GetValue(Nothing)).ToArray()

    ' The forms open when the last test ended; those still open at the next start were left behind.
    Private Shared _leftOpen As New List(Of Form)
    Private _watchdog As Threading.Timer
    Private ReadOnly _closed As New List(Of String)

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        For Each f As Form In _leftOpen.Where(Function(x) Not x.IsDisposed)
            Try
                f.Dispose()
            Catch ex As Exception
                ' Its handle is already gone.
            End Try
        Next
        _closed.Clear()
        _watchdog = New Threading.Timer(Sub() CloseAll(), Nothing, Limit, TimeSpan.FromSeconds(10))
    End Sub

    Public Overrides Sub After(methodUnderTest As MethodInfo)
        _watchdog.Dispose()
        For i As Integer = 0 To OptionFields.Length - 1
            Dim value As Object = StartOptions(i)
            If TypeOf value Is Dictionary(Of String, Boolean) Then value = New Dictionary(Of String, Boolean)(DirectCast(value, Dictionary(Of String, Boolean)))
            OptionFields(i).SetValue(Nothing, value)
        Next
        _leftOpen = Application.OpenForms.Cast(Of Form)().ToList()
        SyncLock _closed
            If _closed.Count > 0 Then Throw New TimeoutException(String.Format("Still running after {0} s; closed the open dialogs: {1}", Limit.TotalSeconds, String.Join(" / ", _closed)))
        End SyncLock
    End Sub

    ' Closes every open form on its own thread and notes what each showed.
    Private Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            Dim close As MethodInvoker = Sub()
                                             SyncLock _closed
                                                 _closed.Add(f.GetType().Name & " """ & String.Join(" ", {f.Text}.Concat(f.Controls.OfType(Of Label)().Select(Function(l) l.Text))) & """")
                                             End SyncLock
                                             f.DialogResult = DialogResult.Cancel
                                             f.Close()
                                         End Sub
            Try
                f.BeginInvoke(close)
            Catch ex As Exception
                ' Already closed, or its handle is gone.
            End Try
        Next
    End Sub
End Class
