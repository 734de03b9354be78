Option Strict Off
Option Explicit On

Partial Public Class POS
    Inherits Global.System.Data.DataSet
    
    Partial Public Class XOutRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Actual_EBT() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Actual_EBTColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Actual_EBT' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Actual_EBTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Actual_GC() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Actual_GCColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Actual_GC' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Actual_GCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Actual_Trade() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Actual_TradeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Actual_Trade' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Actual_TradeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Actual_Total() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Actual_TotalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Actual_Total' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Actual_TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Overage_Cash() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Overage_CashColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Overage_Cash' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Overage_CashColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Overage_Check() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Overage_CheckColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Overage_Check' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Overage_CheckColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Overage_Credit() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Overage_CreditColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Overage_Credit' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Overage_CreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Overage_Total() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Overage_TotalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Overage_Total' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Overage_TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Count_Sales() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Count_SalesColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Count_Sales' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Count_SalesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Count_Credit() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Count_CreditColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Count_Credit' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Count_CreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Count_Refund() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Count_RefundColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Count_Refund' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Count_RefundColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Count_Void() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Count_VoidColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Count_Void' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Count_VoidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Count_Dicsount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Count_DicsountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Count_Dicsount' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Count_DicsountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Count_NoSale() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Count_NoSaleColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Count_NoSale' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Count_NoSaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Amount_Sales() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Amount_SalesColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Amount_Sales' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Amount_SalesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Amount_Credit() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Amount_CreditColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Amount_Credit' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Amount_CreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Amount_Refund() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Amount_RefundColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Amount_Refund' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Amount_RefundColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Amount_Void() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Amount_VoidColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Amount_Void' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Amount_VoidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Amount_Discount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Amount_DiscountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Amount_Discount' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Amount_DiscountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Tran_Amount_NoSale() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Tran_Amount_NoSaleColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tran_Amount_NoSale' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Tran_Amount_NoSaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cash_Starting() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Cash_StartingColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cash_Starting' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Cash_StartingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cash_Counted() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Cash_CountedColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cash_Counted' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Cash_CountedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Adj_Count_Add() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Adj_Count_AddColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Adj_Count_Add' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Adj_Count_AddColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Adj_Count_Remove() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Adj_Count_RemoveColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Adj_Count_Remove' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Adj_Count_RemoveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Adj_Count_CashCheck() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Adj_Count_CashCheckColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Adj_Count_CashCheck' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Adj_Count_CashCheckColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Adj_Amount_Add() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Adj_Amount_AddColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Adj_Amount_Add' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Adj_Amount_AddColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Adj_Amount_Remove() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Adj_Amount_RemoveColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Adj_Amount_Remove' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Adj_Amount_RemoveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Adj_Amount_CashCheck() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableXOut.Adj_Amount_CashCheckColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Adj_Amount_CashCheck' in table 'XOut' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableXOut.Adj_Amount_CashCheckColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTerminalDescrNull() As Boolean
            Return Me.IsNull(Me.tableXOut.TerminalDescrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTerminalDescrNull()
            Me(Me.tableXOut.TerminalDescrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsReceived_CashNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Received_CashColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetReceived_CashNull()
            Me(Me.tableXOut.Received_CashColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsReceived_CheckNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Received_CheckColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetReceived_CheckNull()
            Me(Me.tableXOut.Received_CheckColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsReceived_CreditNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Received_CreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetReceived_CreditNull()
            Me(Me.tableXOut.Received_CreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsReceived_TotalNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Received_TotalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetReceived_TotalNull()
            Me(Me.tableXOut.Received_TotalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsActual_CashNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Actual_CashColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetActual_CashNull()
            Me(Me.tableXOut.Actual_CashColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsActual_CheckNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Actual_CheckColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetActual_CheckNull()
            Me(Me.tableXOut.Actual_CheckColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsActual_CreditNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Actual_CreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetActual_CreditNull()
            Me(Me.tableXOut.Actual_CreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsActual_SCNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Actual_SCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetActual_SCNull()
            Me(Me.tableXOut.Actual_SCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsActual_EBTNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Actual_EBTColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetActual_EBTNull()
            Me(Me.tableXOut.Actual_EBTColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsActual_GCNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Actual_GCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetActual_GCNull()
            Me(Me.tableXOut.Actual_GCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsActual_TradeNull() As Boolean
            Return Me.IsNull(Me.tableXOut.Actual_TradeColumn)
        End Function
        
    End Class
    
End Class
