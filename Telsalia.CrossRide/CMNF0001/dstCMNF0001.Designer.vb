Option Strict Off
Option Explicit On

Namespace CMNF0001
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dstCMNF0001"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.ComponentModel.ToolboxItem(True)>  _
Partial Public Class dstCMNF0001
    Inherits Global.System.Data.DataSet
    
    Private tableDT_MAIN As DT_MAINDataTable
    
    Private tableDT_KBDAT As DT_KBDATDataTable
    
    Private tableDT_BROWS As DT_BROWSDataTable
    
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("DT_MAIN")) Is Nothing) Then
                MyBase.Tables.Add(New DT_MAINDataTable(ds.Tables("DT_MAIN")))
            End If
            If (Not (ds.Tables("DT_KBDAT")) Is Nothing) Then
                MyBase.Tables.Add(New DT_KBDATDataTable(ds.Tables("DT_KBDAT")))
            End If
            If (Not (ds.Tables("DT_BROWS")) Is Nothing) Then
                MyBase.Tables.Add(New DT_BROWSDataTable(ds.Tables("DT_BROWS")))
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
    Public ReadOnly Property DT_MAIN() As DT_MAINDataTable
        Get
            Return Me.tableDT_MAIN
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DT_KBDAT() As DT_KBDATDataTable
        Get
            Return Me.tableDT_KBDAT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DT_BROWS() As DT_BROWSDataTable
        Get
            Return Me.tableDT_BROWS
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
        Dim cln As dstCMNF0001 = CType(MyBase.Clone,dstCMNF0001)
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("DT_MAIN")) Is Nothing) Then
                MyBase.Tables.Add(New DT_MAINDataTable(ds.Tables("DT_MAIN")))
            End If
            If (Not (ds.Tables("DT_KBDAT")) Is Nothing) Then
                MyBase.Tables.Add(New DT_KBDATDataTable(ds.Tables("DT_KBDAT")))
            End If
            If (Not (ds.Tables("DT_BROWS")) Is Nothing) Then
                MyBase.Tables.Add(New DT_BROWSDataTable(ds.Tables("DT_BROWS")))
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
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
        Me.tableDT_MAIN = CType(MyBase.Tables("DT_MAIN"),DT_MAINDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDT_MAIN) Is Nothing) Then
                Me.tableDT_MAIN.InitVars
            End If
        End If
        Me.tableDT_KBDAT = CType(MyBase.Tables("DT_KBDAT"),DT_KBDATDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDT_KBDAT) Is Nothing) Then
                Me.tableDT_KBDAT.InitVars
            End If
        End If
        Me.tableDT_BROWS = CType(MyBase.Tables("DT_BROWS"),DT_BROWSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDT_BROWS) Is Nothing) Then
                Me.tableDT_BROWS.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "dstCMNF0001"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dstCMNF0001.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableDT_MAIN = New DT_MAINDataTable
        MyBase.Tables.Add(Me.tableDT_MAIN)
        Me.tableDT_KBDAT = New DT_KBDATDataTable
        MyBase.Tables.Add(Me.tableDT_KBDAT)
        Me.tableDT_BROWS = New DT_BROWSDataTable
        MyBase.Tables.Add(Me.tableDT_BROWS)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeDT_MAIN() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeDT_KBDAT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeDT_BROWS() As Boolean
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
        Dim ds As dstCMNF0001 = New dstCMNF0001
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Delegate Sub DT_MAINRowChangeEventHandler(ByVal sender As Object, ByVal e As DT_MAINRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Delegate Sub DT_KBDATRowChangeEventHandler(ByVal sender As Object, ByVal e As DT_KBDATRowChangeEvent)
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Delegate Sub DT_BROWSRowChangeEventHandler(ByVal sender As Object, ByVal e As DT_BROWSRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class DT_MAINDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnDMA_URL1 As Global.System.Data.DataColumn
        
        Private columnDMA_URL2 As Global.System.Data.DataColumn
        
        Private columnDMA_IDUSR As Global.System.Data.DataColumn
        
        Private columnDMA_PSWRD As Global.System.Data.DataColumn
        
        Private columnDMA_PROXY As Global.System.Data.DataColumn
        
        Private columnDMA_PRADD As Global.System.Data.DataColumn
        
        Private columnDMA_PRPOR As Global.System.Data.DataColumn
        
        Private columnDMA_KBDAT As Global.System.Data.DataColumn
        
        Private columnDMA_ACCES As Global.System.Data.DataColumn
        
        Private columnDMA_STRUP As Global.System.Data.DataColumn
        
        Private columnDMA_BROWS As Global.System.Data.DataColumn
        
        Private columnDMA_LOGIN As Global.System.Data.DataColumn
        
        Private columnDMA_KBZAI_LIN As Global.System.Data.DataColumn
        
        Private columnDMA_NMCOM_LIN As Global.System.Data.DataColumn
        
        Private columnDMA_FGCOM_LIN As Global.System.Data.DataColumn
        
        Private columnDMA_SCSTR As Global.System.Data.DataColumn
        
        Private columnDMA_KBZAI_SST As Global.System.Data.DataColumn
        
        Private columnDMA_NMCOM_SST As Global.System.Data.DataColumn
        
        Private columnDMA_FGCOM_SST As Global.System.Data.DataColumn
        
        Private columnDMA_SCEND As Global.System.Data.DataColumn
        
        Private columnDMA_KBZAI_SEN As Global.System.Data.DataColumn
        
        Private columnDMA_NMCOM_SEN As Global.System.Data.DataColumn
        
        Private columnDMA_FGCOM_SEN As Global.System.Data.DataColumn
        
        Private columnDMA_LOGOUT As Global.System.Data.DataColumn
        
        Private columnDMA_KBZAI_LOU As Global.System.Data.DataColumn
        
        Private columnDMA_NMCOM_LOU As Global.System.Data.DataColumn
        
        Private columnDMA_FGCOM_LOU As Global.System.Data.DataColumn
        
        Private columnDMA_RMIND As Global.System.Data.DataColumn
        
        Private columnDMA_FGTUT1 As Global.System.Data.DataColumn
        
        Private columnDMA_DTTUT1 As Global.System.Data.DataColumn
        
        Private columnDMA_FGTUT2 As Global.System.Data.DataColumn
        
        Private columnDMA_DTTUT2 As Global.System.Data.DataColumn
        
        Private columnDMA_FGTUT3 As Global.System.Data.DataColumn
        
        Private columnDMA_DTTUT3 As Global.System.Data.DataColumn
        
        Private columnDMA_SMAIL As Global.System.Data.DataColumn
        
        Private columnDMA_KAIRA As Global.System.Data.DataColumn
        
        Private columnDMA_KEIJI As Global.System.Data.DataColumn
        
        Private columnDMA_RINGI As Global.System.Data.DataColumn
        
        Private columnDMA_VERSION As Global.System.Data.DataColumn
        
        Private columnDMA_APSTR As Global.System.Data.DataColumn
        
        Private columnDMA_WMAIL As Global.System.Data.DataColumn
        
        Private columnDMA_WMACC As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DT_MAIN"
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
        Public ReadOnly Property DMA_URL1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_URL1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_URL2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_URL2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_IDUSRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_IDUSR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_PSWRDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_PSWRD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_PROXYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_PROXY
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_PRADDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_PRADD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_PRPORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_PRPOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_KBDATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KBDAT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_ACCESColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_ACCES
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_STRUPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_STRUP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_BROWSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_BROWS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_LOGINColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_LOGIN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_KBZAI_LINColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KBZAI_LIN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_NMCOM_LINColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_NMCOM_LIN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_FGCOM_LINColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_FGCOM_LIN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_SCSTRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_SCSTR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_KBZAI_SSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KBZAI_SST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_NMCOM_SSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_NMCOM_SST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_FGCOM_SSTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_FGCOM_SST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_SCENDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_SCEND
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_KBZAI_SENColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KBZAI_SEN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_NMCOM_SENColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_NMCOM_SEN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_FGCOM_SENColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_FGCOM_SEN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_LOGOUTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_LOGOUT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_KBZAI_LOUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KBZAI_LOU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_NMCOM_LOUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_NMCOM_LOU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_FGCOM_LOUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_FGCOM_LOU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_RMINDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_RMIND
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_FGTUT1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_FGTUT1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_DTTUT1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_DTTUT1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_FGTUT2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_FGTUT2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_DTTUT2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_DTTUT2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_FGTUT3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_FGTUT3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_DTTUT3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_DTTUT3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_SMAILColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_SMAIL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_KAIRAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KAIRA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_KEIJIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KEIJI
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_RINGIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_RINGI
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_VERSIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_VERSION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_APSTRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_APSTR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_WMAILColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_WMAIL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_WMACCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_WMACC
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As DT_MAINRow
            Get
                Return CType(Me.Rows(index),DT_MAINRow)
            End Get
        End Property
        
        Public Event DT_MAINRowChanging As DT_MAINRowChangeEventHandler
        
        Public Event DT_MAINRowChanged As DT_MAINRowChangeEventHandler
        
        Public Event DT_MAINRowDeleting As DT_MAINRowChangeEventHandler
        
        Public Event DT_MAINRowDeleted As DT_MAINRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddDT_MAINRow(ByVal row As DT_MAINRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddDT_MAINRow( _
                    ByVal DMA_URL1 As Integer,  _
                    ByVal DMA_URL2 As String,  _
                    ByVal DMA_IDUSR As String,  _
                    ByVal DMA_PSWRD As String,  _
                    ByVal DMA_PROXY As Integer,  _
                    ByVal DMA_PRADD As String,  _
                    ByVal DMA_PRPOR As String,  _
                    ByVal DMA_KBDAT As Integer,  _
                    ByVal DMA_ACCES As Integer,  _
                    ByVal DMA_STRUP As Integer,  _
                    ByVal DMA_BROWS As String,  _
                    ByVal DMA_LOGIN As Integer,  _
                    ByVal DMA_KBZAI_LIN As Integer,  _
                    ByVal DMA_NMCOM_LIN As String,  _
                    ByVal DMA_FGCOM_LIN As Integer,  _
                    ByVal DMA_SCSTR As Integer,  _
                    ByVal DMA_KBZAI_SST As Integer,  _
                    ByVal DMA_NMCOM_SST As String,  _
                    ByVal DMA_FGCOM_SST As Integer,  _
                    ByVal DMA_SCEND As Integer,  _
                    ByVal DMA_KBZAI_SEN As Integer,  _
                    ByVal DMA_NMCOM_SEN As String,  _
                    ByVal DMA_FGCOM_SEN As Integer,  _
                    ByVal DMA_LOGOUT As Integer,  _
                    ByVal DMA_KBZAI_LOU As Integer,  _
                    ByVal DMA_NMCOM_LOU As String,  _
                    ByVal DMA_FGCOM_LOU As Integer,  _
                    ByVal DMA_RMIND As Integer,  _
                    ByVal DMA_FGTUT1 As Integer,  _
                    ByVal DMA_DTTUT1 As Integer,  _
                    ByVal DMA_FGTUT2 As Integer,  _
                    ByVal DMA_DTTUT2 As Integer,  _
                    ByVal DMA_FGTUT3 As Integer,  _
                    ByVal DMA_DTTUT3 As Integer,  _
                    ByVal DMA_SMAIL As Integer,  _
                    ByVal DMA_KAIRA As Integer,  _
                    ByVal DMA_KEIJI As Integer,  _
                    ByVal DMA_RINGI As Integer,  _
                    ByVal DMA_VERSION As String,  _
                    ByVal DMA_APSTR As Integer,  _
                    ByVal DMA_WMAIL As Integer,  _
                    ByVal DMA_WMACC As String) As DT_MAINRow
            Dim rowDT_MAINRow As DT_MAINRow = CType(Me.NewRow,DT_MAINRow)
            Dim columnValuesArray() As Object = New Object() {DMA_URL1, DMA_URL2, DMA_IDUSR, DMA_PSWRD, DMA_PROXY, DMA_PRADD, DMA_PRPOR, DMA_KBDAT, DMA_ACCES, DMA_STRUP, DMA_BROWS, DMA_LOGIN, DMA_KBZAI_LIN, DMA_NMCOM_LIN, DMA_FGCOM_LIN, DMA_SCSTR, DMA_KBZAI_SST, DMA_NMCOM_SST, DMA_FGCOM_SST, DMA_SCEND, DMA_KBZAI_SEN, DMA_NMCOM_SEN, DMA_FGCOM_SEN, DMA_LOGOUT, DMA_KBZAI_LOU, DMA_NMCOM_LOU, DMA_FGCOM_LOU, DMA_RMIND, DMA_FGTUT1, DMA_DTTUT1, DMA_FGTUT2, DMA_DTTUT2, DMA_FGTUT3, DMA_DTTUT3, DMA_SMAIL, DMA_KAIRA, DMA_KEIJI, DMA_RINGI, DMA_VERSION, DMA_APSTR, DMA_WMAIL, DMA_WMACC}
            rowDT_MAINRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDT_MAINRow)
            Return rowDT_MAINRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DT_MAINDataTable = CType(MyBase.Clone,DT_MAINDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DT_MAINDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnDMA_URL1 = MyBase.Columns("DMA_URL1")
            Me.columnDMA_URL2 = MyBase.Columns("DMA_URL2")
            Me.columnDMA_IDUSR = MyBase.Columns("DMA_IDUSR")
            Me.columnDMA_PSWRD = MyBase.Columns("DMA_PSWRD")
            Me.columnDMA_PROXY = MyBase.Columns("DMA_PROXY")
            Me.columnDMA_PRADD = MyBase.Columns("DMA_PRADD")
            Me.columnDMA_PRPOR = MyBase.Columns("DMA_PRPOR")
            Me.columnDMA_KBDAT = MyBase.Columns("DMA_KBDAT")
            Me.columnDMA_ACCES = MyBase.Columns("DMA_ACCES")
            Me.columnDMA_STRUP = MyBase.Columns("DMA_STRUP")
            Me.columnDMA_BROWS = MyBase.Columns("DMA_BROWS")
            Me.columnDMA_LOGIN = MyBase.Columns("DMA_LOGIN")
            Me.columnDMA_KBZAI_LIN = MyBase.Columns("DMA_KBZAI_LIN")
            Me.columnDMA_NMCOM_LIN = MyBase.Columns("DMA_NMCOM_LIN")
            Me.columnDMA_FGCOM_LIN = MyBase.Columns("DMA_FGCOM_LIN")
            Me.columnDMA_SCSTR = MyBase.Columns("DMA_SCSTR")
            Me.columnDMA_KBZAI_SST = MyBase.Columns("DMA_KBZAI_SST")
            Me.columnDMA_NMCOM_SST = MyBase.Columns("DMA_NMCOM_SST")
            Me.columnDMA_FGCOM_SST = MyBase.Columns("DMA_FGCOM_SST")
            Me.columnDMA_SCEND = MyBase.Columns("DMA_SCEND")
            Me.columnDMA_KBZAI_SEN = MyBase.Columns("DMA_KBZAI_SEN")
            Me.columnDMA_NMCOM_SEN = MyBase.Columns("DMA_NMCOM_SEN")
            Me.columnDMA_FGCOM_SEN = MyBase.Columns("DMA_FGCOM_SEN")
            Me.columnDMA_LOGOUT = MyBase.Columns("DMA_LOGOUT")
            Me.columnDMA_KBZAI_LOU = MyBase.Columns("DMA_KBZAI_LOU")
            Me.columnDMA_NMCOM_LOU = MyBase.Columns("DMA_NMCOM_LOU")
            Me.columnDMA_FGCOM_LOU = MyBase.Columns("DMA_FGCOM_LOU")
            Me.columnDMA_RMIND = MyBase.Columns("DMA_RMIND")
            Me.columnDMA_FGTUT1 = MyBase.Columns("DMA_FGTUT1")
            Me.columnDMA_DTTUT1 = MyBase.Columns("DMA_DTTUT1")
            Me.columnDMA_FGTUT2 = MyBase.Columns("DMA_FGTUT2")
            Me.columnDMA_DTTUT2 = MyBase.Columns("DMA_DTTUT2")
            Me.columnDMA_FGTUT3 = MyBase.Columns("DMA_FGTUT3")
            Me.columnDMA_DTTUT3 = MyBase.Columns("DMA_DTTUT3")
            Me.columnDMA_SMAIL = MyBase.Columns("DMA_SMAIL")
            Me.columnDMA_KAIRA = MyBase.Columns("DMA_KAIRA")
            Me.columnDMA_KEIJI = MyBase.Columns("DMA_KEIJI")
            Me.columnDMA_RINGI = MyBase.Columns("DMA_RINGI")
            Me.columnDMA_VERSION = MyBase.Columns("DMA_VERSION")
            Me.columnDMA_APSTR = MyBase.Columns("DMA_APSTR")
            Me.columnDMA_WMAIL = MyBase.Columns("DMA_WMAIL")
            Me.columnDMA_WMACC = MyBase.Columns("DMA_WMACC")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnDMA_URL1 = New Global.System.Data.DataColumn("DMA_URL1", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_URL1)
            Me.columnDMA_URL2 = New Global.System.Data.DataColumn("DMA_URL2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_URL2)
            Me.columnDMA_IDUSR = New Global.System.Data.DataColumn("DMA_IDUSR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_IDUSR)
            Me.columnDMA_PSWRD = New Global.System.Data.DataColumn("DMA_PSWRD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_PSWRD)
            Me.columnDMA_PROXY = New Global.System.Data.DataColumn("DMA_PROXY", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_PROXY)
            Me.columnDMA_PRADD = New Global.System.Data.DataColumn("DMA_PRADD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_PRADD)
            Me.columnDMA_PRPOR = New Global.System.Data.DataColumn("DMA_PRPOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_PRPOR)
            Me.columnDMA_KBDAT = New Global.System.Data.DataColumn("DMA_KBDAT", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KBDAT)
            Me.columnDMA_ACCES = New Global.System.Data.DataColumn("DMA_ACCES", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_ACCES)
            Me.columnDMA_STRUP = New Global.System.Data.DataColumn("DMA_STRUP", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_STRUP)
            Me.columnDMA_BROWS = New Global.System.Data.DataColumn("DMA_BROWS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_BROWS)
            Me.columnDMA_LOGIN = New Global.System.Data.DataColumn("DMA_LOGIN", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_LOGIN)
            Me.columnDMA_KBZAI_LIN = New Global.System.Data.DataColumn("DMA_KBZAI_LIN", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KBZAI_LIN)
            Me.columnDMA_NMCOM_LIN = New Global.System.Data.DataColumn("DMA_NMCOM_LIN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_NMCOM_LIN)
            Me.columnDMA_FGCOM_LIN = New Global.System.Data.DataColumn("DMA_FGCOM_LIN", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_FGCOM_LIN)
            Me.columnDMA_SCSTR = New Global.System.Data.DataColumn("DMA_SCSTR", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_SCSTR)
            Me.columnDMA_KBZAI_SST = New Global.System.Data.DataColumn("DMA_KBZAI_SST", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KBZAI_SST)
            Me.columnDMA_NMCOM_SST = New Global.System.Data.DataColumn("DMA_NMCOM_SST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_NMCOM_SST)
            Me.columnDMA_FGCOM_SST = New Global.System.Data.DataColumn("DMA_FGCOM_SST", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_FGCOM_SST)
            Me.columnDMA_SCEND = New Global.System.Data.DataColumn("DMA_SCEND", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_SCEND)
            Me.columnDMA_KBZAI_SEN = New Global.System.Data.DataColumn("DMA_KBZAI_SEN", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KBZAI_SEN)
            Me.columnDMA_NMCOM_SEN = New Global.System.Data.DataColumn("DMA_NMCOM_SEN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_NMCOM_SEN)
            Me.columnDMA_FGCOM_SEN = New Global.System.Data.DataColumn("DMA_FGCOM_SEN", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_FGCOM_SEN)
            Me.columnDMA_LOGOUT = New Global.System.Data.DataColumn("DMA_LOGOUT", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_LOGOUT)
            Me.columnDMA_KBZAI_LOU = New Global.System.Data.DataColumn("DMA_KBZAI_LOU", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KBZAI_LOU)
            Me.columnDMA_NMCOM_LOU = New Global.System.Data.DataColumn("DMA_NMCOM_LOU", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_NMCOM_LOU)
            Me.columnDMA_FGCOM_LOU = New Global.System.Data.DataColumn("DMA_FGCOM_LOU", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_FGCOM_LOU)
            Me.columnDMA_RMIND = New Global.System.Data.DataColumn("DMA_RMIND", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_RMIND)
            Me.columnDMA_FGTUT1 = New Global.System.Data.DataColumn("DMA_FGTUT1", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_FGTUT1)
            Me.columnDMA_DTTUT1 = New Global.System.Data.DataColumn("DMA_DTTUT1", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_DTTUT1)
            Me.columnDMA_FGTUT2 = New Global.System.Data.DataColumn("DMA_FGTUT2", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_FGTUT2)
            Me.columnDMA_DTTUT2 = New Global.System.Data.DataColumn("DMA_DTTUT2", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_DTTUT2)
            Me.columnDMA_FGTUT3 = New Global.System.Data.DataColumn("DMA_FGTUT3", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_FGTUT3)
            Me.columnDMA_DTTUT3 = New Global.System.Data.DataColumn("DMA_DTTUT3", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_DTTUT3)
            Me.columnDMA_SMAIL = New Global.System.Data.DataColumn("DMA_SMAIL", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_SMAIL)
            Me.columnDMA_KAIRA = New Global.System.Data.DataColumn("DMA_KAIRA", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KAIRA)
            Me.columnDMA_KEIJI = New Global.System.Data.DataColumn("DMA_KEIJI", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KEIJI)
            Me.columnDMA_RINGI = New Global.System.Data.DataColumn("DMA_RINGI", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_RINGI)
            Me.columnDMA_VERSION = New Global.System.Data.DataColumn("DMA_VERSION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_VERSION)
            Me.columnDMA_APSTR = New Global.System.Data.DataColumn("DMA_APSTR", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_APSTR)
            Me.columnDMA_WMAIL = New Global.System.Data.DataColumn("DMA_WMAIL", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_WMAIL)
            Me.columnDMA_WMACC = New Global.System.Data.DataColumn("DMA_WMACC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_WMACC)
            Me.columnDMA_URL1.AllowDBNull = false
            Me.columnDMA_URL1.DefaultValue = CType(0,Integer)
            Me.columnDMA_PROXY.AllowDBNull = false
            Me.columnDMA_PROXY.DefaultValue = CType(0,Integer)
            Me.columnDMA_KBDAT.AllowDBNull = false
            Me.columnDMA_KBDAT.DefaultValue = CType(3,Integer)
            Me.columnDMA_ACCES.AllowDBNull = false
            Me.columnDMA_ACCES.DefaultValue = CType(1,Integer)
            Me.columnDMA_STRUP.AllowDBNull = false
            Me.columnDMA_STRUP.DefaultValue = CType(1,Integer)
            Me.columnDMA_LOGIN.AllowDBNull = false
            Me.columnDMA_LOGIN.DefaultValue = CType(1,Integer)
            Me.columnDMA_KBZAI_LIN.AllowDBNull = false
            Me.columnDMA_KBZAI_LIN.DefaultValue = CType(1,Integer)
            Me.columnDMA_FGCOM_LIN.AllowDBNull = false
            Me.columnDMA_FGCOM_LIN.DefaultValue = CType(0,Integer)
            Me.columnDMA_SCSTR.AllowDBNull = false
            Me.columnDMA_SCSTR.DefaultValue = CType(1,Integer)
            Me.columnDMA_KBZAI_SST.AllowDBNull = false
            Me.columnDMA_KBZAI_SST.DefaultValue = CType(1,Integer)
            Me.columnDMA_FGCOM_SST.AllowDBNull = false
            Me.columnDMA_FGCOM_SST.DefaultValue = CType(0,Integer)
            Me.columnDMA_SCEND.AllowDBNull = false
            Me.columnDMA_SCEND.DefaultValue = CType(1,Integer)
            Me.columnDMA_KBZAI_SEN.AllowDBNull = false
            Me.columnDMA_KBZAI_SEN.DefaultValue = CType(1,Integer)
            Me.columnDMA_FGCOM_SEN.AllowDBNull = false
            Me.columnDMA_FGCOM_SEN.DefaultValue = CType(0,Integer)
            Me.columnDMA_LOGOUT.AllowDBNull = false
            Me.columnDMA_LOGOUT.DefaultValue = CType(1,Integer)
            Me.columnDMA_KBZAI_LOU.AllowDBNull = false
            Me.columnDMA_KBZAI_LOU.DefaultValue = CType(1,Integer)
            Me.columnDMA_FGCOM_LOU.AllowDBNull = false
            Me.columnDMA_FGCOM_LOU.DefaultValue = CType(0,Integer)
            Me.columnDMA_RMIND.AllowDBNull = false
            Me.columnDMA_RMIND.DefaultValue = CType(1,Integer)
            Me.columnDMA_FGTUT1.AllowDBNull = false
            Me.columnDMA_FGTUT1.DefaultValue = CType(1,Integer)
            Me.columnDMA_DTTUT1.DefaultValue = CType(1,Integer)
            Me.columnDMA_FGTUT2.AllowDBNull = false
            Me.columnDMA_FGTUT2.DefaultValue = CType(0,Integer)
            Me.columnDMA_FGTUT3.AllowDBNull = false
            Me.columnDMA_FGTUT3.DefaultValue = CType(0,Integer)
            Me.columnDMA_SMAIL.AllowDBNull = false
            Me.columnDMA_SMAIL.DefaultValue = CType(1,Integer)
            Me.columnDMA_KAIRA.AllowDBNull = false
            Me.columnDMA_KAIRA.DefaultValue = CType(1,Integer)
            Me.columnDMA_KEIJI.AllowDBNull = false
            Me.columnDMA_KEIJI.DefaultValue = CType(1,Integer)
            Me.columnDMA_RINGI.AllowDBNull = false
            Me.columnDMA_RINGI.DefaultValue = CType(1,Integer)
            Me.columnDMA_APSTR.AllowDBNull = false
            Me.columnDMA_APSTR.DefaultValue = CType(1,Integer)
            Me.columnDMA_WMAIL.AllowDBNull = false
            Me.columnDMA_WMAIL.DefaultValue = CType(1,Integer)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewDT_MAINRow() As DT_MAINRow
            Return CType(Me.NewRow,DT_MAINRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DT_MAINRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DT_MAINRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DT_MAINRowChangedEvent) Is Nothing) Then
                RaiseEvent DT_MAINRowChanged(Me, New DT_MAINRowChangeEvent(CType(e.Row,DT_MAINRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DT_MAINRowChangingEvent) Is Nothing) Then
                RaiseEvent DT_MAINRowChanging(Me, New DT_MAINRowChangeEvent(CType(e.Row,DT_MAINRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DT_MAINRowDeletedEvent) Is Nothing) Then
                RaiseEvent DT_MAINRowDeleted(Me, New DT_MAINRowChangeEvent(CType(e.Row,DT_MAINRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DT_MAINRowDeletingEvent) Is Nothing) Then
                RaiseEvent DT_MAINRowDeleting(Me, New DT_MAINRowChangeEvent(CType(e.Row,DT_MAINRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveDT_MAINRow(ByVal row As DT_MAINRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dstCMNF0001 = New dstCMNF0001
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "DT_MAINDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class DT_KBDATDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnDMA_KBDAT As Global.System.Data.DataColumn
        
        Private columnDMA_NMDAT As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DT_KBDAT"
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
        Public ReadOnly Property DMA_KBDATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_KBDAT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DMA_NMDATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDMA_NMDAT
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As DT_KBDATRow
            Get
                Return CType(Me.Rows(index),DT_KBDATRow)
            End Get
        End Property
        
        Public Event DT_KBDATRowChanging As DT_KBDATRowChangeEventHandler
        
        Public Event DT_KBDATRowChanged As DT_KBDATRowChangeEventHandler
        
        Public Event DT_KBDATRowDeleting As DT_KBDATRowChangeEventHandler
        
        Public Event DT_KBDATRowDeleted As DT_KBDATRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddDT_KBDATRow(ByVal row As DT_KBDATRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddDT_KBDATRow(ByVal DMA_KBDAT As Integer, ByVal DMA_NMDAT As String) As DT_KBDATRow
            Dim rowDT_KBDATRow As DT_KBDATRow = CType(Me.NewRow,DT_KBDATRow)
            Dim columnValuesArray() As Object = New Object() {DMA_KBDAT, DMA_NMDAT}
            rowDT_KBDATRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDT_KBDATRow)
            Return rowDT_KBDATRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DT_KBDATDataTable = CType(MyBase.Clone,DT_KBDATDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DT_KBDATDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnDMA_KBDAT = MyBase.Columns("DMA_KBDAT")
            Me.columnDMA_NMDAT = MyBase.Columns("DMA_NMDAT")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnDMA_KBDAT = New Global.System.Data.DataColumn("DMA_KBDAT", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_KBDAT)
            Me.columnDMA_NMDAT = New Global.System.Data.DataColumn("DMA_NMDAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDMA_NMDAT)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewDT_KBDATRow() As DT_KBDATRow
            Return CType(Me.NewRow,DT_KBDATRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DT_KBDATRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DT_KBDATRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DT_KBDATRowChangedEvent) Is Nothing) Then
                RaiseEvent DT_KBDATRowChanged(Me, New DT_KBDATRowChangeEvent(CType(e.Row,DT_KBDATRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DT_KBDATRowChangingEvent) Is Nothing) Then
                RaiseEvent DT_KBDATRowChanging(Me, New DT_KBDATRowChangeEvent(CType(e.Row,DT_KBDATRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DT_KBDATRowDeletedEvent) Is Nothing) Then
                RaiseEvent DT_KBDATRowDeleted(Me, New DT_KBDATRowChangeEvent(CType(e.Row,DT_KBDATRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DT_KBDATRowDeletingEvent) Is Nothing) Then
                RaiseEvent DT_KBDATRowDeleting(Me, New DT_KBDATRowChangeEvent(CType(e.Row,DT_KBDATRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveDT_KBDATRow(ByVal row As DT_KBDATRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dstCMNF0001 = New dstCMNF0001
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "DT_KBDATDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class DT_BROWSDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnURL_PATH As Global.System.Data.DataColumn
        
        Private columnURL_NAME As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DT_BROWS"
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
        Public ReadOnly Property URL_PATHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnURL_PATH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property URL_NAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnURL_NAME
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As DT_BROWSRow
            Get
                Return CType(Me.Rows(index),DT_BROWSRow)
            End Get
        End Property
        
        Public Event DT_BROWSRowChanging As DT_BROWSRowChangeEventHandler
        
        Public Event DT_BROWSRowChanged As DT_BROWSRowChangeEventHandler
        
        Public Event DT_BROWSRowDeleting As DT_BROWSRowChangeEventHandler
        
        Public Event DT_BROWSRowDeleted As DT_BROWSRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddDT_BROWSRow(ByVal row As DT_BROWSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddDT_BROWSRow(ByVal URL_PATH As String, ByVal URL_NAME As String) As DT_BROWSRow
            Dim rowDT_BROWSRow As DT_BROWSRow = CType(Me.NewRow,DT_BROWSRow)
            Dim columnValuesArray() As Object = New Object() {URL_PATH, URL_NAME}
            rowDT_BROWSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDT_BROWSRow)
            Return rowDT_BROWSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DT_BROWSDataTable = CType(MyBase.Clone,DT_BROWSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DT_BROWSDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnURL_PATH = MyBase.Columns("URL_PATH")
            Me.columnURL_NAME = MyBase.Columns("URL_NAME")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnURL_PATH = New Global.System.Data.DataColumn("URL_PATH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnURL_PATH)
            Me.columnURL_NAME = New Global.System.Data.DataColumn("URL_NAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnURL_NAME)
            Me.columnURL_NAME.DefaultValue = CType("",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewDT_BROWSRow() As DT_BROWSRow
            Return CType(Me.NewRow,DT_BROWSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DT_BROWSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DT_BROWSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DT_BROWSRowChangedEvent) Is Nothing) Then
                RaiseEvent DT_BROWSRowChanged(Me, New DT_BROWSRowChangeEvent(CType(e.Row,DT_BROWSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DT_BROWSRowChangingEvent) Is Nothing) Then
                RaiseEvent DT_BROWSRowChanging(Me, New DT_BROWSRowChangeEvent(CType(e.Row,DT_BROWSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DT_BROWSRowDeletedEvent) Is Nothing) Then
                RaiseEvent DT_BROWSRowDeleted(Me, New DT_BROWSRowChangeEvent(CType(e.Row,DT_BROWSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DT_BROWSRowDeletingEvent) Is Nothing) Then
                RaiseEvent DT_BROWSRowDeleting(Me, New DT_BROWSRowChangeEvent(CType(e.Row,DT_BROWSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveDT_BROWSRow(ByVal row As DT_BROWSRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dstCMNF0001 = New dstCMNF0001
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "DT_BROWSDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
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
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class DT_MAINRow
        Inherits Global.System.Data.DataRow
        
        Private tableDT_MAIN As DT_MAINDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDT_MAIN = CType(Me.Table,DT_MAINDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_URL1() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_URL1Column),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_URL1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_URL2() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_URL2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_URL2' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_URL2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_IDUSR() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_IDUSRColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_IDUSR' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_IDUSRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_PSWRD() As String
            Get
                Try 
                    Return Global.Telsalia.Downloader.Config.Unprotect(CType(Me(Me.tableDT_MAIN.DMA_PSWRDColumn),String))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_PSWRD' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_PSWRDColumn) = Global.Telsalia.Downloader.Config.Protect(value)
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_PROXY() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_PROXYColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_PROXYColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_PRADD() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_PRADDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_PRADD' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_PRADDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_PRPOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_PRPORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_PRPOR' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_PRPORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KBDAT() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_KBDATColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_KBDATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_ACCES() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_ACCESColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_ACCESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_STRUP() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_STRUPColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_STRUPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_BROWS() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_BROWSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_BROWS' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_BROWSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_LOGIN() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_LOGINColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_LOGINColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KBZAI_LIN() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_KBZAI_LINColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_KBZAI_LINColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_NMCOM_LIN() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_NMCOM_LINColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_NMCOM_LIN' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_NMCOM_LINColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_FGCOM_LIN() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_FGCOM_LINColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_FGCOM_LINColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_SCSTR() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_SCSTRColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_SCSTRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KBZAI_SST() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_KBZAI_SSTColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_KBZAI_SSTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_NMCOM_SST() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_NMCOM_SSTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_NMCOM_SST' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_NMCOM_SSTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_FGCOM_SST() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_FGCOM_SSTColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_FGCOM_SSTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_SCEND() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_SCENDColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_SCENDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KBZAI_SEN() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_KBZAI_SENColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_KBZAI_SENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_NMCOM_SEN() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_NMCOM_SENColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_NMCOM_SEN' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_NMCOM_SENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_FGCOM_SEN() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_FGCOM_SENColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_FGCOM_SENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_LOGOUT() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_LOGOUTColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_LOGOUTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KBZAI_LOU() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_KBZAI_LOUColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_KBZAI_LOUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_NMCOM_LOU() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_NMCOM_LOUColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_NMCOM_LOU' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_NMCOM_LOUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_FGCOM_LOU() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_FGCOM_LOUColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_FGCOM_LOUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_RMIND() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_RMINDColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_RMINDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_FGTUT1() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_FGTUT1Column),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_FGTUT1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_DTTUT1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_DTTUT1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_DTTUT1' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_DTTUT1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_FGTUT2() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_FGTUT2Column),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_FGTUT2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_DTTUT2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_DTTUT2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_DTTUT2' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_DTTUT2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_FGTUT3() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_FGTUT3Column),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_FGTUT3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_DTTUT3() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_DTTUT3Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_DTTUT3' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_DTTUT3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_SMAIL() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_SMAILColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_SMAILColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KAIRA() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_KAIRAColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_KAIRAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KEIJI() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_KEIJIColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_KEIJIColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_RINGI() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_RINGIColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_RINGIColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_VERSION() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_VERSIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_VERSION' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_VERSIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_APSTR() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_APSTRColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_APSTRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_WMAIL() As Integer
            Get
                Return CType(Me(Me.tableDT_MAIN.DMA_WMAILColumn),Integer)
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_WMAILColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_WMACC() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_MAIN.DMA_WMACCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_MAIN' にある列 'DMA_WMACC' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_MAIN.DMA_WMACCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_URL2Null() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_URL2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_URL2Null()
            Me(Me.tableDT_MAIN.DMA_URL2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_IDUSRNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_IDUSRColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_IDUSRNull()
            Me(Me.tableDT_MAIN.DMA_IDUSRColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_PSWRDNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_PSWRDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_PSWRDNull()
            Me(Me.tableDT_MAIN.DMA_PSWRDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_PRADDNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_PRADDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_PRADDNull()
            Me(Me.tableDT_MAIN.DMA_PRADDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_PRPORNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_PRPORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_PRPORNull()
            Me(Me.tableDT_MAIN.DMA_PRPORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_BROWSNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_BROWSColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_BROWSNull()
            Me(Me.tableDT_MAIN.DMA_BROWSColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_NMCOM_LINNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_NMCOM_LINColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_NMCOM_LINNull()
            Me(Me.tableDT_MAIN.DMA_NMCOM_LINColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_NMCOM_SSTNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_NMCOM_SSTColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_NMCOM_SSTNull()
            Me(Me.tableDT_MAIN.DMA_NMCOM_SSTColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_NMCOM_SENNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_NMCOM_SENColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_NMCOM_SENNull()
            Me(Me.tableDT_MAIN.DMA_NMCOM_SENColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_NMCOM_LOUNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_NMCOM_LOUColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_NMCOM_LOUNull()
            Me(Me.tableDT_MAIN.DMA_NMCOM_LOUColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_DTTUT1Null() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_DTTUT1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_DTTUT1Null()
            Me(Me.tableDT_MAIN.DMA_DTTUT1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_DTTUT2Null() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_DTTUT2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_DTTUT2Null()
            Me(Me.tableDT_MAIN.DMA_DTTUT2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_DTTUT3Null() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_DTTUT3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_DTTUT3Null()
            Me(Me.tableDT_MAIN.DMA_DTTUT3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_VERSIONNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_VERSIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_VERSIONNull()
            Me(Me.tableDT_MAIN.DMA_VERSIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_WMACCNull() As Boolean
            Return Me.IsNull(Me.tableDT_MAIN.DMA_WMACCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_WMACCNull()
            Me(Me.tableDT_MAIN.DMA_WMACCColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class DT_KBDATRow
        Inherits Global.System.Data.DataRow
        
        Private tableDT_KBDAT As DT_KBDATDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDT_KBDAT = CType(Me.Table,DT_KBDATDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_KBDAT() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableDT_KBDAT.DMA_KBDATColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_KBDAT' にある列 'DMA_KBDAT' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_KBDAT.DMA_KBDATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DMA_NMDAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_KBDAT.DMA_NMDATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_KBDAT' にある列 'DMA_NMDAT' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_KBDAT.DMA_NMDATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_KBDATNull() As Boolean
            Return Me.IsNull(Me.tableDT_KBDAT.DMA_KBDATColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_KBDATNull()
            Me(Me.tableDT_KBDAT.DMA_KBDATColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDMA_NMDATNull() As Boolean
            Return Me.IsNull(Me.tableDT_KBDAT.DMA_NMDATColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDMA_NMDATNull()
            Me(Me.tableDT_KBDAT.DMA_NMDATColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class DT_BROWSRow
        Inherits Global.System.Data.DataRow
        
        Private tableDT_BROWS As DT_BROWSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDT_BROWS = CType(Me.Table,DT_BROWSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property URL_PATH() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_BROWS.URL_PATHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_BROWS' にある列 'URL_PATH' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_BROWS.URL_PATHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property URL_NAME() As String
            Get
                Try 
                    Return CType(Me(Me.tableDT_BROWS.URL_NAMEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DT_BROWS' にある列 'URL_NAME' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDT_BROWS.URL_NAMEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsURL_PATHNull() As Boolean
            Return Me.IsNull(Me.tableDT_BROWS.URL_PATHColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetURL_PATHNull()
            Me(Me.tableDT_BROWS.URL_PATHColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsURL_NAMENull() As Boolean
            Return Me.IsNull(Me.tableDT_BROWS.URL_NAMEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetURL_NAMENull()
            Me(Me.tableDT_BROWS.URL_NAMEColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class DT_MAINRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As DT_MAINRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As DT_MAINRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As DT_MAINRow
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
    Public Class DT_KBDATRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As DT_KBDATRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As DT_KBDATRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As DT_KBDATRow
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
    Public Class DT_BROWSRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As DT_BROWSRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As DT_BROWSRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As DT_BROWSRow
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
End Namespace
