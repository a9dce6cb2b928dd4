Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Hospitality tables: opening a table, ordering on it, sending the order to the kitchen printers,
''' moving and handing tables over, through the program's own forms. Own numbers: operators with
''' KratkaSifra 73xx, tables 730-799, articles named "JT ...".
''' </summary>
<Collection("Program")>
Public Class TablesTests
    Private ReadOnly db As ProgramDb

    Public Sub New(db As ProgramDb)
        Me.db = db
        ' What the start (frmSplashScreen) takes from the settings, and the till's own settings row.
        SaveSetting(modPCKasa.myEXEname, "Param", "DefStol", "999")
        SaveSetting(modPCKasa.myEXEname, "Param", "PodBrKase", "1")
        modNarudzbe.myMT = 1 : modNarudzbe.myKasa = 1 : modNarudzbe.myPodBrKase = 1
        If CInt(db.Exec("SELECT COUNT(*) FROM MT WHERE MT=1")) = 0 Then db.Exec("INSERT INTO MT (MT,NazivMT,NoCook,Aktivan) VALUES (1,'MT 1','0',1)")
        If CInt(db.Exec("SELECT COUNT(*) FROM Kase WHERE MT=1 AND BrKase=1")) = 0 Then
            db.Exec("INSERT INTO Kase (MT,BrKase,Funk1,Funk2,Funk3,Funk4,Funk5,Funk6,Funk7,Funk8,Funk9,Funk10,Funk11,Funk12,Funk13,Funk14) VALUES (1,1,0,0,0,0,0,0,0,0,0,0,0,0,0,0)")
        End If
    End Sub

    ''' <summary>The program's default form instances (My.Forms).</summary>
    Private Shared ReadOnly Property F As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>A press on a touch button: mouse down and up in its middle, as a finger does.</summary>
    Friend Shared Sub Klik(c As Control)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, Math.Max(1, c.Width \ 2), Math.Max(1, c.Height \ 2), 0)
        Dim t = GetType(Control)
        t.GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        t.GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Kitchen printer N is named "JT Printer N" (an installed printer for the VB6 Printer stand-in), linked at start by InitPrintera.</summary>
    Private Sub Printeri()
        Dim imena = If(Environment.GetEnvironmentVariable("SMARTPOS_PRINTERS"), "")
        If Not imena.Contains("JT Printer 1") Then Environment.SetEnvironmentVariable("SMARTPOS_PRINTERS", imena & ";JT Printer 1;JT Printer 2")
        SaveSetting(modPCKasa.myEXEname, "Param", "KuhinjskiPrinter1", "JT Printer 1")
        SaveSetting(modPCKasa.myEXEname, "Param", "KuhinjskiPrinter2", "JT Printer 2")
        modPCKasa.InitPrintera()
    End Sub

    ''' <summary>Every control of type T on a form, nested ones included.</summary>
    Friend Shared Function Svi(Of T As Control)(c As Control) As List(Of T)
        Dim l As New List(Of T)
        For Each x As Control In c.Controls
            If TypeOf x Is T Then l.Add(DirectCast(x, T))
            l.AddRange(Svi(Of T)(x))
        Next
        Return l
    End Function

    ''' <summary>An operator of the test's own (admin, so every permission passes) and a logged-in session for it.</summary>
    Private Function Prijava(sifra As String, ime As String, Optional admin As Integer = 1) As Integer
        If CInt(db.Exec("SELECT COUNT(*) FROM Operateri WHERE KratkaSifra=@p0", sifra)) = 0 Then
            db.Exec("INSERT INTO Operateri (Aktivno,KratkaSifra,Sifra,UserName,ImeOperatera,AD) VALUES (1,@p0,@p0,@p1,@p1,@p2)", sifra, ime, admin)
            db.Exec("INSERT INTO MTOper (MT,IDOper) SELECT 1, ID FROM Operateri WHERE KratkaSifra=@p0", sifra)
        End If
        Return modPCKasa.LoginOK(True, sifra, "")
    End Function

    ''' <summary>An article in department Odjel with a price list row for till 1 of MT 1, printed on order printer Printer.</summary>
    Private Function Artikl(naziv As String, cijena As Decimal, Optional printer As Integer = 1, Optional odjel As Integer = 73) As Long
        If CInt(db.Exec("SELECT COUNT(*) FROM Odjeli WHERE ID=@p0", odjel)) = 0 Then db.Exec("INSERT INTO Odjeli (ID,Naziv,Sort) VALUES (@p0,@p1,'1')", odjel, "JT Odjel " & odjel)
        db.Exec("INSERT INTO Artikli (Naziv,NAzivKasa,Sifra,Vrsta,Porez,PP,Aktivan,Odjel,Printer,Opcija1,Opcija2,Opcija3,Opcija4,Opcija5,ObvezneOpcije,Ambalaza) VALUES (@p0,@p0,@p0,0,1,0,1,@p1,@p2,0,0,0,0,0,0,0)", naziv, odjel, printer)
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv=@p0", naziv))
        db.Exec("INSERT INTO Cjenik (MT,Kasa,IDArtikla,MPC1,MPC2,MPC3,MPC4,MPC5,Aktivan,OtvorenaCijena) VALUES (1,1,@p0,@p1,@p1,@p1,@p1,@p1,1,0)", id, cijena)
        Return id
    End Function

    Private Function Spool(tekst As String) As String()
        Return Directory.GetFiles(db.Spool, "*", SearchOption.AllDirectories).Where(Function(f) File.ReadAllText(f).Contains(tekst)).ToArray()
    End Function

    <Fact>
    Public Sub Table_opened_by_number_takes_an_order_from_the_menu_and_sends_it_to_the_kitchen()
        Prijava("7301", "JT Konobar")
        Dim pivo = Artikl("JT Pivo 731", 12.5D)
        SaveSetting(modPCKasa.myEXEname, "Param", "IspisNarudzbi", "1")
        Printeri()
        Using d As New Dialogs()
            F.frmStol.Show()
            F.frmStol.txtStol.Text = "731"
            Assert.True(F.frmStol.Potvrda())
            Application.DoEvents()
            Assert.Equal("731", F.frmKasaUgo_1024.lblStol.Text)

            Klik(F.frmKasaUgo_1024.btnMenu)
            Application.DoEvents()
            Console.WriteLine("DBG " & String.Join(",", Svi(Of CButtonLib.CButton)(F.frmMenu_1024).Select(Function(b) b.Name & "=" & CStr(b.Tag) & ":" & b.Text)))
            Console.WriteLine("DBG msgs " & String.Join(" | ", d.Messages))
            Klik(Svi(Of CButtonLib.CButton)(F.frmMenu_1024).First(Function(b) b.Name.StartsWith("cbtnOdjel") AndAlso CStr(b.Tag) = "73"))
            Dim gumb = Svi(Of CButtonLib.CButton)(F.frmMenu_1024).FirstOrDefault(Function(b) CStr(b.Tag) = CStr(pivo))
            Console.WriteLine("DBG " & String.Join(",", Svi(Of CButtonLib.CButton)(F.frmMenu_1024).Select(Function(b) b.Name & "=" & CStr(b.Tag) & ":" & b.Text)))
            Console.WriteLine("DBG msgs " & String.Join(" | ", d.Messages))
            Assert.NotNull(gumb)
            Klik(gumb)
            Klik(gumb)
            Klik(F.frmMenu_1024.cbtnOK)
            Application.DoEvents()
            Console.WriteLine("DBG msgs2 " & String.Join(" | ", d.Messages) & " poruka=" & F.frmPoruka.lblPoruka.Text)
            Assert.Equal(2D, CDec(db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE Stol=731 AND IDArtikla=@p0", pivo)))

            Klik(F.frmKasaUgo_1024.btnKraj)
            Application.DoEvents()
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE Stol=731 AND Ispisano=0")))
        Assert.NotEmpty(Spool("JT Pivo 731"))
    End Sub
End Class
