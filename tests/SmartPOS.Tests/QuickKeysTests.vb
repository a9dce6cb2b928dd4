' Checks that an article assigned to a quick key in the back office is stored in Favoriti and
' shown again when the screen reloads. Both tests work on the one database shared by the Program
' collection and find their own rows by ID or by "BT" names. The constructor sets the program's
' global operator before any form is opened, because the save keys check that operator's options.
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Quick keys (jobs.md section 6, M16, M17): an article put on a key of frmBrzeTipke_1024 or frmFavoriti_1024 as the back
''' office opens it, read back by the screen and by the till. Own numbers: operator 6400, articles "BT ...".
''' </summary>
<Collection("Program")>
Public Class QuickKeysTests
    ''' <summary>
    ''' The Program collection's fixture: every class in it uses this database, so rows added here
    ''' stay for later tests.
    ''' </summary>
    Private ReadOnly db As ProgramDb

    Public Sub New(db As ProgramDb)
        Me.db = db
        ' An operator of this class's own with the right btnSpremi checks (option 244).
        If CInt(db.Exec("SELECT COUNT(*) FROM MTOper WHERE IDOper=6400")) = 0 Then
            db.Exec("INSERT INTO MTOper (MT, IDOper) VALUES (1, 6400)")
            db.Exec("INSERT INTO OperateriOpcije (IDOper, IDOpcijeOper) VALUES (6400, 244)")
        End If
        ' These are program-wide globals, and they stay set after the test.
        modPCKasa.myID = 6400
        modPCKasa.myUserAdmin = False
    End Sub

    <Fact>
    Public Sub Article_saved_on_a_key_of_layer_2_shows_when_the_screen_opens_again()
        db.Exec("INSERT INTO Artikli (Naziv,NAzivKasa,Sifra,Vrsta,Aktivan) VALUES ('BT Espresso','BT Espresso','BT1',0,1)")
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv='BT Espresso'"))
        db.Exec("INSERT INTO Cjenik (MT,Kasa,IDArtikla,MPC1,Aktivan) VALUES (1,1,@p0,1.5,1)", id)

        Dim f As New frmBrzeTipke_1024
        f.Show()
        ' Column 0 holds the article ID, and cell 1 of that row becomes the current cell the form
        ' saves.
        f.dgvArtikli.CurrentCell = f.dgvArtikli.Rows.Cast(Of DataGridViewRow).First(Function(r) CLng(r.Cells(0).Value) = id).Cells(1)
        f.rbLayer2.PerformClick()
        f.RadioButton5.PerformClick()
        f.txtTekst.Text = "Espresso"
        Using d As New Dialogs()
            f.btnSpremi.PerformClick()
        End Using
        ' The fifth key (RadioButton5) is expected at Pozicija 4, with Mali=1 marking this
        ' screen's keys.
        Assert.Equal(id, CLng(db.Exec("SELECT IDArtikla FROM Favoriti WHERE MT=1 AND Kasa=1 AND Mali=1 AND Layer=2 AND Pozicija=4")))
        f.Close()

        ' A fresh instance reloads from the database and opens on layer 1, so key 5 is blank until
        ' layer 2 is chosen.
        Dim g As New frmBrzeTipke_1024
        g.Show()
        Assert.Equal("", g.RadioButton5.Text)
        g.rbLayer2.PerformClick()
        Assert.Equal("Espresso", g.RadioButton5.Text)
        Assert.Equal(id, CLng(g.RadioButton5.Tag))
        g.Close()
    End Sub

    <Fact>
    Public Sub Article_saved_on_a_favourites_key_shows_on_its_layer_only()
        ' Option 47 is granted only if it is missing, so the test can run again on the same
        ' database.
        If CInt(db.Exec("SELECT COUNT(*) FROM OperateriOpcije WHERE IDOper=6400 AND IDOpcijeOper=47")) = 0 Then db.Exec("INSERT INTO OperateriOpcije (IDOper, IDOpcijeOper) VALUES (6400, 47)")
        Dim ids As New List(Of Long)
        For Each naziv In {"BT Cappuccino", "BT Čaj"}
            db.Exec("INSERT INTO Artikli (Naziv,NazivKasa,Sifra,Vrsta,Aktivan) VALUES (@p0,@p0,@p0,0,1)", naziv)
            ids.Add(CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv=@p0", naziv)))
            db.Exec("INSERT INTO Cjenik (MT,Kasa,IDArtikla,MPC1,Aktivan) VALUES (1,1,@p0,2,1)", ids.Last())
        Next
        Using p1 As New Postavka("NacinRada", "1"), p2 As New Postavka("FiskalniPrinter", "0"), d As New Dialogs()
            Dim menu = Global.SmartPOS.My.MyProject.Forms.frmOstaleFunkcije
            menu.Show()
            MasterDataTests.Klik(menu, "btnFavoriti_Click_1")
            Dim f = Global.SmartPOS.My.MyProject.Forms.frmFavoriti_1024
            Assert.True(f.Visible)
            ' Keys are picked by their position among the panel's radio buttons in control order.
            Dim tipka = Function(i As Integer) f.pnlTipke.Controls.OfType(Of RadioButton)().ElementAt(i)
            tipka(7).PerformClick()
            ' No article picked: nothing is saved.
            f.dgvArtikli.ClearSelection()
            Kasa88.Klik(f.btnSpremi)
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Favoriti WHERE MT=1 AND Kasa=1 AND Mali=0 AND Pozicija=7")))
            For Each x In {New With {.Tipka = 7, .ID = ids(0)}, New With {.Tipka = 8, .ID = ids(1)}}
                tipka(x.Tipka).PerformClick()
                f.dgvArtikli.ClearSelection()
                ' Setting Selected does not raise the grid's click, so its handler is invoked by
                ' name afterwards.
                f.dgvArtikli.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("colIDArtikla").Value) = x.ID).Selected = True
                MasterDataTests.Klik(f, "dgvArtikli_Click")
                Kasa88.Klik(f.btnSpremi)
            Next
            ' Mali=0 separates the favourites screen's keys from frmBrzeTipke_1024's Mali=1 rows.
            Assert.Equal(ids(0), CLng(db.Exec("SELECT IDArtikla FROM Favoriti WHERE MT=1 AND Kasa=1 AND Mali=0 AND Layer=1 AND Pozicija=7")))
            Assert.Equal("BT Čaj", tipka(8).Text)
            ' On layer 2 key 8 is blank, so the article saved on layer 1 stays on that layer.
            f.rbLayer2.Checked = True
            Assert.Equal("", tipka(8).Text)
            f.rbLayer1.Checked = True
            Assert.Equal("BT Cappuccino", tipka(7).Text)
            f.Close()
        End Using
    End Sub
End Class
