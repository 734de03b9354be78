' Declares, inside the POS typed DataSet, event-argument classes that pair one typed row with the
' DataRowAction applied to it, plus a matching delegate type for each, so handlers receive typed
' rows rather than plain DataRows. Each argument class keeps the row and action in private fields
' and exposes them only through read-only properties. The classes with constructors here fill both
' fields once, and no shown code changes them afterwards.
Option Strict Off
Option Explicit On

Imports System.Diagnostics

Partial Public Class POS
    Inherits DataSet

    Partial Class dtUserRowChangeEvent
        Inherits System.EventArgs

        ''' <summary>
        ''' The row the change applies to, returned by Row.
        ''' </summary>
        Private eventRow As dtUserRow

        ''' <summary>
        ''' The kind of change, such as Add, Change or Delete, returned by Action.
        ''' </summary>
        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' DebuggerNonUserCodeAttribute marks this accessor as non-user code, so the debugger steps
        ''' over it when only user code is being debugged.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Row() As dtUserRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Read-only, so a handler cannot alter which change is being reported.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Partial Public Class dtCustomerRowChangeEvent
        Inherits System.EventArgs

        Private eventRow As dtCustomerRow

        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' Stores both values exactly as given; a Nothing row is accepted without a check.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New(ByVal row As dtCustomerRow, ByVal action As System.Data.DataRowAction)
            ' Runs the EventArgs base constructor before the fields are set.
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Row() As dtCustomerRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Partial Public Class XOutRowChangeEvent
        Inherits System.EventArgs

        ''' <summary>
        ''' Has the same row-plus-action shape as the other argument classes, typed to XOutRow.
        ''' </summary>
        Private eventRow As XOutRow
        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' Fills both fields in one step, so Row and Action always describe the same change.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New(ByVal row As XOutRow, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Row() As XOutRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Partial Public Class PaymentReportRowChangeEvent
        Inherits System.EventArgs

        ''' <summary>
        ''' Typed to PaymentReportRow, so payment report handlers can read its columns without
        ''' casting.
        ''' </summary>
        Private eventRow As PaymentReportRow

        Private eventAction As System.Data.DataRowAction

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New(ByVal row As PaymentReportRow, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Row() As PaymentReportRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for XOut row events: sender is the object raising the event, and e carries
    ''' the typed row and action.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Delegate Sub XOutRowChangeEventHandler(ByVal sender As Object, ByVal e As XOutRowChangeEvent)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Delegate Sub dtCustomerRowChangeEventHandler(ByVal sender As Object, ByVal e As dtCustomerRowChangeEvent)

    ''' <summary>
    ''' dtUser handlers receive a dtUserRowChangeEvent and read its row and action through Row and
    ''' Action.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Delegate Sub dtUserRowChangeEventHandler(ByVal sender As Object, ByVal e As dtUserRowChangeEvent)

    ''' <summary>
    ''' The last of four delegates, one per argument class above, so each event type has its own
    ''' strongly typed handler signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Delegate Sub PaymentReportRowChangeEventHandler(ByVal sender As Object, ByVal e As PaymentReportRowChangeEvent)


End Class
