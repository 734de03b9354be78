''' <summary>
''' Reports a failed data call and returns, so the caller can go on to return its own failure value
''' (Nothing, 0 or False). It never rethrows.
''' </summary>
Public Class ExceptionHandler
    Public Shared Sub HandleDataException(ByRef ex As Exception)
        Trace.WriteLine(ex.ToString(), "POS Data Error")
        MessageBoxEx.Show(ex.Message, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error, ex)
    End Sub
End Class
