' Defines two typed DataTable classes inside the POS DataSet: a user table whose columns all hold
' strings, and a customer table whose columns hold Long, Decimal, Date and Boolean values. Each
' table creates its columns in InitClass, keeps them in private fields, and exposes them through
' read-only properties; InitVars reattaches those fields by column name after a clone or
' deserialization. NewRow goes through NewRowFromBuilder, so each row is the table's typed row
' class. The base row events are passed on as typed events only when a handler is attached.
' GetTypedTableSchema describes a table for XML serialization and adds the POS schema to the
' caller's schema set at most once.
Option Strict Off
Option Explicit On

Partial Public Class POS
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtUserDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtUserRow)
        
        ''' <summary>
        ''' These fields hold the columns that InitClass creates and adds to the table, one field
        ''' per column; InitClass is the only code shown that assigns them.
        ''' </summary>
        Private columnUserId As Global.System.Data.DataColumn
        
        Private columnBusinessId As Global.System.Data.DataColumn
        
        Private columnUserName As Global.System.Data.DataColumn
        
        Private columnFirstName As Global.System.Data.DataColumn
        
        Private columnLastName As Global.System.Data.DataColumn
        
        Private columnPhone1 As Global.System.Data.DataColumn
        
        Private columnEnteredBy As Global.System.Data.DataColumn
        
        Private columnDateEntered As Global.System.Data.DataColumn
        
        Private columnModifiedBy As Global.System.Data.DataColumn
        
        Private columnDateModified As Global.System.Data.DataColumn
        
        Private columnActive As Global.System.Data.DataColumn
        
        Private columnLastLoginDateTime As Global.System.Data.DataColumn
        
        Private columnLastLoginTerminalId As Global.System.Data.DataColumn
        
        Private columnLastLoginTerminalDescr As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds the fourteen user columns, each with MappingType.Element, so each is written as a
        ''' child element when the table is written as XML.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' Every column is typed String, including DateEntered, DateModified, LastLoginDateTime
            ' and Active, so those values are stored as text, and sorting or filtering on them
            ' compares characters rather than dates or flags.
            Me.columnUserId = New Global.System.Data.DataColumn("UserId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            ' The order of these Columns.Add calls sets each column's ordinal, which ItemArray and
            ' positional indexing depend on.
            MyBase.Columns.Add(Me.columnUserId)
            Me.columnBusinessId = New Global.System.Data.DataColumn("BusinessId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBusinessId)
            Me.columnUserName = New Global.System.Data.DataColumn("UserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserName)
            Me.columnFirstName = New Global.System.Data.DataColumn("FirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirstName)
            Me.columnLastName = New Global.System.Data.DataColumn("LastName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastName)
            Me.columnPhone1 = New Global.System.Data.DataColumn("Phone1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhone1)
            Me.columnEnteredBy = New Global.System.Data.DataColumn("EnteredBy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnteredBy)
            Me.columnDateEntered = New Global.System.Data.DataColumn("DateEntered", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateEntered)
            Me.columnModifiedBy = New Global.System.Data.DataColumn("ModifiedBy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModifiedBy)
            Me.columnDateModified = New Global.System.Data.DataColumn("DateModified", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateModified)
            Me.columnActive = New Global.System.Data.DataColumn("Active", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActive)
            Me.columnLastLoginDateTime = New Global.System.Data.DataColumn("LastLoginDateTime", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastLoginDateTime)
            Me.columnLastLoginTerminalId = New Global.System.Data.DataColumn("LastLoginTerminalId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastLoginTerminalId)
            Me.columnLastLoginTerminalDescr = New Global.System.Data.DataColumn("LastLoginTerminalDescr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastLoginTerminalDescr)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewdtUserRow() As dtUserRow
            ' NewRow passes through NewRowFromBuilder below, so the object is already a dtUserRow
            ' and the cast succeeds; the row stays detached until it is added to Rows.
            Return CType(Me.NewRow,dtUserRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base DataTable calls this whenever it creates a row, so each row this table
            ' holds is a dtUserRow.
            Return New dtUserRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Tells the base class which row type to use when it builds row arrays, such as those
            ' returned by Select.
            Return GetType(dtUserRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handler runs first, so RowChanged subscribers see the change before the
            ' typed event fires.
            MyBase.OnRowChanged(e)
            ' dtUserRowChangedEvent is the hidden delegate field behind the dtUserRowChanged
            ' event; testing it avoids building the wrapper arguments when nobody is listening.
            If (Not (Me.dtUserRowChangedEvent) Is Nothing) Then
                ' The cast holds because NewRowFromBuilder creates only dtUserRow objects;
                ' e.Action (Add, Change, Commit and so on) passes through unchanged.
                RaiseEvent dtUserRowChanged(Me, New dtUserRowChangeEvent(CType(e.Row,dtUserRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Changing fires before the change is applied, so a handler can throw to reject it;
            ' base subscribers again run first.
            MyBase.OnRowChanging(e)
            If (Not (Me.dtUserRowChangingEvent) Is Nothing) Then
                RaiseEvent dtUserRowChanging(Me, New dtUserRowChangeEvent(CType(e.Row,dtUserRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Raised after the row is marked Deleted; reading its current values then throws, so
            ' handlers must read DataRowVersion.Original.
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtUserRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtUserRowDeleted(Me, New dtUserRowChangeEvent(CType(e.Row,dtUserRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Raised before the delete is applied, while the row's current values can still be
            ' read.
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtUserRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtUserRowDeleting(Me, New dtUserRowChangeEvent(CType(e.Row,dtUserRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovedtUserRow(ByVal row As dtUserRow)
            ' Rows.Remove detaches the row at once instead of marking it Deleted, so no pending
            ' delete is left for a later update of the data source; calling Delete on the row
            ' keeps one.
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Supplies the XML schema type used when this table is serialized on its own. The type is
        ''' a sequence of any elements from the XML Schema namespace followed by a diffgram, marked
        ''' with fixed namespace and tableTypeName attributes. The full POS schema is placed in the
        ''' caller's set xs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            ' A new POS instance is created only to read its Namespace and its serializable
            ' schema; it carries no data.
            Dim ds As POS = New POS
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs 0 with MaxOccurs Decimal.MaxValue allows any number of schema elements,
            ' including none.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' The diffgram part must appear once (MinOccurs 1, with MaxOccurs left at its default
            ' of 1); Lax processing validates elements only where a matching schema is known.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            ' These fixed values let a reader tell which DataSet namespace and table type the
            ' serialized content belongs to.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "dtUserDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The set may already hold schemas for this target namespace, for example when several
            ' tables of the same DataSet are serialized; the byte comparison below keeps an
            ' identical schema from being added twice.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' dsSchema is written once to s1. Each candidate is rewritten into s2, which
                    ' SetLength(0) empties first so that a shorter schema leaves no trailing bytes
                    ' from the previous one.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Unequal lengths rule out a match without reading any bytes. For example,
                        ' if both are 900 bytes long and differ at the 41st byte, the loop stops
                        ' with s1.Position at 41 because ReadByte has already moved past that
                        ' byte. The end check then fails, and the next candidate is tried.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The loop body is empty: the condition both advances and compares,
                            ' and it stops at the first differing byte or at the end of s1.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 means every byte matched, so the stored
                            ' schema is reused and dsSchema is not added.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both streams whether the method returns from inside
                    ' the loop or throws.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace is new to the set or no stored schema for it is
            ' byte-identical; stored schemas that did not match stay in the set.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class dtCustomerDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtCustomerRow)
        
        ''' <summary>
        ''' One field per column created in InitClass. InitVars reassigns each field by column name,
        ''' so a field and the name InitVars looks up for it must stay paired.
        ''' </summary>
        Private columnCustomerId As Global.System.Data.DataColumn
        
        Private columnBusinessId As Global.System.Data.DataColumn
        
        Private columnCustomerName As Global.System.Data.DataColumn
        
        Private columnCustomerNumber As Global.System.Data.DataColumn
        
        Private columnCompanyName As Global.System.Data.DataColumn
        
        Private columnStoreCreditBalance As Global.System.Data.DataColumn
        
        Private columnAddress1 As Global.System.Data.DataColumn
        
        Private columnAddress2 As Global.System.Data.DataColumn
        
        Private columnCity As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Holds the column whose name includes the square brackets, "[State]" rather than "State",
        ''' so any lookup by name must use the bracketed form.
        ''' </summary>
        Private _column_State_ As Global.System.Data.DataColumn
        
        Private columnPostalCode As Global.System.Data.DataColumn
        
        Private columnPhone1 As Global.System.Data.DataColumn
        
        Private columnPhone2 As Global.System.Data.DataColumn
        
        Private columnEmail As Global.System.Data.DataColumn
        
        Private columnEnteredBy As Global.System.Data.DataColumn
        
        Private columnDateEntered As Global.System.Data.DataColumn
        
        Private columnModifiedBy As Global.System.Data.DataColumn
        
        Private columnDateModified As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Holds the column named "[Active]", brackets included, which is the name InitVars looks
        ''' up.
        ''' </summary>
        Private _column_Active_ As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            ' TableName "dtCustomer" is also the element name used when the table is written as
            ' XML; BeginInit and EndInit mark InitClass as a single initialization step.
            MyBase.New
            Me.TableName = "dtCustomer"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            ' Copies table-level settings from another DataTable, but not its columns or rows.
            ' table.DataSet must not be Nothing, because each setting is compared against the
            ' DataSet's value.
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source overrides its
            ' DataSet's value; otherwise this table keeps inheriting them from whichever DataSet
            ' it joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their name strings, such as "en-US" against "fr-FR".
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are always copied, whatever the DataSet holds.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The base constructor restores columns and rows from the serialized data. InitClass
            ' does not run on this path, so InitVars must point the column fields at the restored
            ' columns.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Each Column property returns the field set by InitClass or InitVars; the field is
        ''' Nothing if InitVars found no column with that name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CustomerIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCustomerId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property BusinessIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CustomerNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCustomerName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CustomerNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCustomerNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property StoreCreditBalanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStoreCreditBalance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Address1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Address2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCity
            End Get
        End Property
        
        ''' <summary>
        ''' Exposes the column named "[State]".
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property __State_Column() As Global.System.Data.DataColumn
            Get
                Return Me._column_State_
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PostalCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostalCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Phone1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhone1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Phone2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhone2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EnteredByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEnteredBy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DateEnteredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateEntered
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ModifiedByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModifiedBy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DateModifiedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateModified
            End Get
        End Property
        
        ''' <summary>
        ''' Exposes the column named "[Active]".
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property __Active_Column() As Global.System.Data.DataColumn
            Get
                Return Me._column_Active_
            End Get
        End Property
        
        ''' <summary>
        ''' Returns the same value as Rows.Count; Browsable(false) hides it from designers and
        ''' property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Typed access by position. Rows throws IndexOutOfRangeException for an index outside 0 to
        ''' Count minus 1, and the cast holds because each row comes from NewRowFromBuilder.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtCustomerRow
            Get
                Return CType(Me.Rows(index),dtCustomerRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Each of the four events has a hidden delegate field, such as dtCustomerRowChangingEvent,
        ''' that the On... overrides test before raising it.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event dtCustomerRowChanging As dtCustomerRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event dtCustomerRowChanged As dtCustomerRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event dtCustomerRowDeleting As dtCustomerRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event dtCustomerRowDeleted As dtCustomerRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AdddtCustomerRow(ByVal row As dtCustomerRow)
            ' Adds a row made by NewdtCustomerRow; adding a row that already belongs to a table
            ' throws ArgumentException.
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Creates, fills and adds a row in one call. The Long, Decimal, Date and Boolean
        ''' parameters are value types, so this overload cannot leave those columns as DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AdddtCustomerRow( _
                    ByVal CustomerId As Long,  _
                    ByVal BusinessId As Long,  _
                    ByVal CustomerName As String,  _
                    ByVal CustomerNumber As String,  _
                    ByVal CompanyName As String,  _
                    ByVal StoreCreditBalance As Decimal,  _
                    ByVal Address1 As String,  _
                    ByVal Address2 As String,  _
                    ByVal City As String,  _
                    ByVal State As String,  _
                    ByVal PostalCode As String,  _
                    ByVal Phone1 As String,  _
                    ByVal Phone2 As String,  _
                    ByVal Email As String,  _
                    ByVal EnteredBy As Long,  _
                    ByVal DateEntered As Date,  _
                    ByVal ModifiedBy As Long,  _
                    ByVal DateModified As Date,  _
                    ByVal Active As Boolean) As dtCustomerRow
            Dim rowdtCustomerRow As dtCustomerRow = CType(Me.NewRow,dtCustomerRow)
            ' The array order must match the column order in InitClass: 19 values for 19 columns,
            ' so State lands in "[State]" and Active in "[Active]" by position alone. Two swapped
            ' arguments of the same type, such as Phone1 and Phone2, would be stored in each
            ' other's columns without any error.
            Dim columnValuesArray() As Object = New Object() {CustomerId, BusinessId, CustomerName, CustomerNumber, CompanyName, StoreCreditBalance, Address1, Address2, City, State, PostalCode, Phone1, Phone2, Email, EnteredBy, DateEntered, ModifiedBy, DateModified, Active}
            ' Assigning ItemArray converts each value to its column's type; with these typed
            ' parameters, the types already match.
            rowdtCustomerRow.ItemArray = columnValuesArray
            ' The row is added only after its values are set, so the events raised for the Add
            ' action carry the complete row.
            Me.Rows.Add(rowdtCustomerRow)
            Return rowdtCustomerRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' MyBase.Clone builds the copy through CreateInstance, so the copy is a
            ' dtCustomerDataTable with the same schema and no rows. InitVars then binds the copy's
            ' fields to its own columns by name.
            Dim cln As dtCustomerDataTable = CType(MyBase.Clone,dtCustomerDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Returning the typed class is what makes Clone and Copy produce dtCustomerDataTable
            ' objects rather than plain DataTables.
            Return New dtCustomerDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            ' Each column is looked up by name. DataColumnCollection returns Nothing for a name it
            ' lacks, so a renamed column leaves its field Nothing here instead of failing.
            Me.columnCustomerId = MyBase.Columns("CustomerId")
            Me.columnBusinessId = MyBase.Columns("BusinessId")
            Me.columnCustomerName = MyBase.Columns("CustomerName")
            Me.columnCustomerNumber = MyBase.Columns("CustomerNumber")
            Me.columnCompanyName = MyBase.Columns("CompanyName")
            Me.columnStoreCreditBalance = MyBase.Columns("StoreCreditBalance")
            Me.columnAddress1 = MyBase.Columns("Address1")
            Me.columnAddress2 = MyBase.Columns("Address2")
            Me.columnCity = MyBase.Columns("City")
            ' The bracketed names must match InitClass exactly, brackets included.
            Me._column_State_ = MyBase.Columns("[State]")
            Me.columnPostalCode = MyBase.Columns("PostalCode")
            Me.columnPhone1 = MyBase.Columns("Phone1")
            Me.columnPhone2 = MyBase.Columns("Phone2")
            Me.columnEmail = MyBase.Columns("Email")
            Me.columnEnteredBy = MyBase.Columns("EnteredBy")
            Me.columnDateEntered = MyBase.Columns("DateEntered")
            Me.columnModifiedBy = MyBase.Columns("ModifiedBy")
            Me.columnDateModified = MyBase.Columns("DateModified")
            Me._column_Active_ = MyBase.Columns("[Active]")
        End Sub
        
        ''' <summary>
        ''' Creates the nineteen customer columns with their .NET types; MappingType.Element writes
        ''' each column as a child element in XML.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' This order sets each column's ordinal and therefore the ItemArray order in
            ' AdddtCustomerRow. Adding, removing or reordering a column means changing that array
            ' and InitVars as well.
            Me.columnCustomerId = New Global.System.Data.DataColumn("CustomerId", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomerId)
            Me.columnBusinessId = New Global.System.Data.DataColumn("BusinessId", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBusinessId)
            Me.columnCustomerName = New Global.System.Data.DataColumn("CustomerName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomerName)
            Me.columnCustomerNumber = New Global.System.Data.DataColumn("CustomerNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomerNumber)
            Me.columnCompanyName = New Global.System.Data.DataColumn("CompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompanyName)
            ' StoreCreditBalance is Decimal, so amounts keep exact base-10 values; for example,
            ' 0.10 plus 0.20 is stored as exactly 0.30.
            Me.columnStoreCreditBalance = New Global.System.Data.DataColumn("StoreCreditBalance", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStoreCreditBalance)
            Me.columnAddress1 = New Global.System.Data.DataColumn("Address1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress1)
            Me.columnAddress2 = New Global.System.Data.DataColumn("Address2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress2)
            Me.columnCity = New Global.System.Data.DataColumn("City", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCity)
            ' The brackets are part of the column name itself, not quoting.
            Me._column_State_ = New Global.System.Data.DataColumn("[State]", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._column_State_)
            Me.columnPostalCode = New Global.System.Data.DataColumn("PostalCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCode)
            Me.columnPhone1 = New Global.System.Data.DataColumn("Phone1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhone1)
            Me.columnPhone2 = New Global.System.Data.DataColumn("Phone2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhone2)
            Me.columnEmail = New Global.System.Data.DataColumn("Email", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmail)
            Me.columnEnteredBy = New Global.System.Data.DataColumn("EnteredBy", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnteredBy)
            ' DateEntered and DateModified are Date columns here, so they sort and compare as
            ' dates.
            Me.columnDateEntered = New Global.System.Data.DataColumn("DateEntered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateEntered)
            Me.columnModifiedBy = New Global.System.Data.DataColumn("ModifiedBy", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModifiedBy)
            Me.columnDateModified = New Global.System.Data.DataColumn("DateModified", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateModified)
            Me._column_Active_ = New Global.System.Data.DataColumn("[Active]", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._column_Active_)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewdtCustomerRow() As dtCustomerRow
            ' Returns a detached row whose columns hold DBNull, since no defaults are set; it
            ' joins the table only through AdddtCustomerRow or Rows.Add.
            Return CType(Me.NewRow,dtCustomerRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Called by the base table for each row it creates, which makes each row in this table
            ' a dtCustomerRow.
            Return New dtCustomerRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Lets the base class build row arrays of the typed class, such as those returned by
            ' Select.
            Return GetType(dtCustomerRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Base RowChanged subscribers run before the typed dtCustomerRowChanged handlers.
            MyBase.OnRowChanged(e)
            If (Not (Me.dtCustomerRowChangedEvent) Is Nothing) Then
                RaiseEvent dtCustomerRowChanged(Me, New dtCustomerRowChangeEvent(CType(e.Row,dtCustomerRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' A dtCustomerRowChanging handler can throw to reject the proposed row or value; the
            ' exception then propagates out of the Add call or the edit.
            MyBase.OnRowChanging(e)
            If (Not (Me.dtCustomerRowChangingEvent) Is Nothing) Then
                RaiseEvent dtCustomerRowChanging(Me, New dtCustomerRowChangeEvent(CType(e.Row,dtCustomerRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
