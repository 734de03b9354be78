' Replaces the [Title] placeholder in the form caption with the application title when the form
' loads.
Option Strict On
Option Explicit On

Imports CalteTia.Business.DAL

Namespace Forms
Public Class InventoryReportSetup
    Private Sub InventoryReportSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text.Replace("[Title]", My.Application.Info.Title)
    End Sub

    Private Sub btnCreateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateReport.Click

    End Sub
End Class
End Namespace
