' Extends a DataSet with two strongly typed tables: one holds invoice detail lines keyed by
' document ID plus line number, with quantity, unit, prices, tax amounts and an optional binary
' tax value, and the other holds a company logo image with a display flag. Each table creates its
' columns once in InitClass. InitVars rebinds the column fields by name when a table's columns
' already exist, as after cloning or deserialization. Row creation runs through NewRow into
' NewRowFromBuilder, so rows are the matching typed row class, and change notifications pass
' through the base handlers before the typed events are raised. The invoice detail table also
' supplies an XML schema for serialization, and adds the dataset schema to a schema set only when
' no identical copy is already there.
Option Strict Off
Option Explicit On

Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvoiceDocDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvoiceDocDTRow)
        
        ''' <summary>
        ''' Builds a detail row from separate values placed in the same order as the columns created
        ''' in InitClass, then appends it to the table. Slot 0 is the document ID: when a parent
        ''' invoice row is passed, it takes that row's first column value, so a parent whose first
        ''' value is "A1" gives the new line strInvDocID "A1". With no parent the slot stays
        ''' Nothing, which ItemArray treats as leaving that column at its default. While constraints
        ''' are enforced, adding a second line with the same document ID and line number fails with
        ''' a ConstraintException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblInvoiceDocDTRow(ByVal parenttblInvoiceDocRowByFK_tblInvoiceDocDT_tblInvoiceDoc As tblInvoiceDocRow, ByVal intLineNo As Integer, ByVal strPartNumber As String, ByVal strLocation As String, ByVal strPartDesc As String, ByVal decQty As Decimal, ByVal strUnit As String, ByVal intType As Byte, ByVal decPriceEaExc As Decimal, ByVal decLineTotExc As Decimal, ByVal decLineTaxAmt As Decimal, ByVal decPriceEaInc As Decimal, ByVal decLineTotInc As Decimal, ByVal strTaxCode As String, ByVal imgTaxObj() As Byte) As tblInvoiceDocDTRow
            Dim rowtblInvoiceDocDTRow As tblInvoiceDocDTRow = CType(Me.NewRow,tblInvoiceDocDTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, strTaxCode, imgTaxObj}
            If (Not (parenttblInvoiceDocRowByFK_tblInvoiceDocDT_tblInvoiceDoc) Is Nothing) Then
                columnValuesArray(0) = parenttblInvoiceDocRowByFK_tblInvoiceDocDT_tblInvoiceDoc(0)
            End If
            rowtblInvoiceDocDTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblInvoiceDocDTRow)
            Return rowtblInvoiceDocDTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrInvDocIDintLineNo(ByVal strInvDocID As String, ByVal intLineNo As Integer) As tblInvoiceDocDTRow
            Return CType(Me.Rows.Find(New Object() {strInvDocID, intLineNo}),tblInvoiceDocDTRow)
        End Function
        
        ''' <summary>
        ''' The base Clone copies the schema into an instance obtained from CreateInstance. InitVars
        ''' then points the column fields at the copy's own columns by name, so the typed members of
        ''' the copy address its columns and not the source table's.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvoiceDocDTDataTable = CType(MyBase.Clone,tblInvoiceDocDTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Gives the base Clone and copy operations an instance of this typed table rather than a
        ''' plain DataTable, which is what lets the CType in Clone succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvoiceDocDTDataTable()
        End Function
        
        ''' <summary>
        ''' Rebinds each column field to the column of the same name in the current Columns
        ''' collection; a name that is absent leaves its field as Nothing. Clone depends on this
        ''' after the schema has been copied.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrLocation = MyBase.Columns("strLocation")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecQty = MyBase.Columns("decQty")
            Me.columnstrUnit = MyBase.Columns("strUnit")
            Me.columnintType = MyBase.Columns("intType")
            Me.columndecPriceEaExc = MyBase.Columns("decPriceEaExc")
            Me.columndecLineTotExc = MyBase.Columns("decLineTotExc")
            Me.columndecLineTaxAmt = MyBase.Columns("decLineTaxAmt")
            Me.columndecPriceEaInc = MyBase.Columns("decPriceEaInc")
            Me.columndecLineTotInc = MyBase.Columns("decLineTotInc")
            Me.columnstrTaxCode = MyBase.Columns("strTaxCode")
            Me.columnimgTaxObj = MyBase.Columns("imgTaxObj")
        End Sub
        
        ''' <summary>
        ''' Creates the fifteen columns in a fixed order that the ItemArray in AddtblInvoiceDocDTRow
        ''' mirrors position by position. Inserting or moving a column here shifts every value
        ''' passed through that method.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrInvDocID = New Global.System.Data.DataColumn("strInvDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrLocation = New Global.System.Data.DataColumn("strLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLocation)
            Me.columnstrPartDesc = New Global.System.Data.DataColumn("strPartDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartDesc)
            Me.columndecQty = New Global.System.Data.DataColumn("decQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQty)
            Me.columnstrUnit = New Global.System.Data.DataColumn("strUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnit)
            Me.columnintType = New Global.System.Data.DataColumn("intType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintType)
            Me.columndecPriceEaExc = New Global.System.Data.DataColumn("decPriceEaExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaExc)
            Me.columndecLineTotExc = New Global.System.Data.DataColumn("decLineTotExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotExc)
            Me.columndecLineTaxAmt = New Global.System.Data.DataColumn("decLineTaxAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTaxAmt)
            Me.columndecPriceEaInc = New Global.System.Data.DataColumn("decPriceEaInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaInc)
            Me.columndecLineTotInc = New Global.System.Data.DataColumn("decLineTotInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotInc)
            Me.columnstrTaxCode = New Global.System.Data.DataColumn("strTaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTaxCode)
            Me.columnimgTaxObj = New Global.System.Data.DataColumn("imgTaxObj", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimgTaxObj)
            ' Makes the pair of document ID and line number both unique and the table's primary
            ' key, which FindBystrInvDocIDintLineNo searches on. A line number may repeat across
            ' documents but not within one.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrInvDocID, Me.columnintLineNo}, true))
            ' All columns except imgTaxObj are made non-null in the lines below, so the tax blob
            ' is the only optional value in a detail row.
            Me.columnstrInvDocID.AllowDBNull = false
            Me.columnstrInvDocID.MaxLength = 50
            Me.columnintLineNo.AllowDBNull = false
            Me.columnstrPartNumber.AllowDBNull = false
            Me.columnstrPartNumber.MaxLength = 20
            Me.columnstrLocation.AllowDBNull = false
            Me.columnstrLocation.MaxLength = 10
            Me.columnstrPartDesc.AllowDBNull = false
            Me.columnstrPartDesc.MaxLength = 500
            Me.columndecQty.AllowDBNull = false
            Me.columnstrUnit.AllowDBNull = false
            Me.columnstrUnit.MaxLength = 15
            Me.columnintType.AllowDBNull = false
            Me.columndecPriceEaExc.AllowDBNull = false
            Me.columndecLineTotExc.AllowDBNull = false
            Me.columndecLineTaxAmt.AllowDBNull = false
            Me.columndecPriceEaInc.AllowDBNull = false
            Me.columndecLineTotInc.AllowDBNull = false
            Me.columnstrTaxCode.AllowDBNull = false
            ' Limits strTaxCode to two characters. Assigning a longer string, such as three
            ' characters, raises an ArgumentException, and the same applies to each length limit
            ' set above.
            Me.columnstrTaxCode.MaxLength = 2
        End Sub
        
        ''' <summary>
        ''' Returns a typed row that is not yet in the table. It takes part in the key and in Count
        ''' only after the caller adds it to Rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblInvoiceDocDTRow() As tblInvoiceDocDTRow
            Return CType(Me.NewRow,tblInvoiceDocDTRow)
        End Function
        
        ''' <summary>
        ''' NewRow and row loading call this, so each row built for this table is a
        ''' tblInvoiceDocDTRow; the casts in NewtblInvoiceDocDTRow and in the event handlers rely on
        ''' that.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvoiceDocDTRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the typed row class to the base table, which uses it when it needs arrays of
        ''' rows of the correct type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvoiceDocDTRow)
        End Function
        
        ''' <summary>
        ''' Lets base processing and the untyped RowChanged event run first, then raises the typed
        ''' event with the same action and the row cast to the typed class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblInvoiceDocDTRowChanged(Me, New tblInvoiceDocDTRowChangeEvent(CType(e.Row,tblInvoiceDocDTRow), e.Action))
        End Sub
        
        ''' <summary>
        ''' Runs before a change is applied, so a handler of either event that throws abandons the
        ''' pending change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblInvoiceDocDTRowChanging(Me, New tblInvoiceDocDTRowChangeEvent(CType(e.Row,tblInvoiceDocDTRow), e.Action))
        End Sub
        
        ''' <summary>
        ''' Raised after a row has been marked deleted, once the base handling and the untyped event
        ''' are done.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblInvoiceDocDTRowDeleted(Me, New tblInvoiceDocDTRowChangeEvent(CType(e.Row,tblInvoiceDocDTRow), e.Action))
        End Sub
        
        ''' <summary>
        ''' Raised before a deletion is applied; a handler that throws stops the row from being
        ''' deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblInvoiceDocDTRowDeleting(Me, New tblInvoiceDocDTRowChangeEvent(CType(e.Row,tblInvoiceDocDTRow), e.Action))
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out of the collection outright instead of marking it Deleted,
        ''' so no deletion remains for a later update to send.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblInvoiceDocDTRow(ByVal row As tblInvoiceDocDTRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Describes this table to XML serialization as a complex type and makes sure the schema
        ''' set holds the full dataset schema. The type's sequence wraps schema content followed by
        ''' diffgram content, and two fixed attributes name the dataset namespace and this table
        ''' class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsInvoice = New dsInvoice()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The first wildcard accepts any number of elements from the XML Schema namespace,
            ' including none, and validates them laxly, so inline schema content is optional.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The second wildcard requires one element from the diffgram namespace; MaxOccurs is
            ' left at its default of one.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' Fixed values tell a reader which dataset namespace and which table class the
            ' serialized content belongs to.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblInvoiceDocDTDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' If the set already holds schemas for the dataset's target namespace, each one is
            ' serialized and compared byte for byte with the dataset schema, and an identical copy
            ' ends the method without adding anything.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' SetLength(0) empties the reused stream so each candidate schema is
                        ' written from the start; otherwise earlier bytes would remain and the
                        ' lengths would not match.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Lengths are compared first, so a 900-byte candidate set against an
                        ' 850-byte dataset schema never reaches the byte loop.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Both streams advance together, and the loop stops at the first pair
                            ' of unequal bytes or at the end of the first stream.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both streams on every exit path, including the
                    ' early Return when a match is found.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when no identical schema was found or none existed for that namespace, so
            ' the dataset schema is added before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblCompanyDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCompanyRow)
        
        ''' <summary>
        ''' Holds the logo column; InitClass or InitVars sets it, and imgLogoColumn returns it.
        ''' </summary>
        Private columnimgLogo As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Holds the display flag column, set in the same places as the logo column.
        ''' </summary>
        Private columnbitDisplayLogo As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds an empty table named tblCompany. BeginInit and EndInit surround InitClass so that
        ''' initialization work is held back until both columns are in place.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCompany"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies settings from an existing table without creating columns. Case sensitivity,
        ''' locale and namespace are copied only when they differ from the owning dataset's values,
        ''' so values that match keep following the dataset. Prefix and minimum capacity are always
        ''' copied.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base constructor restores the columns from serialized state. InitVars then binds the
        ''' fields to them by name, because InitClass does not run on this path.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property imgLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnimgLogo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitDisplayLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitDisplayLogo
            End Get
        End Property
        
        ''' <summary>
        ''' Equals Rows.Count and is hidden from designer property lists by Browsable(false).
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
        ''' Indexes into Rows and casts the result; an index outside zero to Count minus one raises
        ''' an IndexOutOfRangeException from the row collection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCompanyRow
            Get
                Return CType(Me.Rows(index),tblCompanyRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCompanyRowChanging As tblCompanyRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCompanyRowChanged As tblCompanyRowChangeEventHandler
        
        ''' <summary>
        ''' Appends a row, usually one created by NewtblCompanyRow; a row that already belongs to a
        ''' table cannot be added again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblCompanyRow(ByVal row As tblCompanyRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Places the values in InitClass order, logo first and flag second. This table declares no
        ''' key and no non-null columns, so duplicate rows are accepted, and passing Nothing for the
        ''' logo leaves that column at its default of DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblCompanyRow(ByVal imgLogo() As Byte, ByVal bitDisplayLogo As Boolean) As tblCompanyRow
            Dim rowtblCompanyRow As tblCompanyRow = CType(Me.NewRow,tblCompanyRow)
            Dim columnValuesArray() As Object = New Object() {imgLogo, bitDisplayLogo}
            rowtblCompanyRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblCompanyRow)
            Return rowtblCompanyRow
        End Function
        
        ''' <summary>
        ''' Same as the invoice detail Clone: InitVars rebinds both column fields to the copy's own
        ''' columns after the base copies the schema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCompanyDataTable = CType(MyBase.Clone,tblCompanyDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Supplies a typed instance to Clone and copy operations so the cast in Clone succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCompanyDataTable()
        End Function
        
        ''' <summary>
        ''' Looks up both columns by name; a missing name leaves its field as Nothing, and the typed
        ''' column properties then return Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnimgLogo = MyBase.Columns("imgLogo")
            Me.columnbitDisplayLogo = MyBase.Columns("bitDisplayLogo")
        End Sub
        
        ''' <summary>
        ''' Creates the logo column as a byte array and the flag as Boolean, in the order that
        ''' AddtblCompanyRow relies on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnimgLogo = New Global.System.Data.DataColumn("imgLogo", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimgLogo)
            Me.columnbitDisplayLogo = New Global.System.Data.DataColumn("bitDisplayLogo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitDisplayLogo)
        End Sub
        
        ''' <summary>
        ''' Returns a typed row that is not yet in the table; the caller must add it before it
        ''' appears in Count or Item.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblCompanyRow() As tblCompanyRow
            Return CType(Me.NewRow,tblCompanyRow)
        End Function
        
        ''' <summary>
        ''' Makes NewRow produce tblCompanyRow instances, which the casts in Item and
        ''' NewtblCompanyRow depend on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCompanyRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base table which typed row class to use when it creates row arrays.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCompanyRow)
        End Function
        
        ''' <summary>
        ''' Runs the base handling first, then raises the typed changed event with the cast row and
        ''' the same action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblCompanyRowChanged(Me, New tblCompanyRowChangeEvent(CType(e.Row,tblCompanyRow), e.Action))
        End Sub
        
        ''' <summary>
        ''' Raised before a change is applied; a handler that throws abandons the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblCompanyRowChanging(Me, New tblCompanyRowChangeEvent(CType(e.Row,tblCompanyRow), e.Action))
        End Sub
        
    End Class
    
End Class
