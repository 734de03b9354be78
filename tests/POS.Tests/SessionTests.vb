' Opens a session in a new store, ends it, and checks that a second end fails and that the closed
' row names the same user as opener and closer.
Imports POS.GlobalObjects
Imports POS.Session.Data

' 021: the store session begun and ended as the main form does (OpenSession, close store).
<Collection("Database")>
Public Class SessionTests

    <Fact>
    Public Sub Session_BeginsAndEnds()
        Maintenance.UseNewStore("session")
        Dim logic As New SessionLogic
        ' The assertions below show that SelectSession(False) lists only sessions without a close
        ' date, while True lists them all.
        Assert.Equal(0, logic.SelectSession(False).Rows.Count)
        Dim id As Integer = logic.InsertBeginSession()
        Assert.NotEqual(0, id)
        Dim open As DataTable = logic.SelectSession(False)
        Assert.Equal(id, Integer.Parse(open.Rows(0)("SessionId").ToString()))
        Assert.Equal(DBNull.Value, open.Rows(0)("DateClosed"))

        Assert.True(logic.UpdateEndSession(id))
        Assert.Equal(0, logic.SelectSession(False).Rows.Count)
        ' A second end returns False, so only an open session can be ended.
        Assert.False(logic.UpdateEndSession(id))
        Dim all As DataRow = logic.SelectSession(True).Rows.Cast(Of DataRow)().Single()
        Assert.IsType(Of DateTime)(all("DateClosed"))
        Assert.Equal(all("OpenedBy").ToString(), all("ClosedBy").ToString())
        Assert.NotEqual("", all("ClosedBy").ToString())
    End Sub
End Class
