Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Loyalty and prepaid cards on the table's till keys (FK 42 loyalty card, FK 36 prepaid top-up,
''' FK 38 prepaid balance). The card service is not reachable here: its client (LoyCardConnector
''' stand-in) reports the failure, which the till must show. Own numbers: tables 770-779.
''' </summary>
<Collection("Program")>
Public Class LoyaltyTests
    Implements IDisposable
    Private ReadOnly db As ProgramDb
    ''' <summary>The table screens' own setup and helpers (operator, article, opening a table).</summary>
    Private ReadOnly stolovi As TablesTests

    Public Sub New(db As ProgramDb)
        Me.db = db
        stolovi = New TablesTests(db)
        db.Exec("UPDATE Kase SET Funk9=42,Funk10=36,Funk11=38 WHERE MT=1 AND BrKase=1")
        If CInt(db.Exec("SELECT COUNT(*) FROM Kase WHERE MT=1 AND BrKase=71")) = 0 Then db.Exec("INSERT INTO Kase (MT,BrKase,InternaBlagajna) VALUES (1,71,1)")
        ' Internal till 71 books the card payments; the card service answers at a local address where nothing listens.
        For Each s In {"Drzava=0", "Prepaid=1", "BrKaseInt=71", "PrepaidURL=http://127.0.0.1:" & SlobodanPort() & "/ServiceLoyCard.svc", "PrepaidTerminalID=JT1", "PrepaidURLuser=jt", "PrepaidURLpass=jt"}
            SaveSetting(modPCKasa.myEXEname, "Param", s.Split("="c)(0), s.Substring(s.IndexOf("="c) + 1))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each s In {"Prepaid=0", "BrKaseInt=0", "PrepaidURL="}
            SaveSetting(modPCKasa.myEXEname, "Param", s.Split("="c)(0), s.Split("="c)(1))
        Next
        stolovi.Dispose()
    End Sub

    Private Shared Function SlobodanPort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>Answers the card entry dialog (frmLoyalityInput) with a card number typed and Enter.</summary>
    Private Shared Function Kartica(broj As String) As IDisposable
        Return New TablesTests.Odgovor(Of frmLoyalityInput)(Sub(f)
                                                                f.txtInput.Text = broj
                                                                TablesTests.Tipka(f.txtInput, Keys.Enter)
                                                            End Sub)
    End Function

    Private Sub OtvoriStolSArtiklom(stol As Integer)
        stolovi.Prijava("7301", "JT Konobar")
        Dim a = stolovi.Artikl("JT Kolac " & stol, 3D)
        Assert.True(stolovi.OtvoriStol(stol))
        TablesTests.Kucaj(a)
    End Sub

    <Fact>
    Public Sub Loyalty_card_read_on_its_key_is_kept_for_the_bill()
        Using d As New Dialogs()
            OtvoriStolSArtiklom(770)
            Using k = Kartica("JT4711")
                TablesTests.Klik(TablesTests.FunkTipka(42))
            End Using
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal("JT4711", TablesTests.F.frmKasaUgo_1024.lbl_loyalty_card.Text)
        TablesTests.Zatvori()
    End Sub

    <Fact>
    Public Sub Prepaid_top_up_tells_when_the_card_service_does_not_answer()
        Using d As New Dialogs()
            OtvoriStolSArtiklom(771)
            Using k = Kartica("JT4712")
                TablesTests.Klik(TablesTests.FunkTipka(36))
            End Using
            Assert.Equal({Global.SmartPOS.My.Resources.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA}, d.Messages)
        End Using
        Assert.False(Application.OpenForms.OfType(Of frmPrepaidUplata)().Any())
        TablesTests.Zatvori()
    End Sub

    <Fact>
    Public Sub Prepaid_balance_tells_when_the_card_service_does_not_answer()
        Using d As New Dialogs()
            OtvoriStolSArtiklom(772)
            Using k = Kartica("JT4713")
                TablesTests.Klik(TablesTests.FunkTipka(38))
            End Using
            Assert.Equal({Global.SmartPOS.My.Resources.Resources.GREŠKA_PRI_PROVJERI_PREPAID_KA}, d.Messages)
        End Using
        Assert.False(Application.OpenForms.OfType(Of frmPrepaidStanje)().Any())
        TablesTests.Zatvori()
    End Sub

    <Fact>
    Public Sub Card_keys_read_no_card_without_a_proper_internal_till()
        Using d As New Dialogs()
            OtvoriStolSArtiklom(773)
            ' The internal till number names an ordinary till.
            SaveSetting(modPCKasa.myEXEname, "Param", "BrKaseInt", "1")
            TablesTests.Klik(TablesTests.FunkTipka(36))
            TablesTests.Klik(TablesTests.FunkTipka(42))
            ' No internal till number at all (prepaid off: only this check remains).
            SaveSetting(modPCKasa.myEXEname, "Param", "Prepaid", "0")
            SaveSetting(modPCKasa.myEXEname, "Param", "BrKaseInt", "0")
            TablesTests.Klik(TablesTests.FunkTipka(42))
            Dim r = Global.SmartPOS.My.Resources.Resources.BROJ_INTERNE_KASE_NE_SMIJE_BIT & vbNewLine & Global.SmartPOS.My.Resources.Resources.TRENUTNI_BROJ_INTERNE_KASE & "1"
            Assert.Equal({r, r, Global.SmartPOS.My.Resources.Resources.POSTAVITE_BROJ_INTERNE_KASE}, d.Messages)
        End Using
        Assert.False(Application.OpenForms.OfType(Of frmLoyalityInput)().Any())
        Assert.Equal("", TablesTests.F.frmKasaUgo_1024.lbl_loyalty_card.Text)
        TablesTests.Zatvori()
    End Sub
End Class
