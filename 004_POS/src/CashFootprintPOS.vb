' Declares part of a Windows Forms window: menu items, two custom tender buttons, and private
' fields for a transaction logic object, a pole display and a text box reference. Its Dispose
' override releases the designer component container before the base form disposes itself.
Imports POS.Transaction
Imports POS.Inventory
Imports CalteTia.Business.Hardware
Imports CalteTia.Business.DAL
Imports System.Data.SqlClient
Imports CalteTia.Business.DAL.User
Imports System.Deployment.Application
Imports CalteTia.Business.CardProcessing
Imports CalteTia.Business.CardProcessing.Forms
Imports System.ServiceModel
Imports CalteTia.Business.SocialMedia
Imports POS.Transaction.Data
Imports CalteTia.Business.Input
Imports POS.GlobalObjects
Imports POS.GlobalObjects.Classes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CashFootprintPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds designer-created components; Dispose releases it as a unit, so components added to it
    ''' need no separate cleanup.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in the class attach to these items' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents VirtualTerminalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventoryToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttributesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalPriceAdjustmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReceiveInventoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportInventoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesHistoryByCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTenderGift_Card As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents btnTenderTrade_In As POS.GlobalObjects.GuiLogic.ButtonEx
    Friend WithEvents PaymentsByTransactionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentsByTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private _TranLogic As TransactionLogic
    Private pole As PoleDisplay
    Private _lastActiveTextControl As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's disposal run even if releasing the container throws.
        Try
            ' Skips the container when it was never created, or when disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
