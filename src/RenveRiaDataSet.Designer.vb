Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("RenveRiaDataSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class RenveRiaDataSet
    Inherits Global.System.Data.DataSet
    
    Private tableInventuraSKase As InventuraSKaseDataTable
    
    Private tableKasa As KasaDataTable
    
    Private tablePlacanja As PlacanjaDataTable
    
    Private tableRacuniG As RacuniGDataTable
    
    Private tableRacuniS As RacuniSDataTable
    
    Private tableRacuniP As RacuniPDataTable
    
    Private tableIspisNarudzbe As IspisNarudzbeDataTable
    
    Private tableIspisRacuna As IspisRacunaDataTable
    
    Private tableAktivneSobe As AktivneSobeDataTable
    
    Private tablePristigliPodaci As PristigliPodaciDataTable
    
    Private tableNarucivanje As NarucivanjeDataTable
    
    Private tableVPRacun As VPRacunDataTable
    
    Private tableNarudzbe_Menu As Narudzbe_MenuDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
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
            If (Not (ds.Tables("InventuraSKase")) Is Nothing) Then
                MyBase.Tables.Add(New InventuraSKaseDataTable(ds.Tables("InventuraSKase")))
            End If
            If (Not (ds.Tables("Kasa")) Is Nothing) Then
                MyBase.Tables.Add(New KasaDataTable(ds.Tables("Kasa")))
            End If
            If (Not (ds.Tables("Placanja")) Is Nothing) Then
                MyBase.Tables.Add(New PlacanjaDataTable(ds.Tables("Placanja")))
            End If
            If (Not (ds.Tables("RacuniG")) Is Nothing) Then
                MyBase.Tables.Add(New RacuniGDataTable(ds.Tables("RacuniG")))
            End If
            If (Not (ds.Tables("RacuniS")) Is Nothing) Then
                MyBase.Tables.Add(New RacuniSDataTable(ds.Tables("RacuniS")))
            End If
            If (Not (ds.Tables("RacuniP")) Is Nothing) Then
                MyBase.Tables.Add(New RacuniPDataTable(ds.Tables("RacuniP")))
            End If
            If (Not (ds.Tables("IspisNarudzbe")) Is Nothing) Then
                MyBase.Tables.Add(New IspisNarudzbeDataTable(ds.Tables("IspisNarudzbe")))
            End If
            If (Not (ds.Tables("IspisRacuna")) Is Nothing) Then
                MyBase.Tables.Add(New IspisRacunaDataTable(ds.Tables("IspisRacuna")))
            End If
            If (Not (ds.Tables("AktivneSobe")) Is Nothing) Then
                MyBase.Tables.Add(New AktivneSobeDataTable(ds.Tables("AktivneSobe")))
            End If
            If (Not (ds.Tables("PristigliPodaci")) Is Nothing) Then
                MyBase.Tables.Add(New PristigliPodaciDataTable(ds.Tables("PristigliPodaci")))
            End If
            If (Not (ds.Tables("Narucivanje")) Is Nothing) Then
                MyBase.Tables.Add(New NarucivanjeDataTable(ds.Tables("Narucivanje")))
            End If
            If (Not (ds.Tables("VPRacun")) Is Nothing) Then
                MyBase.Tables.Add(New VPRacunDataTable(ds.Tables("VPRacun")))
            End If
            If (Not (ds.Tables("Narudzbe_Menu")) Is Nothing) Then
                MyBase.Tables.Add(New Narudzbe_MenuDataTable(ds.Tables("Narudzbe_Menu")))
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
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property InventuraSKase() As InventuraSKaseDataTable
        Get
            Return Me.tableInventuraSKase
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Kasa() As KasaDataTable
        Get
            Return Me.tableKasa
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Placanja() As PlacanjaDataTable
        Get
            Return Me.tablePlacanja
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property RacuniG() As RacuniGDataTable
        Get
            Return Me.tableRacuniG
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property RacuniS() As RacuniSDataTable
        Get
            Return Me.tableRacuniS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property RacuniP() As RacuniPDataTable
        Get
            Return Me.tableRacuniP
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property IspisNarudzbe() As IspisNarudzbeDataTable
        Get
            Return Me.tableIspisNarudzbe
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property IspisRacuna() As IspisRacunaDataTable
        Get
            Return Me.tableIspisRacuna
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AktivneSobe() As AktivneSobeDataTable
        Get
            Return Me.tableAktivneSobe
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PristigliPodaci() As PristigliPodaciDataTable
        Get
            Return Me.tablePristigliPodaci
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Narucivanje() As NarucivanjeDataTable
        Get
            Return Me.tableNarucivanje
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property VPRacun() As VPRacunDataTable
        Get
            Return Me.tableVPRacun
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Narudzbe_Menu() As Narudzbe_MenuDataTable
        Get
            Return Me.tableNarudzbe_Menu
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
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
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As RenveRiaDataSet = CType(MyBase.Clone,RenveRiaDataSet)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("InventuraSKase")) Is Nothing) Then
                MyBase.Tables.Add(New InventuraSKaseDataTable(ds.Tables("InventuraSKase")))
            End If
            If (Not (ds.Tables("Kasa")) Is Nothing) Then
                MyBase.Tables.Add(New KasaDataTable(ds.Tables("Kasa")))
            End If
            If (Not (ds.Tables("Placanja")) Is Nothing) Then
                MyBase.Tables.Add(New PlacanjaDataTable(ds.Tables("Placanja")))
            End If
            If (Not (ds.Tables("RacuniG")) Is Nothing) Then
                MyBase.Tables.Add(New RacuniGDataTable(ds.Tables("RacuniG")))
            End If
            If (Not (ds.Tables("RacuniS")) Is Nothing) Then
                MyBase.Tables.Add(New RacuniSDataTable(ds.Tables("RacuniS")))
            End If
            If (Not (ds.Tables("RacuniP")) Is Nothing) Then
                MyBase.Tables.Add(New RacuniPDataTable(ds.Tables("RacuniP")))
            End If
            If (Not (ds.Tables("IspisNarudzbe")) Is Nothing) Then
                MyBase.Tables.Add(New IspisNarudzbeDataTable(ds.Tables("IspisNarudzbe")))
            End If
            If (Not (ds.Tables("IspisRacuna")) Is Nothing) Then
                MyBase.Tables.Add(New IspisRacunaDataTable(ds.Tables("IspisRacuna")))
            End If
            If (Not (ds.Tables("AktivneSobe")) Is Nothing) Then
                MyBase.Tables.Add(New AktivneSobeDataTable(ds.Tables("AktivneSobe")))
            End If
            If (Not (ds.Tables("PristigliPodaci")) Is Nothing) Then
                MyBase.Tables.Add(New PristigliPodaciDataTable(ds.Tables("PristigliPodaci")))
            End If
            If (Not (ds.Tables("Narucivanje")) Is Nothing) Then
                MyBase.Tables.Add(New NarucivanjeDataTable(ds.Tables("Narucivanje")))
            End If
            If (Not (ds.Tables("VPRacun")) Is Nothing) Then
                MyBase.Tables.Add(New VPRacunDataTable(ds.Tables("VPRacun")))
            End If
            If (Not (ds.Tables("Narudzbe_Menu")) Is Nothing) Then
                MyBase.Tables.Add(New Narudzbe_MenuDataTable(ds.Tables("Narudzbe_Menu")))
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
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableInventuraSKase = CType(MyBase.Tables("InventuraSKase"),InventuraSKaseDataTable)
        If (initTable = true) Then
            If (Not (Me.tableInventuraSKase) Is Nothing) Then
                Me.tableInventuraSKase.InitVars
            End If
        End If
        Me.tableKasa = CType(MyBase.Tables("Kasa"),KasaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableKasa) Is Nothing) Then
                Me.tableKasa.InitVars
            End If
        End If
        Me.tablePlacanja = CType(MyBase.Tables("Placanja"),PlacanjaDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePlacanja) Is Nothing) Then
                Me.tablePlacanja.InitVars
            End If
        End If
        Me.tableRacuniG = CType(MyBase.Tables("RacuniG"),RacuniGDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRacuniG) Is Nothing) Then
                Me.tableRacuniG.InitVars
            End If
        End If
        Me.tableRacuniS = CType(MyBase.Tables("RacuniS"),RacuniSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRacuniS) Is Nothing) Then
                Me.tableRacuniS.InitVars
            End If
        End If
        Me.tableRacuniP = CType(MyBase.Tables("RacuniP"),RacuniPDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRacuniP) Is Nothing) Then
                Me.tableRacuniP.InitVars
            End If
        End If
        Me.tableIspisNarudzbe = CType(MyBase.Tables("IspisNarudzbe"),IspisNarudzbeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableIspisNarudzbe) Is Nothing) Then
                Me.tableIspisNarudzbe.InitVars
            End If
        End If
        Me.tableIspisRacuna = CType(MyBase.Tables("IspisRacuna"),IspisRacunaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableIspisRacuna) Is Nothing) Then
                Me.tableIspisRacuna.InitVars
            End If
        End If
        Me.tableAktivneSobe = CType(MyBase.Tables("AktivneSobe"),AktivneSobeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAktivneSobe) Is Nothing) Then
                Me.tableAktivneSobe.InitVars
            End If
        End If
        Me.tablePristigliPodaci = CType(MyBase.Tables("PristigliPodaci"),PristigliPodaciDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePristigliPodaci) Is Nothing) Then
                Me.tablePristigliPodaci.InitVars
            End If
        End If
        Me.tableNarucivanje = CType(MyBase.Tables("Narucivanje"),NarucivanjeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableNarucivanje) Is Nothing) Then
                Me.tableNarucivanje.InitVars
            End If
        End If
        Me.tableVPRacun = CType(MyBase.Tables("VPRacun"),VPRacunDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVPRacun) Is Nothing) Then
                Me.tableVPRacun.InitVars
            End If
        End If
        Me.tableNarudzbe_Menu = CType(MyBase.Tables("Narudzbe_Menu"),Narudzbe_MenuDataTable)
        If (initTable = true) Then
            If (Not (Me.tableNarudzbe_Menu) Is Nothing) Then
                Me.tableNarudzbe_Menu.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "RenveRiaDataSet"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/RenveRiaDataSet.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableInventuraSKase = New InventuraSKaseDataTable()
        MyBase.Tables.Add(Me.tableInventuraSKase)
        Me.tableKasa = New KasaDataTable()
        MyBase.Tables.Add(Me.tableKasa)
        Me.tablePlacanja = New PlacanjaDataTable()
        MyBase.Tables.Add(Me.tablePlacanja)
        Me.tableRacuniG = New RacuniGDataTable()
        MyBase.Tables.Add(Me.tableRacuniG)
        Me.tableRacuniS = New RacuniSDataTable()
        MyBase.Tables.Add(Me.tableRacuniS)
        Me.tableRacuniP = New RacuniPDataTable()
        MyBase.Tables.Add(Me.tableRacuniP)
        Me.tableIspisNarudzbe = New IspisNarudzbeDataTable()
        MyBase.Tables.Add(Me.tableIspisNarudzbe)
        Me.tableIspisRacuna = New IspisRacunaDataTable()
        MyBase.Tables.Add(Me.tableIspisRacuna)
        Me.tableAktivneSobe = New AktivneSobeDataTable()
        MyBase.Tables.Add(Me.tableAktivneSobe)
        Me.tablePristigliPodaci = New PristigliPodaciDataTable()
        MyBase.Tables.Add(Me.tablePristigliPodaci)
        Me.tableNarucivanje = New NarucivanjeDataTable()
        MyBase.Tables.Add(Me.tableNarucivanje)
        Me.tableVPRacun = New VPRacunDataTable()
        MyBase.Tables.Add(Me.tableVPRacun)
        Me.tableNarudzbe_Menu = New Narudzbe_MenuDataTable()
        MyBase.Tables.Add(Me.tableNarudzbe_Menu)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeInventuraSKase() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeKasa() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializePlacanja() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeRacuniG() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeRacuniS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeRacuniP() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeIspisNarudzbe() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeIspisRacuna() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeAktivneSobe() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializePristigliPodaci() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeNarucivanje() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeVPRacun() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeNarudzbe_Menu() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
End Class
