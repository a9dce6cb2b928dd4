Imports System.Data.SqlClient

Partial Module modUpdateBaze

    ''' <summary>
    ''' Adds the Aktivno bit to OpcijeArtiklaGastro. The option pickers list only options with
    ''' Aktivno = 1, so options already there start active.
    ''' </summary>
    Private Sub PostaviGASTROBIT(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OpcijeArtiklaGastro' AND COLUMN_NAME = 'Aktivno') " &
                              "ALTER TABLE OpcijeArtiklaGastro ADD Aktivno bit NOT NULL DEFAULT (1)"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Document heads taken over from an outside interface: the fields kreiraj_VI_dok reads from a
    ''' head (id, date, partner OIB, number, original number) and the taken-over flag.
    ''' </summary>
    Private Sub VI_dok_glava(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VI_dok_glava') " &
                              "CREATE TABLE [dbo].[VI_dok_glava]( " & vbLf &
                              "[DokumentiGlaId] [bigint] NOT NULL, " & vbLf &
                              "[DatumDok] [datetime] NOT NULL, " & vbLf &
                              "[OIB] [nvarchar](20) NOT NULL DEFAULT (''), " & vbLf &
                              "[BrojDok] [nvarchar](50) NULL, " & vbLf &
                              "[OriginalniBroj] [nvarchar](50) NOT NULL DEFAULT (''), " & vbLf &
                              "[preuzeto] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "CONSTRAINT [PK_VI_dok_glava] PRIMARY KEY CLUSTERED ([DokumentiGlaId] ASC) " & vbLf &
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lines of the interface documents: the fields kreiraj_VI_dok reads from a line (article,
    ''' quantity, invoice and purchase price, discount).
    ''' </summary>
    Private Sub VI_dok_stavke(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VI_dok_stavke') " &
                              "CREATE TABLE [dbo].[VI_dok_stavke]( " & vbLf &
                              "[DokumentiDetId] [bigint] NOT NULL, " & vbLf &
                              "[DokumentiGlaId] [bigint] NOT NULL, " & vbLf &
                              "[RobaID] [bigint] NOT NULL, " & vbLf &
                              "[Kolicina] [decimal](18, 3) NOT NULL DEFAULT (0), " & vbLf &
                              "[FakCijena] [decimal](18, 4) NOT NULL DEFAULT (0), " & vbLf &
                              "[NabCijena] [decimal](18, 4) NOT NULL DEFAULT (0), " & vbLf &
                              "[Rabat] [decimal](18, 2) NOT NULL DEFAULT (0), " & vbLf &
                              "CONSTRAINT [PK_VI_dok_stavke] PRIMARY KEY CLUSTERED ([DokumentiDetId] ASC) " & vbLf &
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enters in VanjskiInterface_Templ the document kinds kreiraj_VI_dok takes over, in the order
    ''' it handles them, as incoming (smjer 1) database documents (file_tip 0). Kinds already there
    ''' are left as they are.
    ''' </summary>
    Private Sub Admin_VanjskiInterface_Templ(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Dim vrste() As String = {"PRM-U", "PRM-T", "KAL-PRM-T", "MSU"}
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM dbo.VanjskiInterface_Templ WHERE naziv_vi_templ=@naziv) " &
                              "INSERT INTO dbo.VanjskiInterface_Templ (naziv_vi_templ, vrsta, smjer, file_tip) VALUES (@naziv, @vrsta, 1, 0)"
            For i As Integer = 0 To vrste.Length - 1
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@naziv", vrste(i))
                cmd.Parameters.AddWithValue("@vrsta", i + 1)
                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' DBGLAVNA holds the IDDB of the main database (IDDB_GLAVNA), read by clsOvaBaza and
    ''' clsPostavkeRadaMT.
    ''' </summary>
    Private Sub DBGlavna(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'DBGLAVNA') " &
                              "CREATE TABLE [dbo].[DBGLAVNA]( [IDDB_GLAVNA] [nvarchar](100) NOT NULL DEFAULT ('') ) ON [PRIMARY]"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Per-MT document permissions read by clsPostavkeRadaMT: incoming and outgoing documents, trade
    ''' and production calculations, receipt with calculation, and the two sync flags.
    ''' </summary>
    Private Sub Dozvole_Dok_MT(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'Dozvole_dok_MT') " &
                              "CREATE TABLE [dbo].[Dozvole_dok_MT]( " & vbLf &
                              "[MT] [int] NOT NULL, " & vbLf &
                              "[UlDok] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "[IzlDok] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "[KalkTrg] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "[KalkPro] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "[PrimkaKalkulacija] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "[SyncIzvor_IzlDok] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "[SyncUlDok] [bit] NOT NULL DEFAULT (0), " & vbLf &
                              "CONSTRAINT [PK_Dozvole_dok_MT] PRIMARY KEY CLUSTERED ([MT] ASC) " & vbLf &
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks the remote connection that is an MT's main database (MTGlavnaDB = 1).
    ''' </summary>
    Private Sub UdaljeneKonekcije_MTGlavnaDB(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'UdaljeneKonekcije' AND COLUMN_NAME = 'MTGlavnaDB') " &
                              "ALTER TABLE UdaljeneKonekcije ADD MTGlavnaDB bit NOT NULL DEFAULT (0)"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Last change per MT, kept by the procedure ZadnjaPromjenaMT (datum, datumDo) and closed by the
    ''' update procedure (ZavrsenoAzuriranje).
    ''' </summary>
    Private Sub ZadnjaPromjena(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'ZadnjaPromjena') " &
                              "CREATE TABLE [dbo].[ZadnjaPromjena]( " & vbLf &
                              "[MT] [bigint] NOT NULL, " & vbLf &
                              "[datum] [datetime] NOT NULL, " & vbLf &
                              "[datumDo] [datetime] NOT NULL, " & vbLf &
                              "[ZavrsenoAzuriranje] [bit] NOT NULL DEFAULT (0) " & vbLf &
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Orderman rows can be templates (IsTemplate = 1) named template_naziv, whose printer settings
    ''' frmPrinteri copies to a device.
    ''' </summary>
    Private Sub OrdermanTemplates(Optional ByVal myConnection As SqlConnection = Nothing)
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Orderman' AND COLUMN_NAME = 'IsTemplate') " &
                              "ALTER TABLE Orderman ADD IsTemplate bit NOT NULL DEFAULT (0)"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Orderman' AND COLUMN_NAME = 'template_naziv') " &
                              "ALTER TABLE Orderman ADD template_naziv nvarchar(50) NOT NULL DEFAULT ('')"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

End Module
