Option Strict Off
Option Explicit On

Partial Public Class RenveRiaDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class VPRacunRow
        Inherits Global.System.Data.DataRow
        
        Private tableVPRacun As VPRacunDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Ean() As String
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.EanColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ean' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.EanColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NazivArtikla() As String
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.NazivArtiklaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NazivArtikla' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.NazivArtiklaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Kolicina() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.KolicinaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kolicina' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.KolicinaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MPC() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.MPCColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MPC' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.MPCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Ambalaza() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.AmbalazaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ambalaza' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.AmbalazaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Popust() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.PopustColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Popust' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.PopustColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Osnovica() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.OsnovicaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Osnovica' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.OsnovicaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Stopa() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.StopaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Stopa' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.StopaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property IznosPoreza() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.IznosPorezaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IznosPoreza' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.IznosPorezaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Iznos() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.IznosColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Iznos' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.IznosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property VPC() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.VPCColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VPC' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.VPCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Napomena() As String
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.NapomenaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Napomena' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.NapomenaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NapomenaS() As String
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.NapomenaSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NapomenaS' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.NapomenaSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Opis() As String
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.OpisColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Opis' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.OpisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PPIznosPoreza() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableVPRacun.PPIznosPorezaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PPIznosPoreza' in table 'VPRacun' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVPRacun.PPIznosPorezaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsBrStavkeNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.BrStavkeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetBrStavkeNull()
            Me(Me.tableVPRacun.BrStavkeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsEanNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.EanColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetEanNull()
            Me(Me.tableVPRacun.EanColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNazivArtiklaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.NazivArtiklaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNazivArtiklaNull()
            Me(Me.tableVPRacun.NazivArtiklaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsKolicinaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.KolicinaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetKolicinaNull()
            Me(Me.tableVPRacun.KolicinaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsMPCNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.MPCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetMPCNull()
            Me(Me.tableVPRacun.MPCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsAmbalazaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.AmbalazaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetAmbalazaNull()
            Me(Me.tableVPRacun.AmbalazaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsPopustNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.PopustColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetPopustNull()
            Me(Me.tableVPRacun.PopustColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOsnovicaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.OsnovicaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOsnovicaNull()
            Me(Me.tableVPRacun.OsnovicaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsStopaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.StopaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetStopaNull()
            Me(Me.tableVPRacun.StopaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsIznosPorezaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.IznosPorezaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetIznosPorezaNull()
            Me(Me.tableVPRacun.IznosPorezaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsIznosNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.IznosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetIznosNull()
            Me(Me.tableVPRacun.IznosColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsVPCNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.VPCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetVPCNull()
            Me(Me.tableVPRacun.VPCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNapomenaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.NapomenaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNapomenaNull()
            Me(Me.tableVPRacun.NapomenaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNapomenaSNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.NapomenaSColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNapomenaSNull()
            Me(Me.tableVPRacun.NapomenaSColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOpisNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.OpisColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOpisNull()
            Me(Me.tableVPRacun.OpisColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsPPIznosPorezaNull() As Boolean
            Return Me.IsNull(Me.tableVPRacun.PPIznosPorezaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetPPIznosPorezaNull()
            Me(Me.tableVPRacun.PPIznosPorezaColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class Narudzbe_MenuRow
        Inherits Global.System.Data.DataRow
        
        Private tableNarudzbe_Menu As Narudzbe_MenuDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNarudzbe_Menu = CType(Me.Table,Narudzbe_MenuDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BrStavkeNarudzbe() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.BrStavkeNarudzbeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BrStavkeNarudzbe' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.BrStavkeNarudzbeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BrStavkeMenu() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.BrStavkeMenuColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BrStavkeMenu' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.BrStavkeMenuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property IDMenu() As Long
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.IDMenuColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IDMenu' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.IDMenuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property IDArtikla() As Long
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.IDArtiklaColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IDArtikla' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.IDArtiklaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Kolicina() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.KolicinaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kolicina' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.KolicinaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Grupa() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.GrupaColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Grupa' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.GrupaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PDVID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.PDVIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PDVID' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.PDVIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PPID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.PPIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PPID' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.PPIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BrojNarudzbe() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableNarudzbe_Menu.BrojNarudzbeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BrojNarudzbe' in table 'Narudzbe_Menu' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNarudzbe_Menu.BrojNarudzbeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
