'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("Phonebook"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class Phonebook
    Inherits Global.System.Data.DataSet
    
    Private tablePhonebook As PhonebookDataTable
    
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
            If (Not (ds.Tables("Phonebook")) Is Nothing) Then
                MyBase.Tables.Add(New PhonebookDataTable(ds.Tables("Phonebook")))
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
    Public ReadOnly Property Phonebook() As PhonebookDataTable
        Get
            Return Me.tablePhonebook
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
        Dim cln As Phonebook = CType(MyBase.Clone,Phonebook)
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
            If (Not (ds.Tables("Phonebook")) Is Nothing) Then
                MyBase.Tables.Add(New PhonebookDataTable(ds.Tables("Phonebook")))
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
        Me.tablePhonebook = CType(MyBase.Tables("Phonebook"),PhonebookDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePhonebook) Is Nothing) Then
                Me.tablePhonebook.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "Phonebook"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/Phonebook.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablePhonebook = New PhonebookDataTable()
        MyBase.Tables.Add(Me.tablePhonebook)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializePhonebook() As Boolean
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
        Dim ds As Phonebook = New Phonebook()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        xs.Add(ds.GetSchemaSerializable)
        Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any1.Namespace = ds.Namespace
        sequence.Items.Add(any1)
        type.Particle = sequence
        Return type
    End Function
    
    Public Delegate Sub PhonebookRowChangeEventHandler(ByVal sender As Object, ByVal e As PhonebookRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class PhonebookDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnPhoneNumber As Global.System.Data.DataColumn
        
        Private columnPhoneBookID As Global.System.Data.DataColumn
        
        Private columnURI As Global.System.Data.DataColumn
        
        Private columnFavourite As Global.System.Data.DataColumn
        
        Private columnRingTone As Global.System.Data.DataColumn
        
        Private columnExtras1 As Global.System.Data.DataColumn
        
        Private columnExtras2 As Global.System.Data.DataColumn
        
        Private columnExtras3 As Global.System.Data.DataColumn
        
        Private columnExtras4 As Global.System.Data.DataColumn
        
        Private columnExtras5 As Global.System.Data.DataColumn
        
        Private columnExtras6 As Global.System.Data.DataColumn
        
        Private columnExtras7 As Global.System.Data.DataColumn
        
        Private columnExtras8 As Global.System.Data.DataColumn
        
        Private columnExtras9 As Global.System.Data.DataColumn
        
        Private columnExtras10 As Global.System.Data.DataColumn
        
        Private columnExtras11 As Global.System.Data.DataColumn
        
        Private columnExtras12 As Global.System.Data.DataColumn
        
        Private columnExtras13 As Global.System.Data.DataColumn
        
        Private columnExtras14 As Global.System.Data.DataColumn
        
        Private columnExtras15 As Global.System.Data.DataColumn
        
        Private columnExtras16 As Global.System.Data.DataColumn
        
        Private columnExtras17 As Global.System.Data.DataColumn
        
        Private columnExtras18 As Global.System.Data.DataColumn
        
        Private columnExtras19 As Global.System.Data.DataColumn
        
        Private columnExtras20 As Global.System.Data.DataColumn
        
        Private columnExtras21 As Global.System.Data.DataColumn
        
        Private columnExtras22 As Global.System.Data.DataColumn
        
        Private columnExtras23 As Global.System.Data.DataColumn
        
        Private columnExtras24 As Global.System.Data.DataColumn
        
        Private columnExtras25 As Global.System.Data.DataColumn
        
        Private columnExtras26 As Global.System.Data.DataColumn
        
        Private columnExtras27 As Global.System.Data.DataColumn
        
        Private columnExtras28 As Global.System.Data.DataColumn
        
        Private columnExtras29 As Global.System.Data.DataColumn
        
        Private columnExtras30 As Global.System.Data.DataColumn
        
        Private columnExtran1 As Global.System.Data.DataColumn
        
        Private columnExtran2 As Global.System.Data.DataColumn
        
        Private columnExtran3 As Global.System.Data.DataColumn
        
        Private columnExtran4 As Global.System.Data.DataColumn
        
        Private columnExtran5 As Global.System.Data.DataColumn
        
        Private columnExtran6 As Global.System.Data.DataColumn
        
        Private columnExtran7 As Global.System.Data.DataColumn
        
        Private columnExtran8 As Global.System.Data.DataColumn
        
        Private columnExtran9 As Global.System.Data.DataColumn
        
        Private columnExtran10 As Global.System.Data.DataColumn
        
        Private columnExtran11 As Global.System.Data.DataColumn
        
        Private columnExtran12 As Global.System.Data.DataColumn
        
        Private columnExtran13 As Global.System.Data.DataColumn
        
        Private columnExtran14 As Global.System.Data.DataColumn
        
        Private columnExtran15 As Global.System.Data.DataColumn
        
        Private columnExtran16 As Global.System.Data.DataColumn
        
        Private columnExtran17 As Global.System.Data.DataColumn
        
        Private columnExtran18 As Global.System.Data.DataColumn
        
        Private columnExtran19 As Global.System.Data.DataColumn
        
        Private columnExtran20 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Phonebook"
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
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PhoneNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhoneNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PhoneBookIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhoneBookID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property URIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnURI
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FavouriteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFavourite
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RingToneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRingTone
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras16
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras17
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras18
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras19
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras21Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras21
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras22Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras22
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras23Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras23
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras24Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras24
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras25Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras25
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras26Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras26
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras27Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras27
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras28Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras28
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras29Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras29
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extras30Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtras30
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran16
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran17
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran18
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran19
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Extran20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtran20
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As PhonebookRow
            Get
                Return CType(Me.Rows(index),PhonebookRow)
            End Get
        End Property
        
        Public Event PhonebookRowChanging As PhonebookRowChangeEventHandler
        
        Public Event PhonebookRowChanged As PhonebookRowChangeEventHandler
        
        Public Event PhonebookRowDeleting As PhonebookRowChangeEventHandler
        
        Public Event PhonebookRowDeleted As PhonebookRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPhonebookRow(ByVal row As PhonebookRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddPhonebookRow( _
                    ByVal Name As String,  _
                    ByVal PhoneNumber As String,  _
                    ByVal PhoneBookID As Long,  _
                    ByVal URI As String,  _
                    ByVal Favourite As Long,  _
                    ByVal RingTone As String,  _
                    ByVal Extras1 As String,  _
                    ByVal Extras2 As String,  _
                    ByVal Extras3 As String,  _
                    ByVal Extras4 As String,  _
                    ByVal Extras5 As String,  _
                    ByVal Extras6 As String,  _
                    ByVal Extras7 As String,  _
                    ByVal Extras8 As String,  _
                    ByVal Extras9 As String,  _
                    ByVal Extras10 As String,  _
                    ByVal Extras11 As String,  _
                    ByVal Extras12 As String,  _
                    ByVal Extras13 As String,  _
                    ByVal Extras14 As String,  _
                    ByVal Extras15 As String,  _
                    ByVal Extras16 As String,  _
                    ByVal Extras17 As String,  _
                    ByVal Extras18 As String,  _
                    ByVal Extras19 As String,  _
                    ByVal Extras20 As String,  _
                    ByVal Extras21 As String,  _
                    ByVal Extras22 As String,  _
                    ByVal Extras23 As String,  _
                    ByVal Extras24 As String,  _
                    ByVal Extras25 As String,  _
                    ByVal Extras26 As String,  _
                    ByVal Extras27 As String,  _
                    ByVal Extras28 As String,  _
                    ByVal Extras29 As String,  _
                    ByVal Extras30 As String,  _
                    ByVal Extran1 As Long,  _
                    ByVal Extran2 As Long,  _
                    ByVal Extran3 As Long,  _
                    ByVal Extran4 As Long,  _
                    ByVal Extran5 As Long,  _
                    ByVal Extran6 As Long,  _
                    ByVal Extran7 As Long,  _
                    ByVal Extran8 As Long,  _
                    ByVal Extran9 As Long,  _
                    ByVal Extran10 As Long,  _
                    ByVal Extran11 As Long,  _
                    ByVal Extran12 As Long,  _
                    ByVal Extran13 As Long,  _
                    ByVal Extran14 As Long,  _
                    ByVal Extran15 As Long,  _
                    ByVal Extran16 As Long,  _
                    ByVal Extran17 As Long,  _
                    ByVal Extran18 As Long,  _
                    ByVal Extran19 As Long,  _
                    ByVal Extran20 As Long) As PhonebookRow
            Dim rowPhonebookRow As PhonebookRow = CType(Me.NewRow,PhonebookRow)
            rowPhonebookRow.ItemArray = New Object() {Name, PhoneNumber, PhoneBookID, URI, Favourite, RingTone, Extras1, Extras2, Extras3, Extras4, Extras5, Extras6, Extras7, Extras8, Extras9, Extras10, Extras11, Extras12, Extras13, Extras14, Extras15, Extras16, Extras17, Extras18, Extras19, Extras20, Extras21, Extras22, Extras23, Extras24, Extras25, Extras26, Extras27, Extras28, Extras29, Extras30, Extran1, Extran2, Extran3, Extran4, Extran5, Extran6, Extran7, Extran8, Extran9, Extran10, Extran11, Extran12, Extran13, Extran14, Extran15, Extran16, Extran17, Extran18, Extran19, Extran20}
            Me.Rows.Add(rowPhonebookRow)
            Return rowPhonebookRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PhonebookDataTable = CType(MyBase.Clone,PhonebookDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PhonebookDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnPhoneNumber = MyBase.Columns("PhoneNumber")
            Me.columnPhoneBookID = MyBase.Columns("PhoneBookID")
            Me.columnURI = MyBase.Columns("URI")
            Me.columnFavourite = MyBase.Columns("Favourite")
            Me.columnRingTone = MyBase.Columns("RingTone")
            Me.columnExtras1 = MyBase.Columns("Extras1")
            Me.columnExtras2 = MyBase.Columns("Extras2")
            Me.columnExtras3 = MyBase.Columns("Extras3")
            Me.columnExtras4 = MyBase.Columns("Extras4")
            Me.columnExtras5 = MyBase.Columns("Extras5")
            Me.columnExtras6 = MyBase.Columns("Extras6")
            Me.columnExtras7 = MyBase.Columns("Extras7")
            Me.columnExtras8 = MyBase.Columns("Extras8")
            Me.columnExtras9 = MyBase.Columns("Extras9")
            Me.columnExtras10 = MyBase.Columns("Extras10")
            Me.columnExtras11 = MyBase.Columns("Extras11")
            Me.columnExtras12 = MyBase.Columns("Extras12")
            Me.columnExtras13 = MyBase.Columns("Extras13")
            Me.columnExtras14 = MyBase.Columns("Extras14")
            Me.columnExtras15 = MyBase.Columns("Extras15")
            Me.columnExtras16 = MyBase.Columns("Extras16")
            Me.columnExtras17 = MyBase.Columns("Extras17")
            Me.columnExtras18 = MyBase.Columns("Extras18")
            Me.columnExtras19 = MyBase.Columns("Extras19")
            Me.columnExtras20 = MyBase.Columns("Extras20")
            Me.columnExtras21 = MyBase.Columns("Extras21")
            Me.columnExtras22 = MyBase.Columns("Extras22")
            Me.columnExtras23 = MyBase.Columns("Extras23")
            Me.columnExtras24 = MyBase.Columns("Extras24")
            Me.columnExtras25 = MyBase.Columns("Extras25")
            Me.columnExtras26 = MyBase.Columns("Extras26")
            Me.columnExtras27 = MyBase.Columns("Extras27")
            Me.columnExtras28 = MyBase.Columns("Extras28")
            Me.columnExtras29 = MyBase.Columns("Extras29")
            Me.columnExtras30 = MyBase.Columns("Extras30")
            Me.columnExtran1 = MyBase.Columns("Extran1")
            Me.columnExtran2 = MyBase.Columns("Extran2")
            Me.columnExtran3 = MyBase.Columns("Extran3")
            Me.columnExtran4 = MyBase.Columns("Extran4")
            Me.columnExtran5 = MyBase.Columns("Extran5")
            Me.columnExtran6 = MyBase.Columns("Extran6")
            Me.columnExtran7 = MyBase.Columns("Extran7")
            Me.columnExtran8 = MyBase.Columns("Extran8")
            Me.columnExtran9 = MyBase.Columns("Extran9")
            Me.columnExtran10 = MyBase.Columns("Extran10")
            Me.columnExtran11 = MyBase.Columns("Extran11")
            Me.columnExtran12 = MyBase.Columns("Extran12")
            Me.columnExtran13 = MyBase.Columns("Extran13")
            Me.columnExtran14 = MyBase.Columns("Extran14")
            Me.columnExtran15 = MyBase.Columns("Extran15")
            Me.columnExtran16 = MyBase.Columns("Extran16")
            Me.columnExtran17 = MyBase.Columns("Extran17")
            Me.columnExtran18 = MyBase.Columns("Extran18")
            Me.columnExtran19 = MyBase.Columns("Extran19")
            Me.columnExtran20 = MyBase.Columns("Extran20")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnPhoneNumber = New Global.System.Data.DataColumn("PhoneNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhoneNumber)
            Me.columnPhoneBookID = New Global.System.Data.DataColumn("PhoneBookID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhoneBookID)
            Me.columnURI = New Global.System.Data.DataColumn("URI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnURI)
            Me.columnFavourite = New Global.System.Data.DataColumn("Favourite", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFavourite)
            Me.columnRingTone = New Global.System.Data.DataColumn("RingTone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRingTone)
            Me.columnExtras1 = New Global.System.Data.DataColumn("Extras1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras1)
            Me.columnExtras2 = New Global.System.Data.DataColumn("Extras2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras2)
            Me.columnExtras3 = New Global.System.Data.DataColumn("Extras3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras3)
            Me.columnExtras4 = New Global.System.Data.DataColumn("Extras4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras4)
            Me.columnExtras5 = New Global.System.Data.DataColumn("Extras5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras5)
            Me.columnExtras6 = New Global.System.Data.DataColumn("Extras6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras6)
            Me.columnExtras7 = New Global.System.Data.DataColumn("Extras7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras7)
            Me.columnExtras8 = New Global.System.Data.DataColumn("Extras8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras8)
            Me.columnExtras9 = New Global.System.Data.DataColumn("Extras9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras9)
            Me.columnExtras10 = New Global.System.Data.DataColumn("Extras10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras10)
            Me.columnExtras11 = New Global.System.Data.DataColumn("Extras11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras11)
            Me.columnExtras12 = New Global.System.Data.DataColumn("Extras12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras12)
            Me.columnExtras13 = New Global.System.Data.DataColumn("Extras13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras13)
            Me.columnExtras14 = New Global.System.Data.DataColumn("Extras14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras14)
            Me.columnExtras15 = New Global.System.Data.DataColumn("Extras15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras15)
            Me.columnExtras16 = New Global.System.Data.DataColumn("Extras16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras16)
            Me.columnExtras17 = New Global.System.Data.DataColumn("Extras17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras17)
            Me.columnExtras18 = New Global.System.Data.DataColumn("Extras18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras18)
            Me.columnExtras19 = New Global.System.Data.DataColumn("Extras19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras19)
            Me.columnExtras20 = New Global.System.Data.DataColumn("Extras20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras20)
            Me.columnExtras21 = New Global.System.Data.DataColumn("Extras21", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras21)
            Me.columnExtras22 = New Global.System.Data.DataColumn("Extras22", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras22)
            Me.columnExtras23 = New Global.System.Data.DataColumn("Extras23", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras23)
            Me.columnExtras24 = New Global.System.Data.DataColumn("Extras24", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras24)
            Me.columnExtras25 = New Global.System.Data.DataColumn("Extras25", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras25)
            Me.columnExtras26 = New Global.System.Data.DataColumn("Extras26", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras26)
            Me.columnExtras27 = New Global.System.Data.DataColumn("Extras27", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras27)
            Me.columnExtras28 = New Global.System.Data.DataColumn("Extras28", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras28)
            Me.columnExtras29 = New Global.System.Data.DataColumn("Extras29", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras29)
            Me.columnExtras30 = New Global.System.Data.DataColumn("Extras30", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtras30)
            Me.columnExtran1 = New Global.System.Data.DataColumn("Extran1", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran1)
            Me.columnExtran2 = New Global.System.Data.DataColumn("Extran2", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran2)
            Me.columnExtran3 = New Global.System.Data.DataColumn("Extran3", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran3)
            Me.columnExtran4 = New Global.System.Data.DataColumn("Extran4", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran4)
            Me.columnExtran5 = New Global.System.Data.DataColumn("Extran5", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran5)
            Me.columnExtran6 = New Global.System.Data.DataColumn("Extran6", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran6)
            Me.columnExtran7 = New Global.System.Data.DataColumn("Extran7", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran7)
            Me.columnExtran8 = New Global.System.Data.DataColumn("Extran8", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran8)
            Me.columnExtran9 = New Global.System.Data.DataColumn("Extran9", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran9)
            Me.columnExtran10 = New Global.System.Data.DataColumn("Extran10", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran10)
            Me.columnExtran11 = New Global.System.Data.DataColumn("Extran11", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran11)
            Me.columnExtran12 = New Global.System.Data.DataColumn("Extran12", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran12)
            Me.columnExtran13 = New Global.System.Data.DataColumn("Extran13", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran13)
            Me.columnExtran14 = New Global.System.Data.DataColumn("Extran14", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran14)
            Me.columnExtran15 = New Global.System.Data.DataColumn("Extran15", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran15)
            Me.columnExtran16 = New Global.System.Data.DataColumn("Extran16", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran16)
            Me.columnExtran17 = New Global.System.Data.DataColumn("Extran17", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran17)
            Me.columnExtran18 = New Global.System.Data.DataColumn("Extran18", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran18)
            Me.columnExtran19 = New Global.System.Data.DataColumn("Extran19", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran19)
            Me.columnExtran20 = New Global.System.Data.DataColumn("Extran20", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtran20)
            Me.columnFavourite.DefaultValue = CType(0,Long)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewPhonebookRow() As PhonebookRow
            Return CType(Me.NewRow,PhonebookRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PhonebookRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PhonebookRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent PhonebookRowChanged(Me, New PhonebookRowChangeEvent(CType(e.Row,PhonebookRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent PhonebookRowChanging(Me, New PhonebookRowChangeEvent(CType(e.Row,PhonebookRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent PhonebookRowDeleted(Me, New PhonebookRowChangeEvent(CType(e.Row,PhonebookRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent PhonebookRowDeleting(Me, New PhonebookRowChangeEvent(CType(e.Row,PhonebookRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovePhonebookRow(ByVal row As PhonebookRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Phonebook = New Phonebook()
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
            attribute2.FixedValue = "PhonebookDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PhonebookRow
        Inherits Global.System.Data.DataRow
        
        Private tablePhonebook As PhonebookDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePhonebook = CType(Me.Table,PhonebookDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PhoneNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.PhoneNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhoneNumber' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.PhoneNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PhoneBookID() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.PhoneBookIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhoneBookID' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.PhoneBookIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property URI() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.URIColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'URI' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.URIColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Favourite() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.FavouriteColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Favourite' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.FavouriteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RingTone() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.RingToneColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RingTone' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.RingToneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras1() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras1' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras2() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras2' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras3() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras3' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras4() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras4' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras5() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras5' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras6() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras6' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras7() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras7' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras8() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras8' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras9() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras9' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras10() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras10' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras11() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras11' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras12() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras12' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras13() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras13' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras14() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras14' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras15() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras15' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras16() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras16' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras17() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras17' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras18() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras18' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras19() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras19' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras20() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras20' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras21() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras21' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras22() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras22' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras23() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras23' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras24() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras24' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras25() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras25' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras26() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras26' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras27() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras27' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras28() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras28' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras29() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras29' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extras30() As String
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extras30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extras30' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extras30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran1() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran1Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran1' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran2() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran2Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran2' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran3() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran3Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran3' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran4() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran4Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran4' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran5() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran5Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran5' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran6() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran6Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran6' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran7() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran7Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran7' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran8() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran8Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran8' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran9() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran9Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran9' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran10() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran10Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran10' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran11() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran11Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran11' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran12() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran12Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran12' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran13() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran13Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran13' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran14() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran14Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran14' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran15() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran15Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran15' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran16() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran16Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran16' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran17() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran17Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran17' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran18() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran18Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran18' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran19() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran19Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran19' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Extran20() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePhonebook.Extran20Column),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extran20' in table 'Phonebook' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePhonebook.Extran20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tablePhonebook.NameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNameNull()
            Me(Me.tablePhonebook.NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPhoneNumberNull() As Boolean
            Return Me.IsNull(Me.tablePhonebook.PhoneNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPhoneNumberNull()
            Me(Me.tablePhonebook.PhoneNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPhoneBookIDNull() As Boolean
            Return Me.IsNull(Me.tablePhonebook.PhoneBookIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPhoneBookIDNull()
            Me(Me.tablePhonebook.PhoneBookIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsURINull() As Boolean
            Return Me.IsNull(Me.tablePhonebook.URIColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetURINull()
            Me(Me.tablePhonebook.URIColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFavouriteNull() As Boolean
            Return Me.IsNull(Me.tablePhonebook.FavouriteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFavouriteNull()
            Me(Me.tablePhonebook.FavouriteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRingToneNull() As Boolean
            Return Me.IsNull(Me.tablePhonebook.RingToneColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRingToneNull()
            Me(Me.tablePhonebook.RingToneColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras1Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras1Null()
            Me(Me.tablePhonebook.Extras1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras2Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras2Null()
            Me(Me.tablePhonebook.Extras2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras3Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras3Null()
            Me(Me.tablePhonebook.Extras3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras4Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras4Null()
            Me(Me.tablePhonebook.Extras4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras5Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras5Null()
            Me(Me.tablePhonebook.Extras5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras6Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras6Null()
            Me(Me.tablePhonebook.Extras6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras7Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras7Null()
            Me(Me.tablePhonebook.Extras7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras8Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras8Null()
            Me(Me.tablePhonebook.Extras8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras9Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras9Null()
            Me(Me.tablePhonebook.Extras9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras10Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras10Null()
            Me(Me.tablePhonebook.Extras10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras11Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras11Null()
            Me(Me.tablePhonebook.Extras11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras12Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras12Null()
            Me(Me.tablePhonebook.Extras12Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras13Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras13Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras13Null()
            Me(Me.tablePhonebook.Extras13Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras14Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras14Null()
            Me(Me.tablePhonebook.Extras14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras15Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras15Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras15Null()
            Me(Me.tablePhonebook.Extras15Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras16Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras16Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras16Null()
            Me(Me.tablePhonebook.Extras16Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras17Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras17Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras17Null()
            Me(Me.tablePhonebook.Extras17Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras18Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras18Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras18Null()
            Me(Me.tablePhonebook.Extras18Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras19Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras19Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras19Null()
            Me(Me.tablePhonebook.Extras19Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras20Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras20Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras20Null()
            Me(Me.tablePhonebook.Extras20Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras21Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras21Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras21Null()
            Me(Me.tablePhonebook.Extras21Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras22Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras22Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras22Null()
            Me(Me.tablePhonebook.Extras22Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras23Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras23Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras23Null()
            Me(Me.tablePhonebook.Extras23Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras24Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras24Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras24Null()
            Me(Me.tablePhonebook.Extras24Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras25Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras25Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras25Null()
            Me(Me.tablePhonebook.Extras25Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras26Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras26Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras26Null()
            Me(Me.tablePhonebook.Extras26Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras27Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras27Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras27Null()
            Me(Me.tablePhonebook.Extras27Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras28Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras28Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras28Null()
            Me(Me.tablePhonebook.Extras28Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras29Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras29Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras29Null()
            Me(Me.tablePhonebook.Extras29Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtras30Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extras30Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtras30Null()
            Me(Me.tablePhonebook.Extras30Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran1Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran1Null()
            Me(Me.tablePhonebook.Extran1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran2Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran2Null()
            Me(Me.tablePhonebook.Extran2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran3Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran3Null()
            Me(Me.tablePhonebook.Extran3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran4Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran4Null()
            Me(Me.tablePhonebook.Extran4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran5Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran5Null()
            Me(Me.tablePhonebook.Extran5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran6Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran6Null()
            Me(Me.tablePhonebook.Extran6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran7Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran7Null()
            Me(Me.tablePhonebook.Extran7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran8Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran8Null()
            Me(Me.tablePhonebook.Extran8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran9Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran9Null()
            Me(Me.tablePhonebook.Extran9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran10Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran10Null()
            Me(Me.tablePhonebook.Extran10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran11Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran11Null()
            Me(Me.tablePhonebook.Extran11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran12Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran12Null()
            Me(Me.tablePhonebook.Extran12Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran13Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran13Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran13Null()
            Me(Me.tablePhonebook.Extran13Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran14Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran14Null()
            Me(Me.tablePhonebook.Extran14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran15Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran15Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran15Null()
            Me(Me.tablePhonebook.Extran15Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran16Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran16Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran16Null()
            Me(Me.tablePhonebook.Extran16Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran17Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran17Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran17Null()
            Me(Me.tablePhonebook.Extran17Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran18Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran18Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran18Null()
            Me(Me.tablePhonebook.Extran18Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran19Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran19Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran19Null()
            Me(Me.tablePhonebook.Extran19Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtran20Null() As Boolean
            Return Me.IsNull(Me.tablePhonebook.Extran20Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtran20Null()
            Me(Me.tablePhonebook.Extran20Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PhonebookRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As PhonebookRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As PhonebookRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As PhonebookRow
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
