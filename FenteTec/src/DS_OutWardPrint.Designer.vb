Option Strict Off
Option Explicit On

<System.Serializable(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.ComponentModel.ToolboxItem(True), _
 System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"), _
 System.Xml.Serialization.XmlRootAttribute("DS_OutWardPrint"), _
 System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
Public Class DS_OutWardPrint
    Inherits Global.System.Data.DataSet

    Private tableDT_OutWardPrint As DT_OutWardPrintDataTable

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("DT_OutWardPrint")) Is Nothing) Then
                MyBase.Tables.Add(New DT_OutWardPrintDataTable(ds.Tables("DT_OutWardPrint")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property DT_OutWardPrint() As DT_OutWardPrintDataTable
        Get
            Return Me.tableDT_OutWardPrint
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DS_OutWardPrint = CType(MyBase.Clone, DS_OutWardPrint)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("DT_OutWardPrint")) Is Nothing) Then
                MyBase.Tables.Add(New DT_OutWardPrintDataTable(ds.Tables("DT_OutWardPrint")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableDT_OutWardPrint = CType(MyBase.Tables("DT_OutWardPrint"), DT_OutWardPrintDataTable)
        If (initTable = True) Then
            If (Not (Me.tableDT_OutWardPrint) Is Nothing) Then
                Me.tableDT_OutWardPrint.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitClass()
        Me.DataSetName = "DS_OutWardPrint"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DS_OutWardPrint.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableDT_OutWardPrint = New DT_OutWardPrintDataTable()
        MyBase.Tables.Add(Me.tableDT_OutWardPrint)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeDT_OutWardPrint() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As New DS_OutWardPrint()
        Dim type As New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As New Global.System.IO.MemoryStream()
            Dim s2 As New Global.System.IO.MemoryStream()
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub DT_OutWardPrintRowChangeEventHandler(ByVal sender As Object, ByVal e As DT_OutWardPrintRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
     Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Public Class DT_OutWardPrintDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnTranID As Global.System.Data.DataColumn

        Private columnDocNo As Global.System.Data.DataColumn

        Private columnDepartment As Global.System.Data.DataColumn

        Private columnVendor_Name As Global.System.Data.DataColumn

        Private columnRepresentative As Global.System.Data.DataColumn

        Private columnRemarks As Global.System.Data.DataColumn

        Private columnEntryBy_User As Global.System.Data.DataColumn

        Private columnEntry_Date As Global.System.Data.DataColumn

        Private columnPrintBy_User As Global.System.Data.DataColumn

        Private columnname As Global.System.Data.DataColumn

        Private columnOutwardType As Global.System.Data.DataColumn

        Private columnEDR As Global.System.Data.DataColumn

        Private columnAuthorizer As Global.System.Data.DataColumn

        Private columnComp_Address As Global.System.Data.DataColumn

        Private columnCity As Global.System.Data.DataColumn

        Private columnSrNo As Global.System.Data.DataColumn

        Private columnItemCode As Global.System.Data.DataColumn

        Private columnSubTranID As Global.System.Data.DataColumn

        Private columnQuantity As Global.System.Data.DataColumn

        Private columnCompImg As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "DT_OutWardPrint"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property TranIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTranID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public ReadOnly Property DocNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property DepartmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepartment
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Vendor_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVendor_Name
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property RepresentativeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRepresentative
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property RemarksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemarks
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property EntryBy_UserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntryBy_User
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Entry_DateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntry_Date
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PrintBy_UserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrintBy_User
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnname
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property OutwardTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutwardType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property EDRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEDR
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property AuthorizerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuthorizer
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Comp_AddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComp_Address
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property CityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property SrNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSrNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ItemCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property SubTranIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubTranID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property QuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuantity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property CompImgColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompImg
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As DT_OutWardPrintRow
            Get
                Return CType(Me.Rows(index), DT_OutWardPrintRow)
            End Get
        End Property

        Public Event DT_OutWardPrintRowChanging As DT_OutWardPrintRowChangeEventHandler

        Public Event DT_OutWardPrintRowChanged As DT_OutWardPrintRowChangeEventHandler

        Public Event DT_OutWardPrintRowDeleting As DT_OutWardPrintRowChangeEventHandler

        Public Event DT_OutWardPrintRowDeleted As DT_OutWardPrintRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddDT_OutWardPrintRow(ByVal row As DT_OutWardPrintRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddDT_OutWardPrintRow(ByVal DocNo As String, _
                                                        ByVal Department As String, _
                                                        ByVal Vendor_Name As String, _
                                                        ByVal Representative As String, _
                                                        ByVal Remarks As String, _
                                                        ByVal EntryBy_User As String, _
                                                        ByVal Entry_Date As Date, _
                                                        ByVal PrintBy_User As String, _
                                                        ByVal name As String, _
                                                        ByVal OutwardType As String, _
                                                        ByVal EDR As Date, _
                                                        ByVal Authorizer As String, _
                                                        ByVal Comp_Address As String, _
                                                        ByVal City As String, _
                                                        ByVal SrNo As String, _
                                                        ByVal ItemCode As String, _
                                                        ByVal Quantity As String, _
                                                        ByVal CompImg() As Byte) As DT_OutWardPrintRow

            Dim rowDT_OutWardPrintRow As DT_OutWardPrintRow = CType(Me.NewRow, DT_OutWardPrintRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, _
                                                            DocNo, _
                                                            Department, _
                                                            Vendor_Name, _
                                                            Representative, _
                                                            Remarks, _
                                                            EntryBy_User, _
                                                            Entry_Date, _
                                                            PrintBy_User, _
                                                            name, _
                                                            OutwardType, _
                                                            EDR, _
                                                            Authorizer, _
                                                            Comp_Address, _
                                                            City, _
                                                            SrNo, _
                                                            ItemCode, _
                                                            Nothing, _
                                                            Quantity, _
                                                            CompImg}
            rowDT_OutWardPrintRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDT_OutWardPrintRow)
            Return rowDT_OutWardPrintRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function FindByTranID(ByVal TranID As Decimal) As DT_OutWardPrintRow
            Return CType(Me.Rows.Find(New Object() {TranID}), DT_OutWardPrintRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DT_OutWardPrintDataTable = CType(MyBase.Clone, DT_OutWardPrintDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DT_OutWardPrintDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnTranID = MyBase.Columns("TranID")
            Me.columnDocNo = MyBase.Columns("DocNo")
            Me.columnDepartment = MyBase.Columns("Department")
            Me.columnVendor_Name = MyBase.Columns("Vendor Name")
            Me.columnRepresentative = MyBase.Columns("Representative")
            Me.columnRemarks = MyBase.Columns("Remarks")
            Me.columnEntryBy_User = MyBase.Columns("EntryBy User")
            Me.columnEntry_Date = MyBase.Columns("Entry Date")
            Me.columnPrintBy_User = MyBase.Columns("PrintBy User")
            Me.columnname = MyBase.Columns("name")
            Me.columnOutwardType = MyBase.Columns("OutwardType")
            Me.columnEDR = MyBase.Columns("EDR")
            Me.columnAuthorizer = MyBase.Columns("Authorizer")
            Me.columnComp_Address = MyBase.Columns("Comp Address")
            Me.columnCity = MyBase.Columns("City")
            Me.columnSrNo = MyBase.Columns("SrNo")
            Me.columnItemCode = MyBase.Columns("ItemCode")
            Me.columnSubTranID = MyBase.Columns("SubTranID")
            Me.columnQuantity = MyBase.Columns("Quantity")
            Me.columnCompImg = MyBase.Columns("CompImg")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnTranID = New Global.System.Data.DataColumn("TranID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTranID)
            Me.columnDocNo = New Global.System.Data.DataColumn("DocNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocNo)
            Me.columnDepartment = New Global.System.Data.DataColumn("Department", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepartment)
            Me.columnVendor_Name = New Global.System.Data.DataColumn("Vendor Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVendor_Name)
            Me.columnRepresentative = New Global.System.Data.DataColumn("Representative", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRepresentative)
            Me.columnRemarks = New Global.System.Data.DataColumn("Remarks", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemarks)
            Me.columnEntryBy_User = New Global.System.Data.DataColumn("EntryBy User", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntryBy_User)
            Me.columnEntry_Date = New Global.System.Data.DataColumn("Entry Date", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntry_Date)
            Me.columnPrintBy_User = New Global.System.Data.DataColumn("PrintBy User", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrintBy_User)
            Me.columnname = New Global.System.Data.DataColumn("name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnname)
            Me.columnOutwardType = New Global.System.Data.DataColumn("OutwardType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOutwardType)
            Me.columnEDR = New Global.System.Data.DataColumn("EDR", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEDR)
            Me.columnAuthorizer = New Global.System.Data.DataColumn("Authorizer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuthorizer)
            Me.columnComp_Address = New Global.System.Data.DataColumn("Comp Address", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComp_Address)
            Me.columnCity = New Global.System.Data.DataColumn("City", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCity)
            Me.columnSrNo = New Global.System.Data.DataColumn("SrNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSrNo)
            Me.columnItemCode = New Global.System.Data.DataColumn("ItemCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemCode)
            Me.columnSubTranID = New Global.System.Data.DataColumn("SubTranID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubTranID)
            Me.columnQuantity = New Global.System.Data.DataColumn("Quantity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuantity)
            Me.columnCompImg = New Global.System.Data.DataColumn("CompImg", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompImg)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnTranID}, True))
            Me.columnTranID.AutoIncrement = True
            Me.columnTranID.AllowDBNull = False
            Me.columnTranID.ReadOnly = True
            Me.columnTranID.Unique = True
            Me.columnDocNo.MaxLength = 50
            Me.columnDepartment.MaxLength = 100
            Me.columnVendor_Name.MaxLength = 50
            Me.columnRepresentative.MaxLength = 50
            Me.columnRemarks.MaxLength = 255
            Me.columnEntryBy_User.MaxLength = 80
            Me.columnEntry_Date.AllowDBNull = False
            Me.columnPrintBy_User.MaxLength = 80
            Me.columnname.MaxLength = 50
            Me.columnOutwardType.MaxLength = 20
            Me.columnAuthorizer.ReadOnly = True
            Me.columnAuthorizer.MaxLength = 80
            Me.columnComp_Address.ReadOnly = True
            Me.columnComp_Address.MaxLength = 100
            Me.columnCity.ReadOnly = True
            Me.columnCity.MaxLength = 50
            Me.columnSrNo.MaxLength = 50
            Me.columnItemCode.MaxLength = 10
            Me.columnSubTranID.AutoIncrement = True
            Me.columnSubTranID.ReadOnly = True
            Me.columnQuantity.MaxLength = 25
            Me.columnCompImg.ReadOnly = True
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewDT_OutWardPrintRow() As DT_OutWardPrintRow
            Return CType(Me.NewRow, DT_OutWardPrintRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DT_OutWardPrintRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DT_OutWardPrintRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent DT_OutWardPrintRowChanged(Me, New DT_OutWardPrintRowChangeEvent(CType(e.Row, DT_OutWardPrintRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent DT_OutWardPrintRowChanging(Me, New DT_OutWardPrintRowChangeEvent(CType(e.Row, DT_OutWardPrintRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent DT_OutWardPrintRowDeleted(Me, New DT_OutWardPrintRowChangeEvent(CType(e.Row, DT_OutWardPrintRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent DT_OutWardPrintRowDeleting(Me, New DT_OutWardPrintRowChangeEvent(CType(e.Row, DT_OutWardPrintRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveDT_OutWardPrintRow(ByVal row As DT_OutWardPrintRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DS_OutWardPrint = New DS_OutWardPrint()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "DT_OutWardPrintDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class DT_OutWardPrintRow
        Inherits Global.System.Data.DataRow

        Private tableDT_OutWardPrint As DT_OutWardPrintDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDT_OutWardPrint = CType(Me.Table, DT_OutWardPrintDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TranID() As Decimal
            Get
                Return CType(Me(Me.tableDT_OutWardPrint.TranIDColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableDT_OutWardPrint.TranIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Property DocNo() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.DocNoColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DocNo' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.DocNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Department() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.DepartmentColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Department' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.DepartmentColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Vendor_Name() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.Vendor_NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vendor Name' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.Vendor_NameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Representative() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.RepresentativeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Representative' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.RepresentativeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Remarks() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.RemarksColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Remarks' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.RemarksColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EntryBy_User() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.EntryBy_UserColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntryBy User' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.EntryBy_UserColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Entry_Date() As Date
            Get
                Return CType(Me(Me.tableDT_OutWardPrint.Entry_DateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.tableDT_OutWardPrint.Entry_DateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PrintBy_User() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.PrintBy_UserColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrintBy User' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.PrintBy_UserColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property name() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.nameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'name' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.nameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property OutwardType() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.OutwardTypeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OutwardType' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.OutwardTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EDR() As Date
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.EDRColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EDR' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableDT_OutWardPrint.EDRColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Authorizer() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.AuthorizerColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Authorizer' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.AuthorizerColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Comp_Address() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.Comp_AddressColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comp Address' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.Comp_AddressColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property City() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.CityColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'City' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.CityColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SrNo() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.SrNoColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SrNo' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.SrNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ItemCode() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.ItemCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ItemCode' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.ItemCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SubTranID() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.SubTranIDColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SubTranID' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableDT_OutWardPrint.SubTranIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Quantity() As String
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.QuantityColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quantity' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDT_OutWardPrint.QuantityColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CompImg() As Byte()
            Get
                Try
                    Return CType(Me(Me.tableDT_OutWardPrint.CompImgColumn), Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompImg' in table 'DT_OutWardPrint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value() As Byte)
                Me(Me.tableDT_OutWardPrint.CompImgColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDocNoNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.DocNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDocNoNull()
            Me(Me.tableDT_OutWardPrint.DocNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDepartmentNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.DepartmentColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDepartmentNull()
            Me(Me.tableDT_OutWardPrint.DepartmentColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsVendor_NameNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.Vendor_NameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetVendor_NameNull()
            Me(Me.tableDT_OutWardPrint.Vendor_NameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsRepresentativeNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.RepresentativeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetRepresentativeNull()
            Me(Me.tableDT_OutWardPrint.RepresentativeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsRemarksNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.RemarksColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetRemarksNull()
            Me(Me.tableDT_OutWardPrint.RemarksColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEntryBy_UserNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.EntryBy_UserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEntryBy_UserNull()
            Me(Me.tableDT_OutWardPrint.EntryBy_UserColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPrintBy_UserNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.PrintBy_UserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPrintBy_UserNull()
            Me(Me.tableDT_OutWardPrint.PrintBy_UserColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsnameNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.nameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetnameNull()
            Me(Me.tableDT_OutWardPrint.nameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsOutwardTypeNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.OutwardTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetOutwardTypeNull()
            Me(Me.tableDT_OutWardPrint.OutwardTypeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEDRNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.EDRColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEDRNull()
            Me(Me.tableDT_OutWardPrint.EDRColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsAuthorizerNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.AuthorizerColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetAuthorizerNull()
            Me(Me.tableDT_OutWardPrint.AuthorizerColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsComp_AddressNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.Comp_AddressColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetComp_AddressNull()
            Me(Me.tableDT_OutWardPrint.Comp_AddressColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCityNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.CityColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCityNull()
            Me(Me.tableDT_OutWardPrint.CityColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSrNoNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.SrNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSrNoNull()
            Me(Me.tableDT_OutWardPrint.SrNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsItemCodeNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.ItemCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetItemCodeNull()
            Me(Me.tableDT_OutWardPrint.ItemCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSubTranIDNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.SubTranIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSubTranIDNull()
            Me(Me.tableDT_OutWardPrint.SubTranIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsQuantityNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.QuantityColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetQuantityNull()
            Me(Me.tableDT_OutWardPrint.QuantityColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCompImgNull() As Boolean
            Return Me.IsNull(Me.tableDT_OutWardPrint.CompImgColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCompImgNull()
            Me(Me.tableDT_OutWardPrint.CompImgColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class DT_OutWardPrintRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As DT_OutWardPrintRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New(ByVal row As DT_OutWardPrintRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Row() As DT_OutWardPrintRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
