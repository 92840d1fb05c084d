Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DataSet1"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Private tablertEmployeeManagementTable_ As rtEmployeeManagementTable_DataTable
    
    Private tablertEmployeeQualificationList As rtEmployeeQualificationListDataTable
    
    Private tablertEmployeeSchoolHistoryList As rtEmployeeSchoolHistoryListDataTable
    
    Private tablertEmployeeCompanyList As rtEmployeeCompanyListDataTable
    
    Private tablertSectionHistoryList As rtSectionHistoryListDataTable
    
    Private tablertPostHistoryList As rtPostHistoryListDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("rtEmployeeManagementTable ")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeManagementTable_DataTable(ds.Tables("rtEmployeeManagementTable ")))
            End If
            If (Not (ds.Tables("rtEmployeeQualificationList")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeQualificationListDataTable(ds.Tables("rtEmployeeQualificationList")))
            End If
            If (Not (ds.Tables("rtEmployeeSchoolHistoryList")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeSchoolHistoryListDataTable(ds.Tables("rtEmployeeSchoolHistoryList")))
            End If
            If (Not (ds.Tables("rtEmployeeCompanyList")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeCompanyListDataTable(ds.Tables("rtEmployeeCompanyList")))
            End If
            If (Not (ds.Tables("rtSectionHistoryList")) Is Nothing) Then
                MyBase.Tables.Add(New rtSectionHistoryListDataTable(ds.Tables("rtSectionHistoryList")))
            End If
            If (Not (ds.Tables("rtPostHistoryList")) Is Nothing) Then
                MyBase.Tables.Add(New rtPostHistoryListDataTable(ds.Tables("rtPostHistoryList")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property rtEmployeeManagementTable_() As rtEmployeeManagementTable_DataTable
        Get
            Return Me.tablertEmployeeManagementTable_
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property rtEmployeeQualificationList() As rtEmployeeQualificationListDataTable
        Get
            Return Me.tablertEmployeeQualificationList
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property rtEmployeeSchoolHistoryList() As rtEmployeeSchoolHistoryListDataTable
        Get
            Return Me.tablertEmployeeSchoolHistoryList
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property rtEmployeeCompanyList() As rtEmployeeCompanyListDataTable
        Get
            Return Me.tablertEmployeeCompanyList
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property rtSectionHistoryList() As rtSectionHistoryListDataTable
        Get
            Return Me.tablertSectionHistoryList
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property rtPostHistoryList() As rtPostHistoryListDataTable
        Get
            Return Me.tablertPostHistoryList
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSet1 = CType(MyBase.Clone,DataSet1)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("rtEmployeeManagementTable ")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeManagementTable_DataTable(ds.Tables("rtEmployeeManagementTable ")))
            End If
            If (Not (ds.Tables("rtEmployeeQualificationList")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeQualificationListDataTable(ds.Tables("rtEmployeeQualificationList")))
            End If
            If (Not (ds.Tables("rtEmployeeSchoolHistoryList")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeSchoolHistoryListDataTable(ds.Tables("rtEmployeeSchoolHistoryList")))
            End If
            If (Not (ds.Tables("rtEmployeeCompanyList")) Is Nothing) Then
                MyBase.Tables.Add(New rtEmployeeCompanyListDataTable(ds.Tables("rtEmployeeCompanyList")))
            End If
            If (Not (ds.Tables("rtSectionHistoryList")) Is Nothing) Then
                MyBase.Tables.Add(New rtSectionHistoryListDataTable(ds.Tables("rtSectionHistoryList")))
            End If
            If (Not (ds.Tables("rtPostHistoryList")) Is Nothing) Then
                MyBase.Tables.Add(New rtPostHistoryListDataTable(ds.Tables("rtPostHistoryList")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tablertEmployeeManagementTable_ = CType(MyBase.Tables("rtEmployeeManagementTable "),rtEmployeeManagementTable_DataTable)
        If (initTable = true) Then
            If (Not (Me.tablertEmployeeManagementTable_) Is Nothing) Then
                Me.tablertEmployeeManagementTable_.InitVars
            End If
        End If
        Me.tablertEmployeeQualificationList = CType(MyBase.Tables("rtEmployeeQualificationList"),rtEmployeeQualificationListDataTable)
        If (initTable = true) Then
            If (Not (Me.tablertEmployeeQualificationList) Is Nothing) Then
                Me.tablertEmployeeQualificationList.InitVars
            End If
        End If
        Me.tablertEmployeeSchoolHistoryList = CType(MyBase.Tables("rtEmployeeSchoolHistoryList"),rtEmployeeSchoolHistoryListDataTable)
        If (initTable = true) Then
            If (Not (Me.tablertEmployeeSchoolHistoryList) Is Nothing) Then
                Me.tablertEmployeeSchoolHistoryList.InitVars
            End If
        End If
        Me.tablertEmployeeCompanyList = CType(MyBase.Tables("rtEmployeeCompanyList"),rtEmployeeCompanyListDataTable)
        If (initTable = true) Then
            If (Not (Me.tablertEmployeeCompanyList) Is Nothing) Then
                Me.tablertEmployeeCompanyList.InitVars
            End If
        End If
        Me.tablertSectionHistoryList = CType(MyBase.Tables("rtSectionHistoryList"),rtSectionHistoryListDataTable)
        If (initTable = true) Then
            If (Not (Me.tablertSectionHistoryList) Is Nothing) Then
                Me.tablertSectionHistoryList.InitVars
            End If
        End If
        Me.tablertPostHistoryList = CType(MyBase.Tables("rtPostHistoryList"),rtPostHistoryListDataTable)
        If (initTable = true) Then
            If (Not (Me.tablertPostHistoryList) Is Nothing) Then
                Me.tablertPostHistoryList.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "DataSet1"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DataSet1.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablertEmployeeManagementTable_ = New rtEmployeeManagementTable_DataTable()
        MyBase.Tables.Add(Me.tablertEmployeeManagementTable_)
        Me.tablertEmployeeQualificationList = New rtEmployeeQualificationListDataTable()
        MyBase.Tables.Add(Me.tablertEmployeeQualificationList)
        Me.tablertEmployeeSchoolHistoryList = New rtEmployeeSchoolHistoryListDataTable()
        MyBase.Tables.Add(Me.tablertEmployeeSchoolHistoryList)
        Me.tablertEmployeeCompanyList = New rtEmployeeCompanyListDataTable()
        MyBase.Tables.Add(Me.tablertEmployeeCompanyList)
        Me.tablertSectionHistoryList = New rtSectionHistoryListDataTable()
        MyBase.Tables.Add(Me.tablertSectionHistoryList)
        Me.tablertPostHistoryList = New rtPostHistoryListDataTable()
        MyBase.Tables.Add(Me.tablertPostHistoryList)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializertEmployeeManagementTable_() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializertEmployeeQualificationList() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializertEmployeeSchoolHistoryList() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializertEmployeeCompanyList() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializertSectionHistoryList() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializertPostHistoryList() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DataSet1 = New DataSet1()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        xs.Add(ds.GetSchemaSerializable)
        Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any1.Namespace = ds.Namespace
        sequence.Items.Add(any1)
        type.Particle = sequence
        Return type
    End Function
    
    Public Delegate Sub rtEmployeeManagementTable_RowChangeEventHandler(ByVal sender As Object, ByVal e As rtEmployeeManagementTable_RowChangeEvent)
    
    Public Delegate Sub rtEmployeeQualificationListRowChangeEventHandler(ByVal sender As Object, ByVal e As rtEmployeeQualificationListRowChangeEvent)
    
    Public Delegate Sub rtEmployeeSchoolHistoryListRowChangeEventHandler(ByVal sender As Object, ByVal e As rtEmployeeSchoolHistoryListRowChangeEvent)
    
    Public Delegate Sub rtEmployeeCompanyListRowChangeEventHandler(ByVal sender As Object, ByVal e As rtEmployeeCompanyListRowChangeEvent)
    
    Public Delegate Sub rtSectionHistoryListRowChangeEventHandler(ByVal sender As Object, ByVal e As rtSectionHistoryListRowChangeEvent)
    
    Public Delegate Sub rtPostHistoryListRowChangeEventHandler(ByVal sender As Object, ByVal e As rtPostHistoryListRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeManagementTable_DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnOperatorID As Global.System.Data.DataColumn
        
        Private columnEmployeeID As Global.System.Data.DataColumn
        
        Private columnEmployeeNO As Global.System.Data.DataColumn
        
        Private columnEmploymentClassName As Global.System.Data.DataColumn
        
        Private columnEmployeeNameKana As Global.System.Data.DataColumn
        
        Private columnEmployeeName As Global.System.Data.DataColumn
        
        Private columnSex As Global.System.Data.DataColumn
        
        Private columnBirthday As Global.System.Data.DataColumn
        
        Private columnPhoto As Global.System.Data.DataColumn
        
        Private columnZipCode As Global.System.Data.DataColumn
        
        Private columnAddress As Global.System.Data.DataColumn
        
        Private columnTelephone As Global.System.Data.DataColumn
        
        Private columnPortablephone As Global.System.Data.DataColumn
        
        Private columnMailAddress As Global.System.Data.DataColumn
        
        Private columnPortableMailAddress As Global.System.Data.DataColumn
        
        Private columnSectionName As Global.System.Data.DataColumn
        
        Private columnPostName As Global.System.Data.DataColumn
        
        Private columnEntranceDate As Global.System.Data.DataColumn
        
        Private columnRetireDate As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "rtEmployeeManagementTable "
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeNOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeNO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmploymentClassNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmploymentClassName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeNameKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeNameKana
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SexColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSex
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BirthdayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBirthday
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PhotoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhoto
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ZipCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZipCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TelephoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelephone
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PortablephoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPortablephone
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MailAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMailAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PortableMailAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPortableMailAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SectionNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSectionName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PostNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EntranceDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntranceDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RetireDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRetireDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As rtEmployeeManagementTable_Row
            Get
                Return CType(Me.Rows(index),rtEmployeeManagementTable_Row)
            End Get
        End Property
        
        Public Event rtEmployeeManagementTable_RowChanging As rtEmployeeManagementTable_RowChangeEventHandler
        
        Public Event rtEmployeeManagementTable_RowChanged As rtEmployeeManagementTable_RowChangeEventHandler
        
        Public Event rtEmployeeManagementTable_RowDeleting As rtEmployeeManagementTable_RowChangeEventHandler
        
        Public Event rtEmployeeManagementTable_RowDeleted As rtEmployeeManagementTable_RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddrtEmployeeManagementTable_Row(ByVal row As rtEmployeeManagementTable_Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddrtEmployeeManagementTable_Row(ByVal OperatorID As Decimal, ByVal EmployeeID As Decimal, ByVal EmployeeNO As String, ByVal EmploymentClassName As String, ByVal EmployeeNameKana As String, ByVal EmployeeName As String, ByVal Sex As String, ByVal Birthday As String, ByVal Photo() As Byte, ByVal ZipCode As String, ByVal Address As String, ByVal Telephone As String, ByVal Portablephone As String, ByVal MailAddress As String, ByVal PortableMailAddress As String, ByVal SectionName As String, ByVal PostName As String, ByVal EntranceDate As String, ByVal RetireDate As String) As rtEmployeeManagementTable_Row
            Dim rteEmployeeManagementTable_Row As rtEmployeeManagementTable_Row = CType(Me.NewRow,rtEmployeeManagementTable_Row)
            Dim columnValuesArray() As Object = New Object() {OperatorID, EmployeeID, EmployeeNO, EmploymentClassName, EmployeeNameKana, EmployeeName, Sex, Birthday, Photo, ZipCode, Address, Telephone, Portablephone, MailAddress, PortableMailAddress, SectionName, PostName, EntranceDate, RetireDate}
            rteEmployeeManagementTable_Row.ItemArray = columnValuesArray
            Me.Rows.Add(rteEmployeeManagementTable_Row)
            Return rteEmployeeManagementTable_Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As rtEmployeeManagementTable_DataTable = CType(MyBase.Clone,rtEmployeeManagementTable_DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New rtEmployeeManagementTable_DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnOperatorID = MyBase.Columns("OperatorID")
            Me.columnEmployeeID = MyBase.Columns("EmployeeID")
            Me.columnEmployeeNO = MyBase.Columns("EmployeeNO")
            Me.columnEmploymentClassName = MyBase.Columns("EmploymentClassName")
            Me.columnEmployeeNameKana = MyBase.Columns("EmployeeNameKana")
            Me.columnEmployeeName = MyBase.Columns("EmployeeName")
            Me.columnSex = MyBase.Columns("Sex")
            Me.columnBirthday = MyBase.Columns("Birthday")
            Me.columnPhoto = MyBase.Columns("Photo")
            Me.columnZipCode = MyBase.Columns("ZipCode")
            Me.columnAddress = MyBase.Columns("Address")
            Me.columnTelephone = MyBase.Columns("Telephone")
            Me.columnPortablephone = MyBase.Columns("Portablephone")
            Me.columnMailAddress = MyBase.Columns("MailAddress")
            Me.columnPortableMailAddress = MyBase.Columns("PortableMailAddress")
            Me.columnSectionName = MyBase.Columns("SectionName")
            Me.columnPostName = MyBase.Columns("PostName")
            Me.columnEntranceDate = MyBase.Columns("EntranceDate")
            Me.columnRetireDate = MyBase.Columns("RetireDate")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnOperatorID = New Global.System.Data.DataColumn("OperatorID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorID)
            Me.columnEmployeeID = New Global.System.Data.DataColumn("EmployeeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeID)
            Me.columnEmployeeNO = New Global.System.Data.DataColumn("EmployeeNO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeNO)
            Me.columnEmploymentClassName = New Global.System.Data.DataColumn("EmploymentClassName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmploymentClassName)
            Me.columnEmployeeNameKana = New Global.System.Data.DataColumn("EmployeeNameKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeNameKana)
            Me.columnEmployeeName = New Global.System.Data.DataColumn("EmployeeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeName)
            Me.columnSex = New Global.System.Data.DataColumn("Sex", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSex)
            Me.columnBirthday = New Global.System.Data.DataColumn("Birthday", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBirthday)
            Me.columnPhoto = New Global.System.Data.DataColumn("Photo", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhoto)
            Me.columnZipCode = New Global.System.Data.DataColumn("ZipCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZipCode)
            Me.columnAddress = New Global.System.Data.DataColumn("Address", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress)
            Me.columnTelephone = New Global.System.Data.DataColumn("Telephone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTelephone)
            Me.columnPortablephone = New Global.System.Data.DataColumn("Portablephone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPortablephone)
            Me.columnMailAddress = New Global.System.Data.DataColumn("MailAddress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMailAddress)
            Me.columnPortableMailAddress = New Global.System.Data.DataColumn("PortableMailAddress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPortableMailAddress)
            Me.columnSectionName = New Global.System.Data.DataColumn("SectionName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSectionName)
            Me.columnPostName = New Global.System.Data.DataColumn("PostName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostName)
            Me.columnEntranceDate = New Global.System.Data.DataColumn("EntranceDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntranceDate)
            Me.columnRetireDate = New Global.System.Data.DataColumn("RetireDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRetireDate)
            Me.columnOperatorID.AllowDBNull = false
            Me.columnEmployeeID.AllowDBNull = false
            Me.columnEmployeeNO.MaxLength = 20
            Me.columnEmploymentClassName.MaxLength = 40
            Me.columnEmployeeNameKana.MaxLength = 82
            Me.columnEmployeeName.MaxLength = 82
            Me.columnSex.MaxLength = 2
            Me.columnBirthday.MaxLength = 14
            Me.columnZipCode.MaxLength = 10
            Me.columnAddress.MaxLength = 188
            Me.columnTelephone.MaxLength = 15
            Me.columnPortablephone.MaxLength = 15
            Me.columnMailAddress.MaxLength = 60
            Me.columnPortableMailAddress.MaxLength = 60
            Me.columnSectionName.MaxLength = 120
            Me.columnPostName.MaxLength = 40
            Me.columnEntranceDate.MaxLength = 14
            Me.columnRetireDate.MaxLength = 14
            Me.ExtendedProperties.Add("Generator_RowClassName", "rtEmployeeManagementTable_Row")
            Me.ExtendedProperties.Add("Generator_RowEvArgName", "rtEmployeeManagementTable_RowChangeEvent")
            Me.ExtendedProperties.Add("Generator_RowEvHandlerName", "rtEmployeeManagementTable_RowChangeEventHandler")
            Me.ExtendedProperties.Add("Generator_TableClassName", "rtEmployeeManagementTable_DataTable")
            Me.ExtendedProperties.Add("Generator_TablePropName", "rtEmployeeManagementTable_")
            Me.ExtendedProperties.Add("Generator_TableVarName", "tablertEmployeeManagementTable_")
            Me.ExtendedProperties.Add("Generator_UserTableName", "rtEmployeeManagementTable ")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewrtEmployeeManagementTable_Row() As rtEmployeeManagementTable_Row
            Return CType(Me.NewRow,rtEmployeeManagementTable_Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New rtEmployeeManagementTable_Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(rtEmployeeManagementTable_Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent rtEmployeeManagementTable_RowChanged(Me, New rtEmployeeManagementTable_RowChangeEvent(CType(e.Row,rtEmployeeManagementTable_Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent rtEmployeeManagementTable_RowChanging(Me, New rtEmployeeManagementTable_RowChangeEvent(CType(e.Row,rtEmployeeManagementTable_Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent rtEmployeeManagementTable_RowDeleted(Me, New rtEmployeeManagementTable_RowChangeEvent(CType(e.Row,rtEmployeeManagementTable_Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent rtEmployeeManagementTable_RowDeleting(Me, New rtEmployeeManagementTable_RowChangeEvent(CType(e.Row,rtEmployeeManagementTable_Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovertEmployeeManagementTable_Row(ByVal row As rtEmployeeManagementTable_Row)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
            xs.Add(ds.GetSchemaSerializable)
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
            attribute2.FixedValue = "rtEmployeeManagementTable_DataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeQualificationListDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnOperatorID As Global.System.Data.DataColumn
        
        Private columnEmployeeID As Global.System.Data.DataColumn
        
        Private columnQualificationName As Global.System.Data.DataColumn
        
        Private columnTiming As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "rtEmployeeQualificationList"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property QualificationNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQualificationName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TimingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTiming
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As rtEmployeeQualificationListRow
            Get
                Return CType(Me.Rows(index),rtEmployeeQualificationListRow)
            End Get
        End Property
        
        Public Event rtEmployeeQualificationListRowChanging As rtEmployeeQualificationListRowChangeEventHandler
        
        Public Event rtEmployeeQualificationListRowChanged As rtEmployeeQualificationListRowChangeEventHandler
        
        Public Event rtEmployeeQualificationListRowDeleting As rtEmployeeQualificationListRowChangeEventHandler
        
        Public Event rtEmployeeQualificationListRowDeleted As rtEmployeeQualificationListRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddrtEmployeeQualificationListRow(ByVal row As rtEmployeeQualificationListRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddrtEmployeeQualificationListRow(ByVal OperatorID As Decimal, ByVal EmployeeID As Decimal, ByVal QualificationName As String, ByVal Timing As String) As rtEmployeeQualificationListRow
            Dim rteEmployeeQualificationListRow As rtEmployeeQualificationListRow = CType(Me.NewRow,rtEmployeeQualificationListRow)
            Dim columnValuesArray() As Object = New Object() {OperatorID, EmployeeID, QualificationName, Timing}
            rteEmployeeQualificationListRow.ItemArray = columnValuesArray
            Me.Rows.Add(rteEmployeeQualificationListRow)
            Return rteEmployeeQualificationListRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As rtEmployeeQualificationListDataTable = CType(MyBase.Clone,rtEmployeeQualificationListDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New rtEmployeeQualificationListDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnOperatorID = MyBase.Columns("OperatorID")
            Me.columnEmployeeID = MyBase.Columns("EmployeeID")
            Me.columnQualificationName = MyBase.Columns("QualificationName")
            Me.columnTiming = MyBase.Columns("Timing")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnOperatorID = New Global.System.Data.DataColumn("OperatorID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorID)
            Me.columnEmployeeID = New Global.System.Data.DataColumn("EmployeeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeID)
            Me.columnQualificationName = New Global.System.Data.DataColumn("QualificationName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQualificationName)
            Me.columnTiming = New Global.System.Data.DataColumn("Timing", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTiming)
            Me.columnOperatorID.AllowDBNull = false
            Me.columnEmployeeID.AllowDBNull = false
            Me.columnQualificationName.MaxLength = 40
            Me.columnTiming.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewrtEmployeeQualificationListRow() As rtEmployeeQualificationListRow
            Return CType(Me.NewRow,rtEmployeeQualificationListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New rtEmployeeQualificationListRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(rtEmployeeQualificationListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent rtEmployeeQualificationListRowChanged(Me, New rtEmployeeQualificationListRowChangeEvent(CType(e.Row,rtEmployeeQualificationListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent rtEmployeeQualificationListRowChanging(Me, New rtEmployeeQualificationListRowChangeEvent(CType(e.Row,rtEmployeeQualificationListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent rtEmployeeQualificationListRowDeleted(Me, New rtEmployeeQualificationListRowChangeEvent(CType(e.Row,rtEmployeeQualificationListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent rtEmployeeQualificationListRowDeleting(Me, New rtEmployeeQualificationListRowChangeEvent(CType(e.Row,rtEmployeeQualificationListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovertEmployeeQualificationListRow(ByVal row As rtEmployeeQualificationListRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
            xs.Add(ds.GetSchemaSerializable)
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
            attribute2.FixedValue = "rtEmployeeQualificationListDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeSchoolHistoryListDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnOperatorID As Global.System.Data.DataColumn
        
        Private columnEmployeeID As Global.System.Data.DataColumn
        
        Private columnSchoolName As Global.System.Data.DataColumn
        
        Private columnTiming As Global.System.Data.DataColumn
        
        Private columnSchoolHistoryClassName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "rtEmployeeSchoolHistoryList"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SchoolNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchoolName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TimingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTiming
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SchoolHistoryClassNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchoolHistoryClassName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As rtEmployeeSchoolHistoryListRow
            Get
                Return CType(Me.Rows(index),rtEmployeeSchoolHistoryListRow)
            End Get
        End Property
        
        Public Event rtEmployeeSchoolHistoryListRowChanging As rtEmployeeSchoolHistoryListRowChangeEventHandler
        
        Public Event rtEmployeeSchoolHistoryListRowChanged As rtEmployeeSchoolHistoryListRowChangeEventHandler
        
        Public Event rtEmployeeSchoolHistoryListRowDeleting As rtEmployeeSchoolHistoryListRowChangeEventHandler
        
        Public Event rtEmployeeSchoolHistoryListRowDeleted As rtEmployeeSchoolHistoryListRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddrtEmployeeSchoolHistoryListRow(ByVal row As rtEmployeeSchoolHistoryListRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddrtEmployeeSchoolHistoryListRow(ByVal OperatorID As Decimal, ByVal EmployeeID As Decimal, ByVal SchoolName As String, ByVal Timing As String, ByVal SchoolHistoryClassName As String) As rtEmployeeSchoolHistoryListRow
            Dim rteEmployeeSchoolHistoryListRow As rtEmployeeSchoolHistoryListRow = CType(Me.NewRow,rtEmployeeSchoolHistoryListRow)
            Dim columnValuesArray() As Object = New Object() {OperatorID, EmployeeID, SchoolName, Timing, SchoolHistoryClassName}
            rteEmployeeSchoolHistoryListRow.ItemArray = columnValuesArray
            Me.Rows.Add(rteEmployeeSchoolHistoryListRow)
            Return rteEmployeeSchoolHistoryListRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As rtEmployeeSchoolHistoryListDataTable = CType(MyBase.Clone,rtEmployeeSchoolHistoryListDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New rtEmployeeSchoolHistoryListDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnOperatorID = MyBase.Columns("OperatorID")
            Me.columnEmployeeID = MyBase.Columns("EmployeeID")
            Me.columnSchoolName = MyBase.Columns("SchoolName")
            Me.columnTiming = MyBase.Columns("Timing")
            Me.columnSchoolHistoryClassName = MyBase.Columns("SchoolHistoryClassName")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnOperatorID = New Global.System.Data.DataColumn("OperatorID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorID)
            Me.columnEmployeeID = New Global.System.Data.DataColumn("EmployeeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeID)
            Me.columnSchoolName = New Global.System.Data.DataColumn("SchoolName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchoolName)
            Me.columnTiming = New Global.System.Data.DataColumn("Timing", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTiming)
            Me.columnSchoolHistoryClassName = New Global.System.Data.DataColumn("SchoolHistoryClassName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchoolHistoryClassName)
            Me.columnOperatorID.AllowDBNull = false
            Me.columnEmployeeID.AllowDBNull = false
            Me.columnSchoolName.MaxLength = 40
            Me.columnTiming.MaxLength = 10
            Me.columnSchoolHistoryClassName.MaxLength = 20
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewrtEmployeeSchoolHistoryListRow() As rtEmployeeSchoolHistoryListRow
            Return CType(Me.NewRow,rtEmployeeSchoolHistoryListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New rtEmployeeSchoolHistoryListRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(rtEmployeeSchoolHistoryListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent rtEmployeeSchoolHistoryListRowChanged(Me, New rtEmployeeSchoolHistoryListRowChangeEvent(CType(e.Row,rtEmployeeSchoolHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent rtEmployeeSchoolHistoryListRowChanging(Me, New rtEmployeeSchoolHistoryListRowChangeEvent(CType(e.Row,rtEmployeeSchoolHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent rtEmployeeSchoolHistoryListRowDeleted(Me, New rtEmployeeSchoolHistoryListRowChangeEvent(CType(e.Row,rtEmployeeSchoolHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent rtEmployeeSchoolHistoryListRowDeleting(Me, New rtEmployeeSchoolHistoryListRowChangeEvent(CType(e.Row,rtEmployeeSchoolHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovertEmployeeSchoolHistoryListRow(ByVal row As rtEmployeeSchoolHistoryListRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
            xs.Add(ds.GetSchemaSerializable)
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
            attribute2.FixedValue = "rtEmployeeSchoolHistoryListDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeCompanyListDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnOperatorID As Global.System.Data.DataColumn
        
        Private columnEmployeeID As Global.System.Data.DataColumn
        
        Private columnCompanyName As Global.System.Data.DataColumn
        
        Private columnTiming As Global.System.Data.DataColumn
        
        Private columnCompanyHistoryClassName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "rtEmployeeCompanyList"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TimingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTiming
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CompanyHistoryClassNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyHistoryClassName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As rtEmployeeCompanyListRow
            Get
                Return CType(Me.Rows(index),rtEmployeeCompanyListRow)
            End Get
        End Property
        
        Public Event rtEmployeeCompanyListRowChanging As rtEmployeeCompanyListRowChangeEventHandler
        
        Public Event rtEmployeeCompanyListRowChanged As rtEmployeeCompanyListRowChangeEventHandler
        
        Public Event rtEmployeeCompanyListRowDeleting As rtEmployeeCompanyListRowChangeEventHandler
        
        Public Event rtEmployeeCompanyListRowDeleted As rtEmployeeCompanyListRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddrtEmployeeCompanyListRow(ByVal row As rtEmployeeCompanyListRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddrtEmployeeCompanyListRow(ByVal OperatorID As Decimal, ByVal EmployeeID As Decimal, ByVal CompanyName As String, ByVal Timing As String, ByVal CompanyHistoryClassName As String) As rtEmployeeCompanyListRow
            Dim rteEmployeeCompanyListRow As rtEmployeeCompanyListRow = CType(Me.NewRow,rtEmployeeCompanyListRow)
            Dim columnValuesArray() As Object = New Object() {OperatorID, EmployeeID, CompanyName, Timing, CompanyHistoryClassName}
            rteEmployeeCompanyListRow.ItemArray = columnValuesArray
            Me.Rows.Add(rteEmployeeCompanyListRow)
            Return rteEmployeeCompanyListRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As rtEmployeeCompanyListDataTable = CType(MyBase.Clone,rtEmployeeCompanyListDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New rtEmployeeCompanyListDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnOperatorID = MyBase.Columns("OperatorID")
            Me.columnEmployeeID = MyBase.Columns("EmployeeID")
            Me.columnCompanyName = MyBase.Columns("CompanyName")
            Me.columnTiming = MyBase.Columns("Timing")
            Me.columnCompanyHistoryClassName = MyBase.Columns("CompanyHistoryClassName")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnOperatorID = New Global.System.Data.DataColumn("OperatorID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorID)
            Me.columnEmployeeID = New Global.System.Data.DataColumn("EmployeeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeID)
            Me.columnCompanyName = New Global.System.Data.DataColumn("CompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompanyName)
            Me.columnTiming = New Global.System.Data.DataColumn("Timing", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTiming)
            Me.columnCompanyHistoryClassName = New Global.System.Data.DataColumn("CompanyHistoryClassName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompanyHistoryClassName)
            Me.columnOperatorID.AllowDBNull = false
            Me.columnEmployeeID.AllowDBNull = false
            Me.columnCompanyName.MaxLength = 40
            Me.columnTiming.MaxLength = 10
            Me.columnCompanyHistoryClassName.MaxLength = 20
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewrtEmployeeCompanyListRow() As rtEmployeeCompanyListRow
            Return CType(Me.NewRow,rtEmployeeCompanyListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New rtEmployeeCompanyListRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(rtEmployeeCompanyListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent rtEmployeeCompanyListRowChanged(Me, New rtEmployeeCompanyListRowChangeEvent(CType(e.Row,rtEmployeeCompanyListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent rtEmployeeCompanyListRowChanging(Me, New rtEmployeeCompanyListRowChangeEvent(CType(e.Row,rtEmployeeCompanyListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent rtEmployeeCompanyListRowDeleted(Me, New rtEmployeeCompanyListRowChangeEvent(CType(e.Row,rtEmployeeCompanyListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent rtEmployeeCompanyListRowDeleting(Me, New rtEmployeeCompanyListRowChangeEvent(CType(e.Row,rtEmployeeCompanyListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovertEmployeeCompanyListRow(ByVal row As rtEmployeeCompanyListRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
            xs.Add(ds.GetSchemaSerializable)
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
            attribute2.FixedValue = "rtEmployeeCompanyListDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtSectionHistoryListDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnOperatorID As Global.System.Data.DataColumn
        
        Private columnEmployeeID As Global.System.Data.DataColumn
        
        Private columnSectionName As Global.System.Data.DataColumn
        
        Private columnStartDate As Global.System.Data.DataColumn
        
        Private columnEndDate As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "rtSectionHistoryList"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SectionNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSectionName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As rtSectionHistoryListRow
            Get
                Return CType(Me.Rows(index),rtSectionHistoryListRow)
            End Get
        End Property
        
        Public Event rtSectionHistoryListRowChanging As rtSectionHistoryListRowChangeEventHandler
        
        Public Event rtSectionHistoryListRowChanged As rtSectionHistoryListRowChangeEventHandler
        
        Public Event rtSectionHistoryListRowDeleting As rtSectionHistoryListRowChangeEventHandler
        
        Public Event rtSectionHistoryListRowDeleted As rtSectionHistoryListRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddrtSectionHistoryListRow(ByVal row As rtSectionHistoryListRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddrtSectionHistoryListRow(ByVal OperatorID As Decimal, ByVal EmployeeID As Decimal, ByVal SectionName As String, ByVal StartDate As String, ByVal EndDate As String) As rtSectionHistoryListRow
            Dim rteSectionHistoryListRow As rtSectionHistoryListRow = CType(Me.NewRow,rtSectionHistoryListRow)
            Dim columnValuesArray() As Object = New Object() {OperatorID, EmployeeID, SectionName, StartDate, EndDate}
            rteSectionHistoryListRow.ItemArray = columnValuesArray
            Me.Rows.Add(rteSectionHistoryListRow)
            Return rteSectionHistoryListRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As rtSectionHistoryListDataTable = CType(MyBase.Clone,rtSectionHistoryListDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New rtSectionHistoryListDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnOperatorID = MyBase.Columns("OperatorID")
            Me.columnEmployeeID = MyBase.Columns("EmployeeID")
            Me.columnSectionName = MyBase.Columns("SectionName")
            Me.columnStartDate = MyBase.Columns("StartDate")
            Me.columnEndDate = MyBase.Columns("EndDate")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnOperatorID = New Global.System.Data.DataColumn("OperatorID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorID)
            Me.columnEmployeeID = New Global.System.Data.DataColumn("EmployeeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeID)
            Me.columnSectionName = New Global.System.Data.DataColumn("SectionName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSectionName)
            Me.columnStartDate = New Global.System.Data.DataColumn("StartDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDate)
            Me.columnEndDate = New Global.System.Data.DataColumn("EndDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDate)
            Me.columnOperatorID.AllowDBNull = false
            Me.columnEmployeeID.AllowDBNull = false
            Me.columnSectionName.MaxLength = 120
            Me.columnStartDate.MaxLength = 14
            Me.columnEndDate.MaxLength = 14
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewrtSectionHistoryListRow() As rtSectionHistoryListRow
            Return CType(Me.NewRow,rtSectionHistoryListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New rtSectionHistoryListRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(rtSectionHistoryListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent rtSectionHistoryListRowChanged(Me, New rtSectionHistoryListRowChangeEvent(CType(e.Row,rtSectionHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent rtSectionHistoryListRowChanging(Me, New rtSectionHistoryListRowChangeEvent(CType(e.Row,rtSectionHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent rtSectionHistoryListRowDeleted(Me, New rtSectionHistoryListRowChangeEvent(CType(e.Row,rtSectionHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent rtSectionHistoryListRowDeleting(Me, New rtSectionHistoryListRowChangeEvent(CType(e.Row,rtSectionHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovertSectionHistoryListRow(ByVal row As rtSectionHistoryListRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
            xs.Add(ds.GetSchemaSerializable)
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
            attribute2.FixedValue = "rtSectionHistoryListDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtPostHistoryListDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnOperatorID As Global.System.Data.DataColumn
        
        Private columnEmployeeID As Global.System.Data.DataColumn
        
        Private columnPostName As Global.System.Data.DataColumn
        
        Private columnStartDate As Global.System.Data.DataColumn
        
        Private columnEndDate As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "rtPostHistoryList"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OperatorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PostNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As rtPostHistoryListRow
            Get
                Return CType(Me.Rows(index),rtPostHistoryListRow)
            End Get
        End Property
        
        Public Event rtPostHistoryListRowChanging As rtPostHistoryListRowChangeEventHandler
        
        Public Event rtPostHistoryListRowChanged As rtPostHistoryListRowChangeEventHandler
        
        Public Event rtPostHistoryListRowDeleting As rtPostHistoryListRowChangeEventHandler
        
        Public Event rtPostHistoryListRowDeleted As rtPostHistoryListRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddrtPostHistoryListRow(ByVal row As rtPostHistoryListRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddrtPostHistoryListRow(ByVal OperatorID As Decimal, ByVal EmployeeID As Decimal, ByVal PostName As String, ByVal StartDate As String, ByVal EndDate As String) As rtPostHistoryListRow
            Dim rtePostHistoryListRow As rtPostHistoryListRow = CType(Me.NewRow,rtPostHistoryListRow)
            Dim columnValuesArray() As Object = New Object() {OperatorID, EmployeeID, PostName, StartDate, EndDate}
            rtePostHistoryListRow.ItemArray = columnValuesArray
            Me.Rows.Add(rtePostHistoryListRow)
            Return rtePostHistoryListRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As rtPostHistoryListDataTable = CType(MyBase.Clone,rtPostHistoryListDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New rtPostHistoryListDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnOperatorID = MyBase.Columns("OperatorID")
            Me.columnEmployeeID = MyBase.Columns("EmployeeID")
            Me.columnPostName = MyBase.Columns("PostName")
            Me.columnStartDate = MyBase.Columns("StartDate")
            Me.columnEndDate = MyBase.Columns("EndDate")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnOperatorID = New Global.System.Data.DataColumn("OperatorID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorID)
            Me.columnEmployeeID = New Global.System.Data.DataColumn("EmployeeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeID)
            Me.columnPostName = New Global.System.Data.DataColumn("PostName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostName)
            Me.columnStartDate = New Global.System.Data.DataColumn("StartDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDate)
            Me.columnEndDate = New Global.System.Data.DataColumn("EndDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDate)
            Me.columnOperatorID.AllowDBNull = false
            Me.columnEmployeeID.AllowDBNull = false
            Me.columnPostName.MaxLength = 40
            Me.columnStartDate.MaxLength = 14
            Me.columnEndDate.MaxLength = 14
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewrtPostHistoryListRow() As rtPostHistoryListRow
            Return CType(Me.NewRow,rtPostHistoryListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New rtPostHistoryListRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(rtPostHistoryListRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent rtPostHistoryListRowChanged(Me, New rtPostHistoryListRowChangeEvent(CType(e.Row,rtPostHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent rtPostHistoryListRowChanging(Me, New rtPostHistoryListRowChangeEvent(CType(e.Row,rtPostHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent rtPostHistoryListRowDeleted(Me, New rtPostHistoryListRowChangeEvent(CType(e.Row,rtPostHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent rtPostHistoryListRowDeleting(Me, New rtPostHistoryListRowChangeEvent(CType(e.Row,rtPostHistoryListRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovertPostHistoryListRow(ByVal row As rtPostHistoryListRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
            xs.Add(ds.GetSchemaSerializable)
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
            attribute2.FixedValue = "rtPostHistoryListDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeManagementTable_Row
        Inherits Global.System.Data.DataRow
        
        Private tablertEmployeeManagementTable_ As rtEmployeeManagementTable_DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablertEmployeeManagementTable_ = CType(Me.Table,rtEmployeeManagementTable_DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeManagementTable_.OperatorIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.OperatorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeManagementTable_.EmployeeIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.EmployeeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeNO() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.EmployeeNOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'EmployeeNO' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.EmployeeNOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmploymentClassName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.EmploymentClassNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'EmploymentClassName' の値は DBNull " &
                            "です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.EmploymentClassNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeNameKana() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.EmployeeNameKanaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'EmployeeNameKana' の値は DBNull で" &
                            "す。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.EmployeeNameKanaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.EmployeeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'EmployeeName' の値は DBNull です。",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.EmployeeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sex() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.SexColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'Sex' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.SexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Birthday() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.BirthdayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'Birthday' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.BirthdayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Photo() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.PhotoColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'Photo' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.PhotoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ZipCode() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.ZipCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'ZipCode' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.ZipCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Address() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.AddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'Address' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.AddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Telephone() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.TelephoneColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'Telephone' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.TelephoneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Portablephone() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.PortablephoneColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'Portablephone' の値は DBNull です。",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.PortablephoneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MailAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.MailAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'MailAddress' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.MailAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PortableMailAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.PortableMailAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'PortableMailAddress' の値は DBNu" &
                            "ll です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.PortableMailAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SectionName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.SectionNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'SectionName' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.SectionNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PostName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.PostNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'PostName' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.PostNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EntranceDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.EntranceDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'EntranceDate' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.EntranceDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RetireDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeManagementTable_.RetireDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeManagementTable ' にある列 'RetireDate' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeManagementTable_.RetireDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEmployeeNONull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.EmployeeNOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEmployeeNONull()
            Me(Me.tablertEmployeeManagementTable_.EmployeeNOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEmploymentClassNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.EmploymentClassNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEmploymentClassNameNull()
            Me(Me.tablertEmployeeManagementTable_.EmploymentClassNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEmployeeNameKanaNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.EmployeeNameKanaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEmployeeNameKanaNull()
            Me(Me.tablertEmployeeManagementTable_.EmployeeNameKanaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEmployeeNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.EmployeeNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEmployeeNameNull()
            Me(Me.tablertEmployeeManagementTable_.EmployeeNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSexNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.SexColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSexNull()
            Me(Me.tablertEmployeeManagementTable_.SexColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBirthdayNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.BirthdayColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBirthdayNull()
            Me(Me.tablertEmployeeManagementTable_.BirthdayColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPhotoNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.PhotoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPhotoNull()
            Me(Me.tablertEmployeeManagementTable_.PhotoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZipCodeNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.ZipCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZipCodeNull()
            Me(Me.tablertEmployeeManagementTable_.ZipCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAddressNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.AddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAddressNull()
            Me(Me.tablertEmployeeManagementTable_.AddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTelephoneNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.TelephoneColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTelephoneNull()
            Me(Me.tablertEmployeeManagementTable_.TelephoneColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPortablephoneNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.PortablephoneColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPortablephoneNull()
            Me(Me.tablertEmployeeManagementTable_.PortablephoneColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMailAddressNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.MailAddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMailAddressNull()
            Me(Me.tablertEmployeeManagementTable_.MailAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPortableMailAddressNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.PortableMailAddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPortableMailAddressNull()
            Me(Me.tablertEmployeeManagementTable_.PortableMailAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSectionNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.SectionNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSectionNameNull()
            Me(Me.tablertEmployeeManagementTable_.SectionNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPostNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.PostNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPostNameNull()
            Me(Me.tablertEmployeeManagementTable_.PostNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntranceDateNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.EntranceDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntranceDateNull()
            Me(Me.tablertEmployeeManagementTable_.EntranceDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRetireDateNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeManagementTable_.RetireDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRetireDateNull()
            Me(Me.tablertEmployeeManagementTable_.RetireDateColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeQualificationListRow
        Inherits Global.System.Data.DataRow
        
        Private tablertEmployeeQualificationList As rtEmployeeQualificationListDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablertEmployeeQualificationList = CType(Me.Table,rtEmployeeQualificationListDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeQualificationList.OperatorIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeQualificationList.OperatorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeQualificationList.EmployeeIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeQualificationList.EmployeeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property QualificationName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeQualificationList.QualificationNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeQualificationList' にある列 'QualificationName' の値は DBNul" &
                            "l です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeQualificationList.QualificationNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Timing() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeQualificationList.TimingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeQualificationList' にある列 'Timing' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeQualificationList.TimingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsQualificationNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeQualificationList.QualificationNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetQualificationNameNull()
            Me(Me.tablertEmployeeQualificationList.QualificationNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTimingNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeQualificationList.TimingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTimingNull()
            Me(Me.tablertEmployeeQualificationList.TimingColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeSchoolHistoryListRow
        Inherits Global.System.Data.DataRow
        
        Private tablertEmployeeSchoolHistoryList As rtEmployeeSchoolHistoryListDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablertEmployeeSchoolHistoryList = CType(Me.Table,rtEmployeeSchoolHistoryListDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeSchoolHistoryList.OperatorIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeSchoolHistoryList.OperatorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeSchoolHistoryList.EmployeeIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeSchoolHistoryList.EmployeeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SchoolName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeSchoolHistoryList.SchoolNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeSchoolHistoryList' にある列 'SchoolName' の値は DBNull です。",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeSchoolHistoryList.SchoolNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Timing() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeSchoolHistoryList.TimingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeSchoolHistoryList' にある列 'Timing' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeSchoolHistoryList.TimingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SchoolHistoryClassName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeSchoolHistoryList.SchoolHistoryClassNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeSchoolHistoryList' にある列 'SchoolHistoryClassName' の値は D" &
                            "BNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeSchoolHistoryList.SchoolHistoryClassNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSchoolNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeSchoolHistoryList.SchoolNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSchoolNameNull()
            Me(Me.tablertEmployeeSchoolHistoryList.SchoolNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTimingNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeSchoolHistoryList.TimingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTimingNull()
            Me(Me.tablertEmployeeSchoolHistoryList.TimingColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSchoolHistoryClassNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeSchoolHistoryList.SchoolHistoryClassNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSchoolHistoryClassNameNull()
            Me(Me.tablertEmployeeSchoolHistoryList.SchoolHistoryClassNameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeCompanyListRow
        Inherits Global.System.Data.DataRow
        
        Private tablertEmployeeCompanyList As rtEmployeeCompanyListDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablertEmployeeCompanyList = CType(Me.Table,rtEmployeeCompanyListDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeCompanyList.OperatorIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeCompanyList.OperatorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeID() As Decimal
            Get
                Return CType(Me(Me.tablertEmployeeCompanyList.EmployeeIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertEmployeeCompanyList.EmployeeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CompanyName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeCompanyList.CompanyNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeCompanyList' にある列 'CompanyName' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeCompanyList.CompanyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Timing() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeCompanyList.TimingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeCompanyList' にある列 'Timing' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeCompanyList.TimingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CompanyHistoryClassName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertEmployeeCompanyList.CompanyHistoryClassNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtEmployeeCompanyList' にある列 'CompanyHistoryClassName' の値は DBN" &
                            "ull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertEmployeeCompanyList.CompanyHistoryClassNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeCompanyList.CompanyNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCompanyNameNull()
            Me(Me.tablertEmployeeCompanyList.CompanyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTimingNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeCompanyList.TimingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTimingNull()
            Me(Me.tablertEmployeeCompanyList.TimingColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCompanyHistoryClassNameNull() As Boolean
            Return Me.IsNull(Me.tablertEmployeeCompanyList.CompanyHistoryClassNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCompanyHistoryClassNameNull()
            Me(Me.tablertEmployeeCompanyList.CompanyHistoryClassNameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtSectionHistoryListRow
        Inherits Global.System.Data.DataRow
        
        Private tablertSectionHistoryList As rtSectionHistoryListDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablertSectionHistoryList = CType(Me.Table,rtSectionHistoryListDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorID() As Decimal
            Get
                Return CType(Me(Me.tablertSectionHistoryList.OperatorIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertSectionHistoryList.OperatorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeID() As Decimal
            Get
                Return CType(Me(Me.tablertSectionHistoryList.EmployeeIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertSectionHistoryList.EmployeeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SectionName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertSectionHistoryList.SectionNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtSectionHistoryList' にある列 'SectionName' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertSectionHistoryList.SectionNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StartDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablertSectionHistoryList.StartDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtSectionHistoryList' にある列 'StartDate' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertSectionHistoryList.StartDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EndDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablertSectionHistoryList.EndDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtSectionHistoryList' にある列 'EndDate' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertSectionHistoryList.EndDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSectionNameNull() As Boolean
            Return Me.IsNull(Me.tablertSectionHistoryList.SectionNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSectionNameNull()
            Me(Me.tablertSectionHistoryList.SectionNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStartDateNull() As Boolean
            Return Me.IsNull(Me.tablertSectionHistoryList.StartDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStartDateNull()
            Me(Me.tablertSectionHistoryList.StartDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEndDateNull() As Boolean
            Return Me.IsNull(Me.tablertSectionHistoryList.EndDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEndDateNull()
            Me(Me.tablertSectionHistoryList.EndDateColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtPostHistoryListRow
        Inherits Global.System.Data.DataRow
        
        Private tablertPostHistoryList As rtPostHistoryListDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablertPostHistoryList = CType(Me.Table,rtPostHistoryListDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OperatorID() As Decimal
            Get
                Return CType(Me(Me.tablertPostHistoryList.OperatorIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertPostHistoryList.OperatorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmployeeID() As Decimal
            Get
                Return CType(Me(Me.tablertPostHistoryList.EmployeeIDColumn),Decimal)
            End Get
            Set
                Me(Me.tablertPostHistoryList.EmployeeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PostName() As String
            Get
                Try 
                    Return CType(Me(Me.tablertPostHistoryList.PostNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtPostHistoryList' にある列 'PostName' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertPostHistoryList.PostNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StartDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablertPostHistoryList.StartDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtPostHistoryList' にある列 'StartDate' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertPostHistoryList.StartDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EndDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablertPostHistoryList.EndDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'rtPostHistoryList' にある列 'EndDate' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tablertPostHistoryList.EndDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPostNameNull() As Boolean
            Return Me.IsNull(Me.tablertPostHistoryList.PostNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPostNameNull()
            Me(Me.tablertPostHistoryList.PostNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStartDateNull() As Boolean
            Return Me.IsNull(Me.tablertPostHistoryList.StartDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStartDateNull()
            Me(Me.tablertPostHistoryList.StartDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEndDateNull() As Boolean
            Return Me.IsNull(Me.tablertPostHistoryList.EndDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEndDateNull()
            Me(Me.tablertPostHistoryList.EndDateColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeManagementTable_RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As rtEmployeeManagementTable_Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As rtEmployeeManagementTable_Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As rtEmployeeManagementTable_Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeQualificationListRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As rtEmployeeQualificationListRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As rtEmployeeQualificationListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As rtEmployeeQualificationListRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeSchoolHistoryListRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As rtEmployeeSchoolHistoryListRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As rtEmployeeSchoolHistoryListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As rtEmployeeSchoolHistoryListRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtEmployeeCompanyListRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As rtEmployeeCompanyListRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As rtEmployeeCompanyListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As rtEmployeeCompanyListRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtSectionHistoryListRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As rtSectionHistoryListRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As rtSectionHistoryListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As rtSectionHistoryListRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class rtPostHistoryListRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As rtPostHistoryListRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As rtPostHistoryListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As rtPostHistoryListRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
