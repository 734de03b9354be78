' Builds the typed POS DataSet and its typed tables. The DataSet constructor runs InitClass
' between BeginInit and EndInit. InitClass creates the dtUser, dtCustomer, XOut and PaymentReport
' tables, adds them to Tables and keeps each one in a field, and the read-only properties return
' those same instances. XOutDataTable and dtUserDataTable cache each of their columns in a field
' that InitVars fills by looking the column up by name. The serialization constructor and Clone
' both call InitVars, so their column properties point at the columns they actually hold. The row
' indexers cast untyped rows to the typed row classes, and GetSchemaSerializable rebuilds the
' DataSet's schema by writing it to memory and reading it back.
Option Strict Off
Option Explicit On

' The parts of the typed DataSet POS that its generated files (POS.vb, POS.Designer.vb, POS.2.vb,
' POS.2.Designer.vb, POS.3.Designer.vb, POSDataSet.Designer.vb) lack, in the same generated style:
' the DataSet body, the XOut and dtUser table members, PaymentReportRow and the dtUser event ctor.
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("POS")>  _
Partial Public Class POS

    ''' <summary>
    ''' Each table field is assigned once in InitClass and is the same object that sits in Tables,
    ''' so rows added through the property and rows reached through Tables are the same rows.
    ''' </summary>
    Private tabledtUser As dtUserDataTable

    Private tabledtCustomer As dtCustomerDataTable

    Private tableXOut As XOutDataTable

    Private tablePaymentReport As PaymentReportDataTable

    ''' <summary>
    ''' InitClass runs while the DataSet is marked as initializing, and EndInit closes that phase
    ''' once all four tables have been added.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Returns the instance InitClass created rather than a new table on each call, so every caller
    ''' shares one table and its rows.
    ''' </summary>
    Public ReadOnly Property dtUser() As dtUserDataTable
        Get
            Return Me.tabledtUser
        End Get
    End Property

    Public ReadOnly Property dtCustomer() As dtCustomerDataTable
        Get
            Return Me.tabledtCustomer
        End Get
    End Property

    ''' <summary>
    ''' XOut is the table the X-Out report reads; it is handed in through the DataSet rather than
    ''' filled by a stored procedure.
    ''' </summary>
    Public ReadOnly Property XOut() As XOutDataTable
        Get
            Return Me.tableXOut
        End Get
    End Property

    Public ReadOnly Property PaymentReport() As PaymentReportDataTable
        Get
            Return Me.tablePaymentReport
        End Get
    End Property

    ''' <summary>
    ''' The order of the Tables.Add calls sets each table's index: dtUser is Tables(0), dtCustomer
    ''' 1, XOut 2 and PaymentReport 3, so any code that reads tables by position depends on this
    ''' order.
    ''' </summary>
    Private Sub InitClass()
        ' DataSetName matches the name in the XmlRoot attribute on the class; keep the two in step
        ' so XML written by the DataSet and by the XML serializer share a root name.
        Me.DataSetName = "POS"
        ' This namespace is written into the schema and XML that the DataSet produces, so it must
        ' agree with any XML the DataSet later reads.
        Me.Namespace = "http://tempuri.org/POS.xsd"
        Me.tabledtUser = New dtUserDataTable()
        MyBase.Tables.Add(Me.tabledtUser)
        Me.tabledtCustomer = New dtCustomerDataTable()
        MyBase.Tables.Add(Me.tabledtCustomer)
        Me.tableXOut = New XOutDataTable()
        MyBase.Tables.Add(Me.tableXOut)
        Me.tablePaymentReport = New PaymentReportDataTable()
        MyBase.Tables.Add(Me.tablePaymentReport)
    End Sub

    ''' <summary>
    ''' Writes the schema with WriteXmlSchema into a MemoryStream and parses it back with
    ''' XmlSchema.Read. A Nothing encoding makes XmlTextWriter write UTF-8, and a Nothing validation
    ''' handler makes schema errors throw XmlSchemaException instead of being passed over.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinds the stream after writing; without this the reader would start at the end of the
        ' stream and find no schema to read.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    Partial Public Class XOutDataTable
        ''' <summary>
        ''' Cached column references, one per XOut column, filled by InitVars. Each stays Nothing
        ''' until InitVars finds a column of that exact name.
        ''' </summary>
        Private columnTerminalDescr As Global.System.Data.DataColumn
        Private columnReceived_Cash As Global.System.Data.DataColumn
        Private columnReceived_Check As Global.System.Data.DataColumn
        Private columnReceived_Credit As Global.System.Data.DataColumn
        Private columnReceived_Total As Global.System.Data.DataColumn
        Private columnActual_Cash As Global.System.Data.DataColumn
        Private columnActual_Check As Global.System.Data.DataColumn
        Private columnActual_Credit As Global.System.Data.DataColumn
        Private columnActual_SC As Global.System.Data.DataColumn
        Private columnActual_EBT As Global.System.Data.DataColumn
        Private columnActual_GC As Global.System.Data.DataColumn
        Private columnActual_Trade As Global.System.Data.DataColumn
        Private columnActual_Total As Global.System.Data.DataColumn
        Private columnOverage_Cash As Global.System.Data.DataColumn
        Private columnOverage_Check As Global.System.Data.DataColumn
        Private columnOverage_Credit As Global.System.Data.DataColumn
        Private columnOverage_Total As Global.System.Data.DataColumn
        Private columnTran_Count_Sales As Global.System.Data.DataColumn
        Private columnTran_Count_Credit As Global.System.Data.DataColumn
        Private columnTran_Count_Refund As Global.System.Data.DataColumn
        Private columnTran_Count_Void As Global.System.Data.DataColumn
        Private columnTran_Count_Dicsount As Global.System.Data.DataColumn
        Private columnTran_Count_NoSale As Global.System.Data.DataColumn
        Private columnTran_Amount_Sales As Global.System.Data.DataColumn
        Private columnTran_Amount_Credit As Global.System.Data.DataColumn
        Private columnTran_Amount_Refund As Global.System.Data.DataColumn
        Private columnTran_Amount_Void As Global.System.Data.DataColumn
        Private columnTran_Amount_Discount As Global.System.Data.DataColumn
        Private columnTran_Amount_NoSale As Global.System.Data.DataColumn
        Private columnCash_Starting As Global.System.Data.DataColumn
        Private columnCash_Counted As Global.System.Data.DataColumn
        Private columnAdj_Count_Add As Global.System.Data.DataColumn
        Private columnAdj_Count_Remove As Global.System.Data.DataColumn
        Private columnAdj_Count_CashCheck As Global.System.Data.DataColumn
        Private columnAdj_Amount_Add As Global.System.Data.DataColumn
        Private columnAdj_Amount_Remove As Global.System.Data.DataColumn
        Private columnAdj_Amount_CashCheck As Global.System.Data.DataColumn

        ''' <summary>
        ''' Sets TableName to "XOut" before InitClass runs, so the table is named from the start of
        ''' initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "XOut"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies only the table name, namespace, prefix and minimum capacity from the given table.
        ''' It copies no columns or rows and does not call InitVars, so the column properties return
        ''' Nothing until InitVars runs.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, and InitVars then
        ''' points the cached fields at those restored columns by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Returns the cached field rather than looking the column up, so it stays Nothing if
        ''' InitVars found no column of that name.
        ''' </summary>
        Public ReadOnly Property TerminalDescrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTerminalDescr
            End Get
        End Property

        Public ReadOnly Property Received_CashColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceived_Cash
            End Get
        End Property

        Public ReadOnly Property Received_CheckColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceived_Check
            End Get
        End Property

        Public ReadOnly Property Received_CreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceived_Credit
            End Get
        End Property

        Public ReadOnly Property Received_TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceived_Total
            End Get
        End Property

        Public ReadOnly Property Actual_CashColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_Cash
            End Get
        End Property

        Public ReadOnly Property Actual_CheckColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_Check
            End Get
        End Property

        Public ReadOnly Property Actual_CreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_Credit
            End Get
        End Property

        Public ReadOnly Property Actual_SCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_SC
            End Get
        End Property

        Public ReadOnly Property Actual_EBTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_EBT
            End Get
        End Property

        Public ReadOnly Property Actual_GCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_GC
            End Get
        End Property

        Public ReadOnly Property Actual_TradeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_Trade
            End Get
        End Property

        Public ReadOnly Property Actual_TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActual_Total
            End Get
        End Property

        Public ReadOnly Property Overage_CashColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOverage_Cash
            End Get
        End Property

        Public ReadOnly Property Overage_CheckColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOverage_Check
            End Get
        End Property

        Public ReadOnly Property Overage_CreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOverage_Credit
            End Get
        End Property

        Public ReadOnly Property Overage_TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOverage_Total
            End Get
        End Property

        Public ReadOnly Property Tran_Count_SalesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Count_Sales
            End Get
        End Property

        Public ReadOnly Property Tran_Count_CreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Count_Credit
            End Get
        End Property

        Public ReadOnly Property Tran_Count_RefundColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Count_Refund
            End Get
        End Property

        Public ReadOnly Property Tran_Count_VoidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Count_Void
            End Get
        End Property

        ''' <summary>
        ''' The property and its column name keep the spelling Dicsount, while the matching amount
        ''' column is spelled Discount.
        ''' </summary>
        Public ReadOnly Property Tran_Count_DicsountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Count_Dicsount
            End Get
        End Property

        Public ReadOnly Property Tran_Count_NoSaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Count_NoSale
            End Get
        End Property

        Public ReadOnly Property Tran_Amount_SalesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Amount_Sales
            End Get
        End Property

        Public ReadOnly Property Tran_Amount_CreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Amount_Credit
            End Get
        End Property

        Public ReadOnly Property Tran_Amount_RefundColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Amount_Refund
            End Get
        End Property

        Public ReadOnly Property Tran_Amount_VoidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Amount_Void
            End Get
        End Property

        Public ReadOnly Property Tran_Amount_DiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Amount_Discount
            End Get
        End Property

        Public ReadOnly Property Tran_Amount_NoSaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTran_Amount_NoSale
            End Get
        End Property

        ''' <summary>
        ''' Cash_Starting and Cash_Counted are read from the same row as the tender columns.
        ''' </summary>
        Public ReadOnly Property Cash_StartingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCash_Starting
            End Get
        End Property

        Public ReadOnly Property Cash_CountedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCash_Counted
            End Get
        End Property

        Public ReadOnly Property Adj_Count_AddColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdj_Count_Add
            End Get
        End Property

        Public ReadOnly Property Adj_Count_RemoveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdj_Count_Remove
            End Get
        End Property

        Public ReadOnly Property Adj_Count_CashCheckColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdj_Count_CashCheck
            End Get
        End Property

        Public ReadOnly Property Adj_Amount_AddColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdj_Amount_Add
            End Get
        End Property

        Public ReadOnly Property Adj_Amount_RemoveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdj_Amount_Remove
            End Get
        End Property

        Public ReadOnly Property Adj_Amount_CashCheckColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdj_Amount_CashCheck
            End Get
        End Property

        ''' <summary>
        ''' Browsable(False) hides Count from property grids. The value is Rows.Count, which still
        ''' includes rows marked Deleted until AcceptChanges removes them.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The index must lie between 0 and Count - 1, otherwise the Rows indexer throws. The cast
        ''' throws InvalidCastException if the row at that index is not an XOutRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As XOutRow
            Get
                Return CType(Me.Rows(index),XOutRow)
            End Get
        End Property

        Public Event XOutRowChanging As XOutRowChangeEventHandler

        Public Event XOutRowChanged As XOutRowChangeEventHandler

        Public Event XOutRowDeleting As XOutRowChangeEventHandler

        Public Event XOutRowDeleted As XOutRowChangeEventHandler

        ''' <summary>
        ''' DataRowCollection.Add throws ArgumentException if the row already belongs to this table
        ''' or to another table, so pass a row made by this table that has not been added yet.
        ''' </summary>
        Public Overloads Sub AddXOutRow(ByVal row As XOutRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' MyBase.Clone copies the schema into a table made by CreateInstance, which is why the
        ''' cast to XOutDataTable succeeds. InitVars then binds the clone's cached fields to the
        ''' clone's own columns; without it they would stay Nothing.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As XOutDataTable = CType(MyBase.Clone,XOutDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' DataTable.Clone and Copy call this to create the new table, so copies stay XOutDataTable
        ''' instances rather than plain DataTables.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New XOutDataTable()
        End Function

        ''' <summary>
        ''' Looks up each column by name; a name that does not match leaves its field Nothing
        ''' without throwing, and the error only shows later when that column property is used.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnTerminalDescr = MyBase.Columns("TerminalDescr")
            Me.columnReceived_Cash = MyBase.Columns("Received_Cash")
            Me.columnReceived_Check = MyBase.Columns("Received_Check")
            Me.columnReceived_Credit = MyBase.Columns("Received_Credit")
            Me.columnReceived_Total = MyBase.Columns("Received_Total")
            Me.columnActual_Cash = MyBase.Columns("Actual_Cash")
            Me.columnActual_Check = MyBase.Columns("Actual_Check")
            Me.columnActual_Credit = MyBase.Columns("Actual_Credit")
            Me.columnActual_SC = MyBase.Columns("Actual_SC")
            Me.columnActual_EBT = MyBase.Columns("Actual_EBT")
            Me.columnActual_GC = MyBase.Columns("Actual_GC")
            Me.columnActual_Trade = MyBase.Columns("Actual_Trade")
            Me.columnActual_Total = MyBase.Columns("Actual_Total")
            Me.columnOverage_Cash = MyBase.Columns("Overage_Cash")
            Me.columnOverage_Check = MyBase.Columns("Overage_Check")
            Me.columnOverage_Credit = MyBase.Columns("Overage_Credit")
            Me.columnOverage_Total = MyBase.Columns("Overage_Total")
            Me.columnTran_Count_Sales = MyBase.Columns("Tran_Count_Sales")
            Me.columnTran_Count_Credit = MyBase.Columns("Tran_Count_Credit")
            Me.columnTran_Count_Refund = MyBase.Columns("Tran_Count_Refund")
            Me.columnTran_Count_Void = MyBase.Columns("Tran_Count_Void")
            ' The lookup uses the name spelled exactly Tran_Count_Dicsount, so any column supplied
            ' to this table must carry that spelling for the field to be found.
            Me.columnTran_Count_Dicsount = MyBase.Columns("Tran_Count_Dicsount")
            Me.columnTran_Count_NoSale = MyBase.Columns("Tran_Count_NoSale")
            Me.columnTran_Amount_Sales = MyBase.Columns("Tran_Amount_Sales")
            Me.columnTran_Amount_Credit = MyBase.Columns("Tran_Amount_Credit")
            Me.columnTran_Amount_Refund = MyBase.Columns("Tran_Amount_Refund")
            Me.columnTran_Amount_Void = MyBase.Columns("Tran_Amount_Void")
            Me.columnTran_Amount_Discount = MyBase.Columns("Tran_Amount_Discount")
            Me.columnTran_Amount_NoSale = MyBase.Columns("Tran_Amount_NoSale")
            Me.columnCash_Starting = MyBase.Columns("Cash_Starting")
            Me.columnCash_Counted = MyBase.Columns("Cash_Counted")
            Me.columnAdj_Count_Add = MyBase.Columns("Adj_Count_Add")
            Me.columnAdj_Count_Remove = MyBase.Columns("Adj_Count_Remove")
            Me.columnAdj_Count_CashCheck = MyBase.Columns("Adj_Count_CashCheck")
            Me.columnAdj_Amount_Add = MyBase.Columns("Adj_Amount_Add")
            Me.columnAdj_Amount_Remove = MyBase.Columns("Adj_Amount_Remove")
            Me.columnAdj_Amount_CashCheck = MyBase.Columns("Adj_Amount_CashCheck")
        End Sub
    End Class

    Partial Public Class dtUserDataTable
        ''' <summary>
        ''' Names the table "dtUser" before InitClass, in the same order as the XOut constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtUser"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies only table metadata from the given table, with no columns, no rows and no
        ''' InitVars call, so the column properties return Nothing until InitVars runs.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Columns come back from the serialized data, and InitVars rebinds the cached fields to
        ''' them by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Returns the field that InitVars set, which is Nothing when no column named UserId
        ''' exists.
        ''' </summary>
        Public ReadOnly Property UserIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserId
            End Get
        End Property

        Public ReadOnly Property BusinessIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessId
            End Get
        End Property

        Public ReadOnly Property UserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserName
            End Get
        End Property

        Public ReadOnly Property FirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirstName
            End Get
        End Property

        Public ReadOnly Property LastNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLastName
            End Get
        End Property

        Public ReadOnly Property Phone1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhone1
            End Get
        End Property

        Public ReadOnly Property EnteredByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEnteredBy
            End Get
        End Property

        Public ReadOnly Property DateEnteredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateEntered
            End Get
        End Property

        Public ReadOnly Property ModifiedByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModifiedBy
            End Get
        End Property

        Public ReadOnly Property DateModifiedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateModified
            End Get
        End Property

        Public ReadOnly Property ActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActive
            End Get
        End Property

        ''' <summary>
        ''' The three LastLogin columns follow the same rule: each is only as reliable as the name
        ''' lookup in InitVars.
        ''' </summary>
        Public ReadOnly Property LastLoginDateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLastLoginDateTime
            End Get
        End Property

        Public ReadOnly Property LastLoginTerminalIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLastLoginTerminalId
            End Get
        End Property

        Public ReadOnly Property LastLoginTerminalDescrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLastLoginTerminalDescr
            End Get
        End Property

        ''' <summary>
        ''' Counts every row in Rows, including rows marked Deleted but not yet accepted.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Throws when the index is outside 0 to Count - 1, and throws InvalidCastException if a
        ''' stored row is not a dtUserRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtUserRow
            Get
                Return CType(Me.Rows(index),dtUserRow)
            End Get
        End Property

        Public Event dtUserRowChanging As dtUserRowChangeEventHandler

        Public Event dtUserRowChanged As dtUserRowChangeEventHandler

        Public Event dtUserRowDeleting As dtUserRowChangeEventHandler

        Public Event dtUserRowDeleted As dtUserRowChangeEventHandler

        ''' <summary>
        ''' Adding a row that is already in this table or in another table throws ArgumentException,
        ''' so rows should come from this table and be added once.
        ''' </summary>
        Public Overloads Sub AdddtUserRow(ByVal row As dtUserRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' InitVars runs after the base Clone so the clone's fields point at its own columns and
        ''' not at this table's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtUserDataTable = CType(MyBase.Clone,dtUserDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Lets DataTable.Clone and Copy produce a dtUserDataTable rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtUserDataTable()
        End Function

        ''' <summary>
        ''' Binds each cached field to the column of the same name. Fields whose column is not
        ''' present stay Nothing, and nothing reports it here.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnUserId = MyBase.Columns("UserId")
            Me.columnBusinessId = MyBase.Columns("BusinessId")
            Me.columnUserName = MyBase.Columns("UserName")
            Me.columnFirstName = MyBase.Columns("FirstName")
            Me.columnLastName = MyBase.Columns("LastName")
            Me.columnPhone1 = MyBase.Columns("Phone1")
            Me.columnEnteredBy = MyBase.Columns("EnteredBy")
            Me.columnDateEntered = MyBase.Columns("DateEntered")
            Me.columnModifiedBy = MyBase.Columns("ModifiedBy")
            Me.columnDateModified = MyBase.Columns("DateModified")
            Me.columnActive = MyBase.Columns("Active")
            Me.columnLastLoginDateTime = MyBase.Columns("LastLoginDateTime")
            Me.columnLastLoginTerminalId = MyBase.Columns("LastLoginTerminalId")
            Me.columnLastLoginTerminalDescr = MyBase.Columns("LastLoginTerminalDescr")
        End Sub
    End Class

    ''' <summary>
    ''' Typed row for the PaymentReport table. It holds only a reference to its owning table and
    ''' adds no column accessors.
    ''' </summary>
    Public Class PaymentReportRow
        Inherits Global.System.Data.DataRow

        Private tablePaymentReport As PaymentReportDataTable

        ''' <summary>
        ''' Friend plus a DataRowBuilder argument mean the row is created through the table's row
        ''' creation, not with New by callers.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast throws InvalidCastException if a builder ever creates this row for a table
            ' that is not a PaymentReportDataTable.
            Me.tablePaymentReport = CType(Me.Table, PaymentReportDataTable)
        End Sub
    End Class

    Partial Class dtUserRowChangeEvent

        ''' <summary>
        ''' Stores the row and the DataRowAction that handlers of the dtUser change events read.
        ''' </summary>
        Public Sub New(ByVal row As dtUserRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub
    End Class

End Class
