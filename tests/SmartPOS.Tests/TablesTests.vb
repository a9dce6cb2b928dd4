' Drives the till program's own hospitality forms against a shared database, one behaviour per
' test. Each test signs in an operator, creates its own articles, plans and tables, then presses
' buttons and keys the way a user would. It then reads the outcome back from Narudzbe,
' NarudzbeCook, RacuniG and related tables, and from the files written to the spool folder. The
' constructor rewrites the stored settings, till rows and kitchen printers before every test, and
' Dispose puts the shared settings back afterwards. Odgovor answers modal dialogs from a timer,
' and Zatvori closes the program's forms so the next test starts with none open.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Hospitality tables: opening a table, ordering on it, sending the order to the kitchen printers,
''' moving and handing tables over, through the program's own forms. Own numbers: operators with
''' KratkaSifra 73xx, tables 730-799, articles named "JT ...", department 73.
''' </summary>
<Collection("Program")>
Public Class TablesTests
    Implements IDisposable
    Private ReadOnly db As ProgramDb

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this runs before each one. It closes forms an
    ''' earlier test left open, rewrites the settings the start screen reads, makes sure MT 1 and
    ''' till 1 exist, assigns the function keys and links the kitchen printers. The inserts are
    ''' guarded by COUNT queries, so repeated runs on the same database do not duplicate them.
    ''' </summary>
    Public Sub New(db As ProgramDb)
        Me.db = db
        Zatvori()
        ' What the start (frmSplashScreen) takes from the settings, and the till's own rows.
        For Each s In {"DefStol=999", "PodBrKase=1", "BezStolova=0", "NacinRada=1", "GrafickiPrikazStolova=0", "IspisNarudzbi=1", "NarudzbeRAWIspis=0",
                       "KasaSamoBon=0", "BrojPrimjerakaNarudzbe=1", "TimeOutAktivan=0", "NarudzbeCook=0", "PrijavaNakonSvakeNarudzbe=0", "Dostava=0"}
            ' Each entry is split at "=" into name and value. No value contains a further "=", so
            ' parts 0 and 1 cover the whole entry. DefStol=999 is the table the parking tests
            ' later open with OtvoriStol(999).
            SaveSetting(modPCKasa.myEXEname, "Param", s.Split("="c)(0), s.Split("="c)(1))
        Next
        ' These module fields must match the MT 1 / till 1 rows created below, because every
        ' Narudzbe query in this class filters on MT=1 AND Kasa=1.
        modNarudzbe.myMT = 1 : modNarudzbe.myKasa = 1 : modNarudzbe.myPodBrKase = 1
        ' The delivery tests turn delivery on and only clear this flag in their Finally blocks, so
        ' it is reset here as well before each test.
        modPCKasa.mDostava = False
        ' Location 1 is created only when absent, with Aktivan 1, so the till can be opened on it.
        If CInt(db.Exec("SELECT COUNT(*) FROM MT WHERE MT=1")) = 0 Then db.Exec("INSERT INTO MT (MT,NazivMT,NoCook,Aktivan) VALUES (1,'MT 1','0',1)")
        ' Till 1 of MT 1 must exist before the function-key UPDATE that follows, or that UPDATE
        ' would change no row.
        If CInt(db.Exec("SELECT COUNT(*) FROM Kase WHERE MT=1 AND BrKase=1")) = 0 Then db.Exec("INSERT INTO Kase (MT,BrKase) VALUES (1,1)")
        ' The till's function keys: move, copy, hand over, guests, ticket by course, messages, VIP table, reservations, items summed.
        db.Exec("UPDATE Kase SET Funk1=2,Funk2=3,Funk3=4,Funk4=40,Funk5=31,Funk6=13,Funk7=30,Funk8=22,Funk9=15,Funk10=28,Funk11=1001,Funk12=29,Funk13=46,Funk14=33 WHERE MT=1 AND BrKase=1")
        ' Premjestaj1 holds only while a test of this class runs: Dispose writes "0" back.
        SaveSetting(modPCKasa.myEXEname, "Param", "Premjestaj1", "1")
        ' Printeri runs last, after all settings above are written, and finishes with
        ' InitPrintera, which links printers from the saved names.
        Printeri()
    End Sub

    ''' <summary>Leaves the screens and puts back the defaults of the settings other jobs share.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The forms close first, while the settings are still as the test left them. Only then do
        ' order printing and Premjestaj1 go back to "0" for other classes that read the same
        ' settings.
        Zatvori()
        SaveSetting(modPCKasa.myEXEname, "Param", "IspisNarudzbi", "0")
        SaveSetting(modPCKasa.myEXEname, "Param", "Premjestaj1", "0")
    End Sub

    ''' <summary>The program's default form instances (My.Forms).</summary>
    Friend Shared ReadOnly Property F As Global.SmartPOS.My.MyProject.MyForms
        Get
            Return Global.SmartPOS.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>A press on a touch button: the mouse comes over it, goes down and up in its middle (the window messages a finger sends).</summary>
    Friend Shared Sub Klik(c As Control)
        Dim t = GetType(Control)
        ' WndProc is protected on Control. Reflection fetches it with NonPublic Or Instance so the
        ' messages can be handed to the control as if the system had delivered them.
        Dim wndProc = t.GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Builds the message's lParam the Win32 way: y in the high 16 bits, x in the low 16. For a
        ' 60×60 table button that is (30 << 16) Or 30. Math.Max keeps both parts at least 1, so
        ' even a control of zero size gets a point inside it.
        Dim mjesto As New IntPtr((Math.Max(1, c.Height \ 2) << 16) Or Math.Max(1, c.Width \ 2))
        ' The enter event is raised before the press, so the control sees the same order of events
        ' a pointer moving onto it produces.
        t.GetMethod("OnMouseEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        ' &H201 is the left-button-down message, and a wParam of 1 marks the left button as held.
        ' Both are sent through the control's own handle.
        wndProc.Invoke(c, {Message.Create(c.Handle, &H201, New IntPtr(1), mjesto)})
        ' &H202 is left-button-up with no buttons held. A down and an up at the same point is what
        ' WinForms turns into Click and MouseClick.
        wndProc.Invoke(c, {Message.Create(c.Handle, &H202, IntPtr.Zero, mjesto)})
        ' Posted messages, timers and newly shown forms are processed here, before the caller
        ' checks anything.
        Application.DoEvents()
    End Sub

    ''' <summary>A key pressed in a control.</summary>
    Friend Shared Sub Tipka(c As Control, k As Keys)
        ' OnKeyDown is protected, so reflection calls it directly. Only KeyDown handlers run; no
        ' KeyPress or KeyUp follows, so code reacting only to those is not reached.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Answers the next dialog of type T the program shows: Akcija acts on it once it is up (a
    ''' timer on the test's thread, ticking inside the dialog's modal loop, as Dialogs does).
    ''' </summary>
    Friend Class Odgovor(Of T As Form)
        Implements IDisposable
        ''' <summary>
        ''' A WinForms Timer ticks on the thread that pumps messages. It therefore keeps firing
        ''' inside the modal loop that the test's own click opened, where the test code itself is
        ''' blocked.
        ''' </summary>
        Private ReadOnly timer As New Timer With {.Interval = 50}
        Public Sub New(akcija As Action(Of T))
            AddHandler timer.Tick, Sub()
                                       ' Only a visible instance counts. A hidden default instance
                                       ' left from an earlier step cannot trigger the action
                                       ' before the dialog is really up.
                                       Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                       If f IsNot Nothing Then
                                           ' The timer stops before the action runs, so the action
                                           ' runs once even if the dialog stays open over several
                                           ' ticks or the action itself pumps messages.
                                           timer.Stop()
                                           akcija(f)
                                       End If
                                   End Sub
            timer.Start()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' If the dialog never appeared, disposing stops the timer, so its handler cannot act
            ' on a form a later step or test shows.
            timer.Dispose()
        End Sub
    End Class

    ''' <summary>An option of this till (app_opcije, of Aplikacija 1 unless given), as the options screen stores it.</summary>
    Private Sub Opcija(broj As Integer, vrijednost As String, Optional aplikacija As Integer = 1)
        ' read_opt for this option number is called before the UPDATE. The UPDATE only changes an
        ' existing row for that application, MT 1, till 1, sub-till 1 and option number; with no
        ' such row it changes nothing.
        mod_app_options.read_opt(aplikacija, broj, False)
        ' Values bind in order to @p0, @p1, @p2. The value comes first, even though the SQL names
        ' the option number @p1 and the application @p2.
        db.Exec("UPDATE app_opcije SET Opcija=@p0 WHERE Aplikacija=@p2 AND MT=1 AND Kasa=1 AND Podbr=1 AND BrOpcije=@p1", vrijednost, broj, aplikacija)
    End Sub

    ''' <summary>Every control of type T on a form, nested ones included.</summary>
    Friend Shared Function Svi(Of T As Control)(c As Control) As List(Of T)
        Dim l As New List(Of T)
        ' Depth-first walk: each control is added before the controls nested in it, so the list
        ' follows the form's control tree.
        For Each x As Control In c.Controls
            If TypeOf x Is T Then l.Add(DirectCast(x, T))
            ' Every child is searched, not only containers, so buttons inside panels and group
            ' boxes are found at any depth.
            l.AddRange(Svi(Of T)(x))
        Next
        Return l
    End Function

    ''' <summary>The till's function key with code Kod (built by PostaviFunkcijskeTipke from Kase.FunkN).</summary>
    Friend Shared Function FunkTipka(kod As Integer) As Control
        ' First throws when no button has the code, so a missing key fails the test at once.
        ' Besides the constructor's codes, tests reach other codes by rewriting Funk8, Funk13 or
        ' Funk14 first: 14, 39, 34 and 35. Code 15 parks an order, 28 opens the table template, 29
        ' shows items summed and 1001 the group pop-up.
        Return Svi(Of CButtonLib.CButton)(F.frmKasaUgo_1024).First(Function(b) b.Name.StartsWith("Funk") AndAlso CStr(b.Tag) = CStr(kod))
    End Function

    ''' <summary>Closes the forms a test left open, as leaving the screens would.</summary>
    Friend Shared Sub Zatvori()
        ' OpenForms is copied first because closing a form removes it from that collection.
        ' Changing a collection while it is enumerated throws.
        For Each forma In Application.OpenForms.Cast(Of Form)().ToList()
            ' Only forms from the program's own assembly are closed; forms of other assemblies are
            ' left alone.
            If forma.GetType().Assembly Is GetType(frmStol).Assembly Then forma.Close()
        Next
        ' Pending close messages are processed before the next step shows forms again.
        Application.DoEvents()
    End Sub

    ''' <summary>Kitchen printers 1 and 2 are "JT Printer 1/2" (installed printers for the VB6 Printer stand-in), linked as at start by InitPrintera.</summary>
    Private Shared Sub Printeri()
        ' The variable holds printer names separated by ";". If turns a missing variable into ""
        ' so Contains can be called on it.
        Dim imena = If(Environment.GetEnvironmentVariable("SMARTPOS_PRINTERS"), "")
        ' The Contains check keeps the two names from being appended again on each test's
        ' constructor run. The delivery control test appends a third name the same way.
        If Not imena.Contains("JT Printer 1") Then Environment.SetEnvironmentVariable("SMARTPOS_PRINTERS", imena & ";JT Printer 1;JT Printer 2")
        SaveSetting(modPCKasa.myEXEname, "Param", "KuhinjskiPrinter1", "JT Printer 1")
        SaveSetting(modPCKasa.myEXEname, "Param", "KuhinjskiPrinter2", "JT Printer 2")
        ' Called after both names are saved because it reads KuhinjskiPrinter1 and
        ' KuhinjskiPrinter2 when linking the kitchen printers.
        modPCKasa.InitPrintera()
    End Sub

    ''' <summary>An operator of the test's own (admin: every permission passes) signed in as the login screen does.</summary>
    Friend Function Prijava(sifra As String, ime As String, Optional admin As Integer = 1) As Integer
        ' The operator row and its MTOper link are only created the first time the code is used.
        ' Later tests sign the same operator in again, so changes a test makes to the row stay
        ' with it.
        If CInt(db.Exec("SELECT COUNT(*) FROM Operateri WHERE KratkaSifra=@p0", sifra)) = 0 Then
            db.Exec("INSERT INTO Operateri (Aktivno,KratkaSifra,Sifra,UserName,ImeOperatera,AD,PrebaciMTKasa) VALUES (1,@p0,@p0,@p1,@p1,@p2,0)", sifra, ime, admin)
            ' Links the new operator to MT 1 by selecting its ID from Operateri inside the INSERT,
            ' so no separate ID query is needed.
            db.Exec("INSERT INTO MTOper (MT,IDOper) SELECT 1, ID FROM Operateri WHERE KratkaSifra=@p0", sifra)
        End If
        ' Tests keep this result as the operator's ID and compare it with Operateri.ID and
        ' Narudzbe.Operater.
        Return modPCKasa.LoginOK(True, sifra, "")
    End Function

    ''' <summary>An article of department 73 with a price for till 1 of MT 1, printed on order printer Printer, with barcode EAN.</summary>
    Friend Function Artikl(naziv As String, cijena As Decimal, Optional printer As Integer = 1) As Long
        ' Department 73 is created once. Every article of this class is put in it, and the menu
        ' tests rely on that when they pick the department button tagged "73".
        If CInt(db.Exec("SELECT COUNT(*) FROM Odjeli WHERE ID=73")) = 0 Then db.Exec("INSERT INTO Odjeli (ID,Naziv,Sort) VALUES (73,'JT Odjel','1')")
        ' Name, till name and code are all the given name. A new row is inserted on every call,
        ' even when the name already exists.
        db.Exec("INSERT INTO Artikli (Naziv,NAzivKasa,Sifra,Vrsta,Porez,PP,Aktivan,Odjel,Printer,Opcija1,Opcija2,Opcija3,Opcija4,Opcija5,ObvezneOpcije,Ambalaza) VALUES (@p0,@p0,@p0,0,1,0,1,73,@p1,0,0,0,0,0,0,0)", naziv, printer)
        ' MAX(ID) for the name picks the row just inserted. Earlier runs may have left rows with
        ' the same name.
        Dim id = CLng(db.Exec("SELECT MAX(ID) FROM Artikli WHERE Naziv=@p0", naziv))
        ' The one price fills all five price levels, so whichever level the till uses, totals such
        ' as 2 × 12.50 = 25.00 come out as expected.
        db.Exec("INSERT INTO Cjenik (MT,Kasa,IDArtikla,MPC1,MPC2,MPC3,MPC4,MPC5,Aktivan,OtvorenaCijena) VALUES (1,1,@p0,@p1,@p1,@p1,@p1,@p1,1,0)", id, cijena)
        ' The barcode "JT" followed by the ID is unique per article; it is exactly what Kucaj
        ' types into the till.
        db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & id, id)
        Return id
    End Function

    ''' <summary>Opens table Stol on the table screen (frmStol), as typing its number and confirming does.</summary>
    Friend Function OtvoriStol(stol As Integer) As Boolean
        ' The form is shown before its text box is written, so it is loaded when Potvrda runs.
        F.frmStol.Show()
        F.frmStol.txtStol.Text = stol.ToString
        ' Potvrda's result is passed back unchanged: True when the till opened on the table, False
        ' when it was refused, as the lock test checks.
        Dim ok = F.frmStol.Potvrda()
        Application.DoEvents()
        Return ok
    End Function

    ''' <summary>Orders an article by its barcode on the till screen, optionally with a quantity typed before it (quantity, *).</summary>
    Friend Shared Sub Kucaj(idArtikla As Long, Optional kolicina As Integer = 1)
        ' A quantity of 1 types no prefix. Anything else is typed first and confirmed with the
        ' multiply key.
        If kolicina <> 1 Then
            F.frmKasaUgo_1024.txtEAN.Text = kolicina.ToString
            ' Kucaj(5, 2) types "2", presses *, then types "JT5" and presses Enter. The quantity
            ' is stored first and applied to the article that follows.
            Tipka(F.frmKasaUgo_1024.txtEAN, Keys.Multiply)
        End If
        F.frmKasaUgo_1024.txtEAN.Text = "JT" & idArtikla
        Tipka(F.frmKasaUgo_1024.txtEAN, Keys.Enter)
    End Sub

    ''' <summary>
    ''' Reads every file under the spool folder, subfolders included, and returns the paths whose
    ''' text contains tekst. Callers use Single, Length or Empty on the result to count printouts.
    ''' Each test's unique article names keep its printouts apart in the shared folder.
    ''' </summary>
    Private Function Spool(tekst As String) As String()
        Return Directory.GetFiles(db.Spool, "*", SearchOption.AllDirectories).Where(Function(f) File.ReadAllText(f).Contains(tekst)).ToArray()
    End Function

    Private Function Kolicina(stol As Integer, Optional idArtikla As Long = 0) As Decimal
        Dim o = db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE MT=1 AND Kasa=1 AND Stol=@p0 AND (@p1=0 OR IDArtikla=@p1)", stol, idArtikla)
        ' SUM over no rows returns NULL, which is read here as 0. A table emptied by a move or a
        ' delete therefore reads 0.
        Return If(IsDBNull(o), 0D, CDec(o))
    End Function

    <Fact>
    Public Sub Table_opened_by_number_takes_an_order_from_the_menu_and_sends_it_to_the_kitchen()
        Prijava("7301", "JT Konobar")
        Dim pivo = Artikl("JT Pivo 731", 12.5D)
        Using d As New Dialogs()
            ' Opening by number must put the table's number on the till screen before anything is
            ' ordered.
            Assert.True(OtvoriStol(731))
            Assert.Equal("731", F.frmKasaUgo_1024.lblStol.Text)

            ' Ordering goes through the menu: the menu key, then the department button tagged with
            ' department 73, then the article button tagged with its ID. The article button is
            ' pressed twice, so two are ordered.
            Klik(F.frmKasaUgo_1024.btnMenu)
            Klik(Svi(Of CButtonLib.CButton)(F.frmMenu_1024).First(Function(b) b.Name.StartsWith("cbtnOdjel") AndAlso CStr(b.Tag) = "73"))
            Dim gumb = Svi(Of CButtonLib.CButton)(F.frmMenu_1024).First(Function(b) CStr(b.Tag) = CStr(pivo))
            Klik(gumb)
            Klik(gumb)
            Klik(F.frmMenu_1024.cbtnOK)
            ' Two presses give quantity 2, and 2 × 12.50 = 25.00. The comma is replaced so the
            ' amount check holds with either decimal separator.
            Assert.Equal(2D, Kolicina(731, pivo))
            Assert.Equal("25.00", F.frmKasaUgo_1024.lblIznos.Text.Replace(",", "."))
            ' A drawing on the line, as the handwriting key stores it (JPEG bytes).
            Dim slika As New MemoryStream()
            Using bm As New Drawing.Bitmap(8, 8)
                bm.Save(slika, Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            ' Every line of table 731 gets Fax_J = 1 and JPEG bytes in Fax. Leaving the till must
            ' still print and mark the order with no message.
            db.Exec("UPDATE Narudzbe SET Fax_J=1, Fax=@p0 WHERE Stol=731", slika.ToArray())

            ' Leaving the till is the step that sends the unprinted lines to the kitchen, as the
            ' checks after the Using show.
            Klik(F.frmKasaUgo_1024.btnKraj)
            Assert.Empty(d.Messages)
        End Using
        ' No line of the table may keep Ispisano = 0 once the till is left.
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE Stol=731 AND Ispisano=0")))
        ' Single requires exactly one printout naming the article. Splitting on the name gives one
        ' more part than there are occurrences, so 2 means both presses appear on that one ticket.
        Dim ispis = File.ReadAllText(Spool("JT Pivo 731").Single())
        Assert.Contains("JT Printer 1", ispis)
        ' Spaces are removed before searching, so the table number matches however the ticket pads
        ' "Stol" and 731.
        Assert.Contains("Stol731", ispis.Replace(" ", ""))
        Assert.Equal(2, ispis.Split({"JT Pivo 731"}, StringSplitOptions.None).Length - 1)
        ' Back on the table screen, the table is no longer held.
        Assert.True(F.frmStol.Visible)
        ' The StolLock row taken when the table opened must be gone after leaving through the end
        ' key.
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM StolLock WHERE Stol=731")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Table_picked_on_the_floor_plan_opens_on_the_till()
        Prijava("7301", "JT Konobar")
        ' The plan belongs to MT 1, till 1, sub-till 1. Its ID is read back by name, and
        ' GrafickiPrikazID and Rajon then point the floor-plan screen at it.
        db.Exec("INSERT INTO PlanStolovaG (Naziv,MT,BrKase,PodBrKase) VALUES ('JT Terasa',1,1,1)")
        Dim plan = CInt(db.Exec("SELECT MAX(ID) FROM PlanStolovaG WHERE Naziv='JT Terasa'"))
        db.Exec("INSERT INTO PlanStolovaS (IDGlave,PosX,PosY,Height,Width,idSlike,BrojStola) VALUES (@p0,10,10,60,60,0,752)", plan)
        SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazID", plan.ToString)
        SaveSetting(modPCKasa.myEXEname, "Param", "Rajon", plan.ToString)
        Using d As New Dialogs()
            F.frmPlanStolova.Show()
            Application.DoEvents()
            ' The plan draws its tables as plain Buttons tagged with the table number. Single
            ' fails if table 752 was drawn twice or not at all.
            Dim stol = Svi(Of Button)(F.frmPlanStolova).Single(Function(b) CStr(b.Tag) = "752")
            ' The plan fills the screen and its table shows where the plan designer put it, above the side panel.
            Dim srediste As New Drawing.Point(stol.Left + stol.Width \ 2, stol.Top + stol.Height \ 2)
            Assert.Equal(New Drawing.Point(10, 10), stol.Location)
            Assert.True(F.frmPlanStolova.ClientRectangle.Contains(srediste))
            ' GetChildAtPoint returning this very button shows that no other control covers the
            ' button's centre, which is where Klik presses.
            Assert.Same(stol, F.frmPlanStolova.GetChildAtPoint(srediste))
            Klik(stol)
            Assert.Empty(d.Messages)
            Assert.False(F.frmPoruka.Visible, F.frmPoruka.lblPoruka.Text)
        End Using
        Assert.Equal("752", F.frmKasaUgo_1024.lblStol.Text)
        Assert.True(F.frmKasaUgo_1024.Visible)
        ' Opening from the plan takes the table's lock just as typing the number does; it stays
        ' held while the till is open.
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM StolLock WHERE Stol=752")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Article_scanned_on_the_till_takes_the_quantity_typed_before_it_and_a_line_deleted_renumbers_the_rest()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Sok 733", 3D), b = Artikl("JT Kava 733", 1.5D), c = Artikl("JT Voda 733", 2D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(733))
            Kucaj(a, 2)
            Kucaj(b)
            Kucaj(c)
            Assert.Equal(3, F.frmKasaUgo_1024.dgvKasaUgo.RowCount)
            Assert.Equal(2D, Kolicina(733, a))
            ' 2 × 3.00 + 1.50 + 2.00 = 9.50 over three lines. The quantity typed before the first
            ' article counts for that article only.
            Assert.Equal("9.50", F.frmKasaUgo_1024.lblIznos.Text.Replace(",", "."))

            F.frmKasaUgo_1024.dgvKasaUgo.ClearSelection()
            ' The line is picked by its IDArtikla cell, not by position, so the delete key acts on
            ' the coffee whatever order the grid shows.
            F.frmKasaUgo_1024.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = b).Selected = True
            Klik(F.frmKasaUgo_1024.btnBrisi)
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal(0D, Kolicina(733, b))
        ' The water was item 3. After item 2 is deleted the remaining items are renumbered, so its
        ' BrStavke becomes 2.
        Assert.Equal(2, CInt(db.Exec("SELECT BrStavke FROM Narudzbe WHERE Stol=733 AND IDArtikla=@p0", c)))
        ' 9.50 − 1.50 for the deleted coffee leaves 8.00.
        Assert.Equal("8.00", F.frmKasaUgo_1024.lblIznos.Text.Replace(",", "."))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Copy_key_prints_the_table_again_marked_as_a_copy()
        Prijava("7301", "JT Konobar")
        ' The soup prints on kitchen printer 2, so both the ticket and its copy can be checked for
        ' "JT Printer 2".
        Dim a = Artikl("JT Juha 734", 4D, 2)
        ' The copy key asks a question; with Yes passed in, exactly one message is expected by the
        ' end.
        Using d As New Dialogs(DialogResult.Yes)
            Assert.True(OtvoriStol(734))
            Kucaj(a)
            Klik(F.frmKasaUgo_1024.btnKraj)
            Assert.Single(Spool("JT Juha 734"))
            Assert.True(OtvoriStol(734))
            ' The selection is cleared before the copy key, so no single line is picked.
            F.frmKasaUgo_1024.dgvKasaUgo.ClearSelection()
            Klik(FunkTipka(3))
            Assert.Single(d.Messages)
        End Using
        Dim ispisi = Spool("JT Juha 734")
        ' Two printouts name the soup: the first ticket from leaving the till and the copy. Both
        ' go to printer 2.
        Assert.Equal(2, ispisi.Length)
        Assert.All(ispisi, Sub(x) Assert.Contains("JT Printer 2", File.ReadAllText(x)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Table_moved_to_another_number_carries_its_lines_and_the_kitchen_is_told()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Riba 735", 20D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(735))
            ' Two fish on table 735, printed when the till is left, then the table is opened again
            ' to move it.
            Kucaj(a, 2)
            Klik(F.frmKasaUgo_1024.btnKraj)
            Assert.True(OtvoriStol(735))
            Klik(FunkTipka(2))
            Assert.Empty(d.Messages)
            Assert.True(F.frmPremjestajOdabir.Visible)
            ' The target table is typed on the move screen's own keys, 7, 3 and 6, then confirmed
            ' with btnPotvrdaStola.
            Klik(F.frmPremjestajOdabir.btn7)
            Klik(F.frmPremjestajOdabir.btn3)
            Klik(F.frmPremjestajOdabir.btn6)
            Klik(F.frmPremjestajOdabir.btnPotvrdaStola)
            Assert.True(F.frmPremjestaj_1024.Visible)
            ' btnSveDodaj takes every line across before OK, so the whole table moves.
            Klik(F.frmPremjestaj_1024.btnSveDodaj)
            Klik(F.frmPremjestaj_1024.btnOK)
            Assert.Empty(d.Messages)
        End Using
        ' Without an article, Kolicina sums all lines, so 0 means nothing stayed on table 735.
        Assert.Equal(0D, Kolicina(735))
        Assert.Equal(2D, Kolicina(736, a))
        Assert.True(F.frmStol.Visible)
        ' The move notice is found by the NA_STOL resource text joined to "736". Exactly one such
        ' printout is expected, and it must carry the PREMJEŠTAJ_NARUDŽBE and POTPUNO texts.
        Dim obavijest = File.ReadAllText(Spool(Global.SmartPOS.My.Resources.Resources.NA_STOL & "736").Single())
        Assert.Contains(Global.SmartPOS.My.Resources.Resources.PREMJEŠTAJ_NARUDŽBE, obavijest)
        Assert.Contains(Global.SmartPOS.My.Resources.Resources.POTPUNO, obavijest)
        Zatvori()
    End Sub

    <Fact>
    Public Sub Number_of_guests_entered_on_the_key_is_kept_for_the_table()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Menu 738", 9D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(738))
            Kucaj(a)
            ' An inline timer answers the guest-count dialog: it takes the first open frmKolicina,
            ' waits until that form is visible, then types 4 and presses OK inside the modal loop.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim k = Application.OpenForms.OfType(Of frmKolicina)().FirstOrDefault()
                                   If k IsNot Nothing AndAlso k.Visible Then
                                       t.Stop()
                                       k.txtNum.Text = "4"
                                       Klik(k.btnOK)
                                   End If
                               End Sub
            t.Start()
            Klik(FunkTipka(40))
            ' Disposed as soon as the key's click returns, so the timer cannot tick into a later
            ' dialog.
            t.Dispose()
            Assert.Empty(d.Messages)
            ' After the entry the guest key's caption shows the count itself.
            Assert.Equal("4", FunkTipka(40).Text)
        End Using
        ' The count is stored in broj_osoba for the table while it is still open (zavrseno = 0).
        Assert.Equal(4, CInt(db.Exec("SELECT broj_osoba FROM broj_osoba WHERE stol=738 AND zavrseno=0")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Idle_menu_goes_back_to_the_table_when_its_countdown_runs_out()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Torta 739", 6D)
        ' The menu's idle timeout is switched on with 2 seconds. Both settings are read when the
        ' menu opens, so they are written before the table is opened.
        SaveSetting(modPCKasa.myEXEname, "Param", "TimeOutAktivan", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "TimeOut", "2")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(739))
                Kucaj(a)
                Klik(F.frmKasaUgo_1024.btnMenu)
                Assert.True(F.frmMenu_1024.Visible)
                ' The OK button's caption shows the countdown's starting value, "2".
                Assert.Equal("2", F.frmMenu_1024.cbtnOK.Text)
                ' Waits at most 8 seconds, pumping messages every 50 ms so the menu's own timer
                ' can tick. The loop ends as soon as no frmMenu_1024 is open.
                Dim kraj = Date.Now.AddSeconds(8)
                While Application.OpenForms.OfType(Of frmMenu_1024)().Any() AndAlso Date.Now < kraj
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While
                Assert.Empty(d.Messages)
            End Using
        Finally
            ' Restored in Finally even if an assertion inside fails, because later tests and the
            ' constructor's defaults rely on the timeout being off.
            SaveSetting(modPCKasa.myEXEname, "Param", "TimeOutAktivan", "0")
        End Try
        Assert.False(Application.OpenForms.OfType(Of frmMenu_1024)().Any())
        Assert.True(F.frmKasaUgo_1024.Visible)
        Assert.Equal("739", F.frmKasaUgo_1024.lblStol.Text)
        ' The line typed before the menu opened is still on the table after the timeout: quantity
        ' 1.
        Assert.Equal(1D, Kolicina(739, a))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Table_held_by_another_till_or_owned_by_another_waiter_is_refused()
        Dim vlasnik = Prijava("7304", "JT Vlasnik")
        Dim a = Artikl("JT Pita 740", 5D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(740))
            Kucaj(a)
            Zatvori()
            ' Still held: the lock was not released by leaving the screen through Close.
            Prijava("7305", "JT Gost", 0)
            ' Operator 7305 signs in without admin rights, and the table still held under the
            ' first waiter is refused with NIJE_VAŠ_STOL on frmPoruka.
            Assert.False(OtvoriStol(740))
            Assert.Equal(F.frmPoruka.lblPoruka.Text, Global.SmartPOS.My.Resources.Resources.NIJE_VAŠ_STOL)
            ' With the lock gone and the owner signed in again, a lock row is written by hand.
            ' Opening is still refused, this time with STOL_KORISTI_DRUGI_KONOBAR.
            db.Exec("DELETE FROM StolLock WHERE Stol=740")
            Prijava("7304", "JT Vlasnik")
            db.Exec("INSERT INTO StolLock (MT,Kasa,Stol,DatumLock) VALUES (1,1,740,@p0)", Date.Now)
            Assert.False(OtvoriStol(740))
            Assert.Equal(F.frmPoruka.lblPoruka.Text, Global.SmartPOS.My.Resources.Resources.STOL_KORISTI_DRUGI_KONOBAR)
        End Using
        ' The lock row is removed again so later runs can open table 740.
        db.Exec("DELETE FROM StolLock WHERE Stol=740")
        Zatvori()
    End Sub

    <Fact>
    Public Sub Message_typed_on_the_table_screen_is_printed_on_the_chosen_kitchen_printer()
        Prijava("7301", "JT Konobar")
        Using d As New Dialogs()
            ' Two answerers run at once. The printer dialog picks the row whose Broj is 2, then
            ' chooses keyboard entry. The grid's protected OnClick is raised because setting
            ' Selected does not run click handlers. The keyboard form then gets the text and
            ' Enter.
            Using p As New Odgovor(Of frmOdabirPrintera)(Sub(f)
                                                             f.DataGridView1.ClearSelection()
                                                             f.DataGridView1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("Broj").Value) = 2).Selected = True
                                                             GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView1, {EventArgs.Empty})
                                                             f.rbTipkovnica.Checked = True
                                                             f.btnOdaberi.PerformClick()
                                                         End Sub),
                  k As New Odgovor(Of frmTipkovnicaFunk)(Sub(f)
                                                             f.TextBox1.Text = "JT bez luka"
                                                             Tipka(f.TextBox1, Keys.Enter)
                                                         End Sub)
                ' The table number is typed but not confirmed; the message key takes it from the
                ' box.
                F.frmStol.Show()
                F.frmStol.txtStol.Text = "742"
                Klik(F.frmStol.btnPoruka)
            End Using
            Assert.Empty(d.Messages)
        End Using
        Dim poruka = File.ReadAllText(Spool("JT bez luka").Single())
        ' The chosen printer 2, the PORUKA1 text and table number 742 must all be on the one
        ' printout that names the text.
        Assert.Contains("JT Printer 2", poruka)
        Assert.Contains(Global.SmartPOS.My.Resources.Resources.PORUKA1, poruka)
        Assert.Contains("742", poruka)
        Zatvori()
    End Sub

    <Fact>
    Public Sub VIP_key_moves_the_table_to_the_waiters_VIP_table()
        Dim konobar = Prijava("7306", "JT VIP")
        ' VIPStol is set on the operator's own row. The VIP key, code 30, moves the open table
        ' there.
        db.Exec("UPDATE Operateri SET VIPStol=1750 WHERE ID=@p0", konobar)
        Dim a = Artikl("JT Sampanjac 745", 80D), b = Artikl("JT Kavijar 745", 120D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(745))
            Kucaj(a)
            Kucaj(b)
            Klik(FunkTipka(30))
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal(0D, Kolicina(745))
        Assert.Equal(1D, Kolicina(1750, a))
        Assert.Equal(1D, Kolicina(1750, b))
        ' Both moved lines on table 1750 keep 745 in stol_old and carry the waiter's ID in
        ' Operater.
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE Stol=1750 AND stol_old=745 AND Operater=@p0", konobar)))
        Assert.True(F.frmStol.Visible)
        Zatvori()
    End Sub

    <Fact>
    Public Sub VIP_key_prints_the_confirmation_of_the_items_just_moved()
        Dim konobar = Prijava("7381", "JT VIP 781")
        db.Exec("UPDATE Operateri SET VIPStol=1781 WHERE ID=@p0", konobar)
        Dim a = Artikl("JT Merlot 781", 30D)
        ' A receipt printer is set up so the confirmation enabled by IspisiPotvrduZaVIPStol has
        ' somewhere to print.
        PosPrinter()
        SaveSetting(modPCKasa.myEXEname, "Param", "IspisiPotvrduZaVIPStol", "1")
        ' An earlier round of table 781 went onto another VIP table as its order 9.
        db.Exec("INSERT INTO Narudzbe (MT,Kasa,Stol,BrojNarudzbe,BrStavke,IDArtikla,Naziv,Kolicina,Cijena,Ispisano,stol_old,vip_time) VALUES (1,1,1782,9,1,@p0,'JT Merlot 781',1,30,1,781,GETDATE())", a)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(781))
            Kucaj(a)
            Klik(FunkTipka(30))
            Assert.Empty(d.Messages)
        End Using
        SaveSetting(modPCKasa.myEXEname, "Param", "IspisiPotvrduZaVIPStol", "0")
        ' Exactly one printout names the wine. It is the confirmation of the line just moved, and
        ' it carries the VIP table 1781.
        Assert.Contains("1781", File.ReadAllText(Spool("JT Merlot 781").Single()))
        ' The moved line on 1781 is marked printed.
        Assert.Equal(1, CInt(db.Exec("SELECT Ispisano FROM Narudzbe WHERE Stol=1781 AND stol_old=781")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Plus_key_on_a_picked_returned_line_raises_it_by_one()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Sok 782", 3D)
        ' Funk13 and Funk14 become codes 34 and 35 for this test only. The constructor of the next
        ' test writes 46 and 33 back.
        db.Exec("UPDATE Kase SET Funk13=34,Funk14=35 WHERE MT=1 AND BrKase=1")
        Using d As New Dialogs()
            Assert.True(OtvoriStol(782))
            Kucaj(a)
            ' Minus twice on the new line: 1 skips 0 to -1, then -2.
            Klik(FunkTipka(34))
            Klik(FunkTipka(34))
            Assert.Equal(-2D, Kolicina(782, a))
            ' Row 0 is picked so the plus key acts on that line: −2 + 1 = −1.
            F.frmKasaUgo_1024.dgvKasaUgo.Rows(0).Selected = True
            Klik(FunkTipka(35))
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal(-1D, Kolicina(782, a))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Reservation_made_on_the_floor_plan_is_listed_for_its_table_and_on_the_till_key()
        Prijava("7301", "JT Konobar")
        ' Plan "JT Sala" with table 753 at (10,10), set up the same way as in the floor-plan test.
        db.Exec("INSERT INTO PlanStolovaG (Naziv,MT,BrKase,PodBrKase) VALUES ('JT Sala',1,1,1)")
        Dim plan = CInt(db.Exec("SELECT MAX(ID) FROM PlanStolovaG WHERE Naziv='JT Sala'"))
        db.Exec("INSERT INTO PlanStolovaS (IDGlave,PosX,PosY,Height,Width,idSlike,BrojStola) VALUES (@p0,10,10,60,60,0,753)", plan)
        SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazID", plan.ToString)
        SaveSetting(modPCKasa.myEXEname, "Param", "Rajon", plan.ToString)
        ' The saving question is answered Yes; one message is expected from it.
        Using d As New Dialogs(DialogResult.Yes)
            F.frmPlanStolova.Show()
            ' CButton1 opens frm_rezervacije_stolova, whose table buttons are tagged with the
            ' table numbers.
            Klik(F.frmPlanStolova.CButton1)
            Dim rezervacije = Application.OpenForms.OfType(Of frm_rezervacije_stolova)().Single()
            Klik(Svi(Of Button)(rezervacije).Single(Function(b) CStr(b.Tag) = "753"))
            ' The picked table reaches frmRezervacije through its Tag.
            Assert.Equal("753", CStr(F.frmRezervacije.Tag))
            F.frmRezervacije.txtNaziv.Text = "JT Horvat"
            F.frmRezervacije.txtNapomena.Text = "JT prozor"
            F.frmRezervacije.btnSpremi.PerformClick()
            Assert.Single(d.Messages)
            ' Both the booking form and everything else are closed before the till opens table
            ' 754, a different table. The reservation key there must still list table 753's
            ' booking.
            F.frmRezervacije.Close()
            Zatvori()
            Assert.Equal(753, CInt(db.Exec("SELECT Stol FROM Rezervacije WHERE Naziv='JT Horvat' AND Zavrseno=0")))

            ' The till's reservation key lists every table's bookings of the day.
            Dim vidljivo As New List(Of String)
            Assert.True(OtvoriStol(754))
            Using r As New Odgovor(Of frmRezervacije)(Sub(f)
                                                          vidljivo.AddRange(f.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(x) CStr(x.Cells("Naziv").Value)))
                                                          ' A booking edited from that list keeps its table.
                                                          f.DataGridView1.ClearSelection()
                                                          f.DataGridView1.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("Naziv").Value).Contains("JT Horvat")).Selected = True
                                                          ' OnClick on the grid loads the picked booking into
                                                          ' the edit fields, so saving changes that booking
                                                          ' rather than adding one.
                                                          GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView1, {EventArgs.Empty})
                                                          f.txtNapomena.Text = "JT terasa"
                                                          f.btnSpremi.PerformClick()
                                                          f.btnZatvori.PerformClick()
                                                      End Sub)
                Klik(FunkTipka(22))
            End Using
            Assert.Contains(vidljivo, Function(x) x.Contains("JT Horvat"))
            ' After the edit made from table 754's till, the booking with the new note still
            ' belongs to table 753.
            Assert.Equal(753, CInt(db.Exec("SELECT Stol FROM Rezervacije WHERE Naziv='JT Horvat' AND Napomena='JT terasa'")))
        End Using
        Zatvori()
    End Sub

    <Fact>
    Public Sub Open_tables_list_shows_each_table_with_its_waiter_and_amount()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Grah 746", 7.5D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(746))
            ' 2 × 7.50 = 15.00, and the checked row must show exactly that amount.
            Kucaj(a, 2)
            Klik(F.frmKasaUgo_1024.btnKraj)
            F.frmOstaleFunkcije.Show()
            ' The open-tables list is the default frmOtvoreniStolovi_1024 instance. Messages are
            ' pumped so it loads before its grid is read.
            F.frmOstaleFunkcije.btnOtvoreniStolovi.PerformClick()
            Application.DoEvents()
            Dim lista = F.frmOtvoreniStolovi_1024
            Assert.True(lista.Visible)
            Dim red = lista.dgvStolovi.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("Stol").Value) = 746)
            Assert.Equal("JT Konobar", CStr(red.Cells("Konobar").Value))
            ' One row for table 746 with the waiter's name and 15.
            Assert.Equal(15D, CDec(red.Cells("Iznos").Value))
            Assert.Empty(d.Messages)
        End Using
        Zatvori()
    End Sub

    <Fact>
    Public Sub Kitchen_screen_copy_follows_the_order_and_marks_a_deleted_line()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Odrezak 747", 14D), b = Artikl("JT Salata 747", 4D)
        ' With NarudzbeCook on, each ordered line also gets a row in NarudzbeCook. The setting is
        ' written before the table opens.
        SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "1")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(747))
                Kucaj(a)
                Kucaj(b)
                ' Before leaving the till both kitchen rows exist, still unprinted.
                Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM NarudzbeCook WHERE Stol=747 AND Ispisano=0")))
                F.frmKasaUgo_1024.dgvKasaUgo.ClearSelection()
                F.frmKasaUgo_1024.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = b).Selected = True
                Klik(F.frmKasaUgo_1024.btnBrisi)
                Klik(F.frmKasaUgo_1024.btnKraj)
                Assert.Empty(d.Messages)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "0")
        End Try
        ' The deleted salad's kitchen row is kept with Status 99 rather than removed.
        Assert.Equal(99, CInt(db.Exec("SELECT Status FROM NarudzbeCook WHERE Stol=747 AND IDArtikla=@p0", b)))
        Assert.Equal(1, CInt(db.Exec("SELECT Ispisano FROM NarudzbeCook WHERE Stol=747 AND IDArtikla=@p0", a)))
        ' Only the steak is left in Narudzbe for table 747, so the single ID query returns its
        ' line. Its kitchen row must carry the same ID.
        Assert.Equal(CLng(db.Exec("SELECT ID FROM Narudzbe WHERE Stol=747")), CLng(db.Exec("SELECT ID FROM NarudzbeCook WHERE Stol=747 AND IDArtikla=@p0", a)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Kitchen_screen_copy_of_a_line_without_a_printer_is_marked_printed_with_it()
        Prijava("7301", "JT Konobar")
        ' Printer 0: the article has no kitchen printer.
        Dim a = Artikl("JT Voda 796", 2D, 0)
        SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "1")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(796))
                Kucaj(a)
                Klik(F.frmKasaUgo_1024.btnKraj)
                Assert.Empty(d.Messages)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "0")
        End Try
        ' Both the line and its kitchen row end up marked printed, though no ticket names a
        ' printer for it.
        Assert.Equal(1, CInt(db.Exec("SELECT Ispisano FROM Narudzbe WHERE Stol=796")))
        Assert.Equal(1, CInt(db.Exec("SELECT Ispisano FROM NarudzbeCook WHERE Stol=796")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Sub_tables_keep_their_own_lines_and_the_table_total_covers_all()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Pizza 748", 10D), b = Artikl("JT Pasta 748", 9D)
        ' Option 214 turns on sub-tables for this till. It is switched off again in Finally so
        ' other tests see the default.
        Opcija(214, "1")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(748))
                ' Sub-table 1 is chosen for the pizza. The plus key then adds sub-table 2, whose
                ' button must appear, and the pasta goes there.
                Klik(F.frmKasaUgo_1024.btn_podstol1)
                Kucaj(a)
                Klik(F.frmKasaUgo_1024.btn_podstol_plus)
                Assert.True(F.frmKasaUgo_1024.btn_podstol2.Visible)
                Kucaj(b)
                ' Only the current sub-table's lines are shown: one row.
                Assert.Equal(1, F.frmKasaUgo_1024.dgvKasaUgo.RowCount)
                Klik(F.frmKasaUgo_1024.btn_podstol1)
                Assert.Equal(a, CLng(F.frmKasaUgo_1024.dgvKasaUgo.Rows(0).Cells("IDArtikla").Value))
                ' The "all" key shows both sub-tables: 10 + 9 = 19.00.
                Klik(F.frmKasaUgo_1024.btn_podstol_all)
                Assert.Equal(2, F.frmKasaUgo_1024.dgvKasaUgo.RowCount)
                Assert.Equal("19.00", F.frmKasaUgo_1024.lblIznos.Text.Replace(",", "."))
                Assert.Empty(d.Messages)
            End Using
        Finally
            Opcija(214, "0")
        End Try
        ' The pasta is stored with podstol 2.
        Assert.Equal(2, CInt(db.Exec("SELECT podstol FROM Narudzbe WHERE Stol=748 AND IDArtikla=@p0", b)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Order_goes_to_the_kitchen_as_a_raw_ticket_when_set_so()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Gulas 749", 11D), b = Artikl("JT Pivo 749", 3.5D, 2)
        ' The till's receipt printer definition, loaded as the login does (InitKase): 40 characters a line.
        db.Exec("INSERT INTO POSPrinteri (NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init,ESCSlika,ESCslip,ESCkontrolna,ESCSlipKrajPapira) VALUES ('JT POS',40,'27,69,1','27,69,0','29,86,0','27,112,0',3,'','','','','')")
        db.Exec("UPDATE Kase SET POSPrinterID=(SELECT MAX(IDPrintera) FROM POSPrinteri WHERE NazivPrintera='JT POS') WHERE MT=1 AND BrKase=1")
        ' InitKase reloads the till's printer data after the direct UPDATE of Kase.
        modPCKasa.InitKase(1)
        SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeRAWIspis", "1")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(749))
                Kucaj(a, 2)
                Kucaj(b)
                Klik(F.frmKasaUgo_1024.btnKraj)
                Assert.Empty(d.Messages)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeRAWIspis", "0")
        End Try
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE Stol=749 AND Ispisano=0")))
        ' The goulash is on kitchen printer 1 and the beer on printer 2. Each must appear in
        ' exactly one printout.
        Dim kuhinja = Spool("JT Gulas 749"), sank = Spool("JT Pivo 749")
        Assert.Single(kuhinja)
        Assert.Single(sank)
        ' The kitchen printout holds no beer: in raw mode, too, lines are split by their printer.
        Assert.DoesNotContain("JT Pivo 749", File.ReadAllText(kuhinja(0)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Line_for_a_kitchen_printer_that_is_not_set_stays_unsent_in_either_ticket_mode()
        Prijava("7301", "JT Konobar")
        ' The juice prints on printer 3, which no KuhinjskiPrinter setting links.
        Dim a = Artikl("JT Gulas 783", 11D), b = Artikl("JT Sok 783", 3D, 3)
        db.Exec("INSERT INTO POSPrinteri (NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init,ESCSlika,ESCslip,ESCkontrolna,ESCSlipKrajPapira) VALUES ('JT POS 784',40,'27,69,1','27,69,0','29,86,0','27,112,0',3,'','','','','')")
        db.Exec("UPDATE Kase SET POSPrinterID=(SELECT MAX(IDPrintera) FROM POSPrinteri WHERE NazivPrintera='JT POS 784') WHERE MT=1 AND BrKase=1")
        modPCKasa.InitKase(1)
        ' Printer 3 has no printer set; table 784 prints raw tickets.
        For Each stol In {783, 784}
            ' The same order is placed twice: table 783 in ticket mode, table 784 in raw mode. The
            ' setting is written back to "0" after each pass.
            SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeRAWIspis", If(stol = 784, "1", "0"))
            Try
                Using d As New Dialogs()
                    Assert.True(OtvoriStol(stol))
                    Kucaj(a)
                    Kucaj(b)
                    Klik(F.frmKasaUgo_1024.btnKraj)
                    ' In both modes at least one message must be shown for the line that could not
                    ' go out.
                    Assert.NotEmpty(d.Messages)
                End Using
            Finally
                SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeRAWIspis", "0")
            End Try
            ' The goulash line is printed, while the juice line keeps Ispisano = 0 so it can still
            ' be sent later.
            Assert.Equal(1, CInt(db.Exec("SELECT Ispisano FROM Narudzbe WHERE Stol=@p0 AND IDArtikla=@p1", stol, a)))
            Assert.Equal(0, CInt(db.Exec("SELECT Ispisano FROM Narudzbe WHERE Stol=@p0 AND IDArtikla=@p1", stol, b)))
        Next
        Zatvori()
    End Sub

    <Fact>
    Public Sub Ticket_by_course_sends_only_the_chosen_course_to_the_kitchen()
        Prijava("7301", "JT Konobar")
        Dim predjelo = Artikl("JT Prsut 755", 12D), glavno = Artikl("JT Janjetina 755", 25D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(755))
            Kucaj(predjelo)
            ' btnSlijedPlus starts the next course, so the lamb lands in course 2 and the ham
            ' stays in course 1.
            Klik(F.frmKasaUgo_1024.btnSlijedPlus)
            Kucaj(glavno)
            Using s As New Odgovor(Of frmFindSlijed)(Sub(f)
                                                         Dim red = f.dgvSlijed.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("colTanjur").Value) = 1)
                                                         ' Course 1 is chosen by setting the Odabir column of
                                                         ' the row's bound data directly.
                                                         DirectCast(red.DataBoundItem, DataRowView)("Odabir") = True
                                                         Klik(f.btnOdaberi)
                                                     End Sub)
                Klik(FunkTipka(31))
            End Using
            Assert.Empty(d.Messages)
        End Using
        ' Only course 1 is sent: the ham is printed and has a printout; the lamb is neither.
        Assert.Equal(1, CInt(db.Exec("SELECT Ispisano FROM Narudzbe WHERE Stol=755 AND IDArtikla=@p0", predjelo)))
        Assert.Equal(0, CInt(db.Exec("SELECT Ispisano FROM Narudzbe WHERE Stol=755 AND IDArtikla=@p0", glavno)))
        Assert.Single(Spool("JT Prsut 755"))
        Assert.Empty(Spool("JT Janjetina 755"))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Ticket_key_prints_the_set_number_of_copies_for_a_printer_with_several_lines()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Gulas 759", 11D), b = Artikl("JT Kruh 759", 1D)
        ' Printer 1 gets two copies. The value goes back to "1" in Finally.
        SaveSetting(modPCKasa.myEXEname, "Param", "BrKopijaPrinter1", "2")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(759))
                Kucaj(a)
                Kucaj(b)
                Klik(FunkTipka(31))
                Assert.Empty(d.Messages)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "BrKopijaPrinter1", "1")
        End Try
        ' The ticket and one copy, each with both lines.
        Assert.Equal(2, Spool("JT Gulas 759").Length)
        Assert.Equal(2, Spool("JT Kruh 759").Length)
        Zatvori()
    End Sub

    <Fact>
    Public Sub Ticket_key_on_a_delivery_table_prints_one_control_ticket()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Pizza 785", 9D)
        ' A plan marked Dostava = 1 and holding table 785 makes that table a delivery table.
        db.Exec("INSERT INTO PlanStolovaG (Naziv,MT,BrKase,PodBrKase,Dostava) VALUES ('JT Dostava 785',1,1,1,1)")
        db.Exec("INSERT INTO PlanStolovaS (IDGlave,BrojStola) SELECT MAX(ID),785 FROM PlanStolovaG WHERE Naziv='JT Dostava 785'")
        ' "JT Kontrola" is appended to the printer list and named as the control-order printer.
        ' InitPrintera then relinks the printers with it.
        Environment.SetEnvironmentVariable("SMARTPOS_PRINTERS", Environment.GetEnvironmentVariable("SMARTPOS_PRINTERS") & ";JT Kontrola")
        SaveSetting(modPCKasa.myEXEname, "Param", "PrinterKontrolneNarudzbe", "JT Kontrola")
        modPCKasa.InitPrintera()
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(785))
                Kucaj(a)
                Klik(FunkTipka(31))
                Assert.Empty(d.Messages)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "PrinterKontrolneNarudzbe", "-")
        End Try
        ' Of the printouts naming the pizza, exactly one names the control printer.
        Assert.Single(Spool("JT Pizza 785").Where(Function(x) File.ReadAllText(x).Contains("JT Kontrola")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Items_summed_show_one_line_per_article_and_price()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Cevapi 756", 8D), b = Artikl("JT Lepinja 756", 1D)
        Dim redovi As New List(Of Tuple(Of String, Decimal))
        Using d As New Dialogs()
            Assert.True(OtvoriStol(756))
            ' Cevapi are ordered twice as separate lines (2, then 1) with the bread between. The
            ' summed view must give one row of 3 followed by the bread's row of 1.
            Kucaj(a, 2)
            Kucaj(b)
            Kucaj(a)
            Using z As New Odgovor(Of frmPrikazStavkiZbirno)(Sub(f)
                                                                 redovi.AddRange(f.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Tuple.Create(CStr(r.Cells("Naziv").Value), CDec(r.Cells("Kolicina").Value))))
                                                                 Klik(f.btnOK)
                                                             End Sub)
                Klik(FunkTipka(29))
            End Using
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal({Tuple.Create("JT Cevapi 756", 3D), Tuple.Create("JT Lepinja 756", 1D)}, redovi)
        Zatvori()
    End Sub

    <Fact>
    Public Sub Delivery_order_takes_the_next_delivery_number_and_is_marked_for_delivery()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Pizza dostava", 10D)
        SaveSetting(modPCKasa.myEXEname, "Param", "Dostava", "1")
        Try
            Using d As New Dialogs()
                F.frmStol.Show()
                Assert.True(F.frmStol.btnDostava.Visible)
                Klik(F.frmStol.btnDostava)
                ' The delivery key opens the till on a new table number, read from the till's
                ' label.
                Dim stol = CInt(F.frmKasaUgo_1024.lblStol.Text)
                Assert.True(stol > 100000)
                Kucaj(a, 2)
                Klik(F.frmKasaUgo_1024.btnKraj)
                Assert.Empty(d.Messages)
                ' The two delivery pizzas are stored with Dostava = 1 and marked printed after
                ' leaving the till.
                Assert.Equal(2D, CDec(db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE Stol=@p0 AND Dostava=1 AND Ispisano=1", stol)))
                ' The table screen lists it among the deliveries, by its delivery number.
                Assert.Contains(F.frmStol.dgvDostava.Rows.Cast(Of DataGridViewRow)(), Function(r) CInt(r.Cells("Stol1").Value) = stol AndAlso CInt(r.Cells("Dostava1").Value) = stol - 100000)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "Dostava", "0")
            ' Both the setting and the module flag are put back, as the constructor does for the
            ' flag.
            modPCKasa.mDostava = False
        End Try
        Assert.NotEmpty(Spool("JT Pizza dostava"))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Table_moved_on_the_floor_plan_goes_to_the_table_picked_there()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Brudet 757", 18D)
        db.Exec("INSERT INTO PlanStolovaG (Naziv,MT,BrKase,PodBrKase) VALUES ('JT Vrt',1,1,1)")
        Dim plan = CInt(db.Exec("SELECT MAX(ID) FROM PlanStolovaG WHERE Naziv='JT Vrt'"))
        db.Exec("INSERT INTO PlanStolovaS (IDGlave,PosX,PosY,Height,Width,idSlike,BrojStola) VALUES (@p0,10,10,60,60,0,757)", plan)
        db.Exec("INSERT INTO PlanStolovaS (IDGlave,PosX,PosY,Height,Width,idSlike,BrojStola) VALUES (@p0,100,10,60,60,0,758)", plan)
        SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazID", plan.ToString)
        SaveSetting(modPCKasa.myEXEname, "Param", "Rajon", plan.ToString)
        ' The graphic plan is turned on so the move starts and ends on the plan instead of
        ' frmStol.
        SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazStolova", "1")
        Try
            Using d As New Dialogs()
                F.frmPlanStolova.Show()
                Klik(Svi(Of Button)(F.frmPlanStolova).Single(Function(b) CStr(b.Tag) = "757"))
                Kucaj(a)
                ' With the graphic plan on, the move key returns to the plan. lblPremjestaj shows
                ' "1" while the move waits for its target.
                Klik(FunkTipka(2))
                Assert.Equal("1", F.frmPlanStolova.lblPremjestaj.Text)
                ' Tapping table 758 on the plan picks the move's target and brings up the move
                ' screen.
                Klik(Svi(Of Button)(F.frmPlanStolova).Single(Function(b) CStr(b.Tag) = "758"))
                Klik(F.frmPremjestaj_1024.btnSveDodaj)
                Klik(F.frmPremjestaj_1024.btnOK)
                Assert.Empty(d.Messages)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazStolova", "0")
        End Try
        Assert.Equal(0D, Kolicina(757))
        Assert.Equal(1D, Kolicina(758, a))
        ' Exactly one move notice names table 758.
        Assert.Single(Spool(Global.SmartPOS.My.Resources.Resources.NA_STOL & "758"))
        ' After the move the plan, not the table screen, is on show.
        Assert.True(F.frmPlanStolova.Visible)
        Zatvori()
    End Sub

    <Fact>
    Public Sub Bill_paid_in_cash_goes_back_to_a_table_picked_on_the_floor_plan()
        ' The queries below filter on MT 88, and the plan is made for MT 88, till 8, which is
        ' where this till runs.
        Using k As New Kasa88(db)
            k.Prijava("7320", 226, 379)
            Dim a = k.ArtiklUgo("JT Vino 760", 20D), b = k.ArtiklUgo("JT Sir 760", 8D)
            ' Barcode rows are added for both articles so Kucaj's "JT" codes find them on this
            ' till.
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & a, a)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & b, b)
            db.Exec("INSERT INTO PlanStolovaG (Naziv,MT,BrKase,PodBrKase) VALUES ('JT Povrat',88,8,1)")
            Dim plan = CInt(db.Exec("SELECT MAX(ID) FROM PlanStolovaG WHERE Naziv='JT Povrat'"))
            db.Exec("INSERT INTO PlanStolovaS (IDGlave,PosX,PosY,Height,Width,idSlike,BrojStola) VALUES (@p0,10,10,60,60,0,761)", plan)
            SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazID", plan.ToString)
            SaveSetting(modPCKasa.myEXEname, "Param", "Rajon", plan.ToString)
            SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazStolova", "1")
            SaveSetting(modPCKasa.myEXEname, "Param", "VratiNaStolKodStorna", "1")
            ' Order printing is off. The constructor turns it back on for the next test.
            SaveSetting(modPCKasa.myEXEname, "Param", "IspisNarudzbi", "0")
            Try
                Using d As New Dialogs(DialogResult.Yes)
                    Kasa88.Stol(760)
                    Kucaj(a, 2)
                    Kucaj(b)
                    ' Key code 7 of this till produces the bill whose RacuniG row is read next.
                    Kasa88.Klik(Kasa88.FunkTipka(F.frmKasaUgo_1024, 7))
                    Application.DoEvents()
                    ' The newest bill of table 760 is the one returned to a table below.
                    Dim id = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=760"))
                    F.frmMojiRacuni_1024.Show()
                    Application.DoEvents()
                    Dim g = F.frmMojiRacuni_1024.dgvGlave
                    g.ClearSelection()
                    g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("ID").Value) = id).Selected = True
                    ' The return button leads to the floor plan, where tapping table 761 names the
                    ' table the lines go to.
                    F.frmMojiRacuni_1024.btnVratiNaStol.PerformClick()
                    Application.DoEvents()
                    Klik(Svi(Of Button)(F.frmPlanStolova).Single(Function(x) CStr(x.Tag) = "761"))
                    ' The till's question on an unfiscalised till, and the return's own question.
                    Assert.Equal(2, d.Messages.Count)
                    Assert.Equal(Global.SmartPOS.My.Resources.Resources.ŽELITE_LI_ODABRANI_RAČUN_VRATI, d.Messages(1))
                    Assert.True(F.frmMojiRacuni_1024.Visible)
                    ' The bill is cancelled by a new receipt of the negative amount.
                    Assert.Equal(-48D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=(SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=760)")))
                    Assert.NotEqual(id, CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=760")))
                End Using
            Finally
                SaveSetting(modPCKasa.myEXEname, "Param", "GrafickiPrikazStolova", "0")
                SaveSetting(modPCKasa.myEXEname, "Param", "VratiNaStolKodStorna", "0")
            End Try
            ' The lines arrive on table 761 with their original quantities, 2 and 1, and the wine
            ' keeps its price of 20.
            Assert.Equal(2D, CDec(db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE MT=88 AND Stol=761 AND IDArtikla=@p0", a)))
            Assert.Equal(1D, CDec(db.Exec("SELECT SUM(Kolicina) FROM Narudzbe WHERE MT=88 AND Stol=761 AND IDArtikla=@p0", b)))
            Assert.Equal(20D, CDec(db.Exec("SELECT Cijena FROM Narudzbe WHERE MT=88 AND Stol=761 AND IDArtikla=@p0", a)))
        End Using
        Zatvori()
    End Sub

    <Fact>
    Public Sub Bill_whose_article_lost_its_excise_code_is_not_half_returned_to_a_table()
        Using k As New Kasa88(db)
            k.Prijava("7321", 226, 379)
            Dim a = k.ArtiklUgo("JT Pivo 762", 4D), b = k.ArtiklUgo("JT Kikiriki 762", 2D)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & a, a)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & b, b)
            Using d As New Dialogs(DialogResult.Yes)
                Kasa88.Stol(762)
                Kucaj(a)
                Kucaj(b)
                Kasa88.Klik(Kasa88.FunkTipka(F.frmKasaUgo_1024, 7))
                Application.DoEvents()
            End Using
            Dim id = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=762"))
            ' The head office's data has since left the beer without an excise code (NULL).
            db.Exec("UPDATE Artikli SET PP=NULL WHERE ID=@p0", a)
            Using d As New Dialogs()
                ' Called directly with the bill's ID and target table 775. Exactly one message is
                ' expected.
                modPCKasa.VratiNaStol(id, 775)
                Assert.Single(d.Messages)
            End Using
            ' The failure is reported and no line is left on the table without its tax and printer.
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=775")))
        End Using
        Zatvori()
    End Sub

    <Fact>
    Public Sub Order_parked_from_the_default_table_goes_to_the_table_typed_and_the_consumption_slip_is_printed()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Kola 763", 3D), b = Artikl("JT Tost 763", 4.5D)
        PosPrinter()
        ' BezStolova = 1 is set before the till opens on default table 999.
        SaveSetting(modPCKasa.myEXEname, "Param", "BezStolova", "1")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(999))
                Kucaj(a, 2)
                Kucaj(b)
                ' Key 15 parks the order and brings back the table screen, where the parking table
                ' is typed and confirmed.
                Klik(FunkTipka(15))
                Assert.True(F.frmStol.Visible)
                F.frmStol.txtStol.Text = "763"
                Klik(F.frmStol.btnPotvrdaStola)
                Assert.Empty(d.Messages)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "BezStolova", "0")
        End Try
        ' The lines left the default table for the parking table, went to the kitchen, and the guest's slip was printed.
        Assert.Equal(0D, Kolicina(999))
        Assert.Equal(2D, Kolicina(763, a))
        ' Both lines on table 763 have Ispisano = 1, so the sum is 2.
        Assert.Equal(2, CInt(db.Exec("SELECT SUM(Ispisano) FROM Narudzbe WHERE Stol=763")))
        ' The kitchen ticket is picked by a file path without "POS", leaving aside the receipt
        ' printer's output.
        Assert.Contains("JT Printer 1", File.ReadAllText(Spool("JT Tost 763").Single(Function(x) Not x.Contains("POS"))))
        ' The consumption slip is found by its resource text with the surrounding spaces trimmed.
        Dim slip = File.ReadAllText(Spool(Global.SmartPOS.My.Resources.Resources._POTVRDA_KONZUMACIJE.Trim()).Single())
        Assert.Contains("JT Kola 763", slip)
        ' 2 × 3.00 + 4.50 = 10.50 on the slip.
        Assert.Contains("10.50", slip.Replace(",", "."))
        Zatvori()
        ' More orders parked on that table while orders are only marked printed (ticket, then raw): each new order is the one marked.
        For Each raw In {"0", "1"}
            ' Each pass turns on parking and both manual-print settings, with raw printing first
            ' off, then on. All are set back to "0" in Finally.
            For Each s In {"BezStolova=1", "RucniIspisNarudzbe=1", "RucniIspisNarPostaviIspisano=1", "NarudzbeRAWIspis=" & raw}
                SaveSetting(modPCKasa.myEXEname, "Param", s.Split("="c)(0), s.Split("="c)(1))
            Next
            Try
                Using d As New Dialogs()
                    Assert.True(OtvoriStol(999))
                    Kucaj(b)
                    Klik(FunkTipka(15))
                    F.frmStol.txtStol.Text = "763"
                    Klik(F.frmStol.btnPotvrdaStola)
                    Assert.Empty(d.Messages)
                End Using
            Finally
                For Each s In {"BezStolova", "RucniIspisNarudzbe", "RucniIspisNarPostaviIspisano", "NarudzbeRAWIspis"}
                    SaveSetting(modPCKasa.myEXEname, "Param", s, "0")
                Next
            End Try
            ' After each pass no line of table 763 is left unprinted, old or new.
            Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE Stol=763 AND Ispisano=0")))
            Zatvori()
        Next
    End Sub

    <Fact>
    Public Sub Ticket_with_equal_lines_merged_sends_the_menu_lines_too()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Gulas 797", 11D), m = Artikl("JT Menu 797", 15D)
        ' Option 1 of application 3 is switched on for this till, then off again in Finally.
        Opcija(1, "1", 3)
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(797))
                Kucaj(a, 2)
                Kucaj(m)
                ' The menu line is given Vrsta 4 by hand after ordering.
                db.Exec("UPDATE Narudzbe SET Vrsta=4 WHERE Stol=797 AND IDArtikla=@p0", m)
                Klik(F.frmKasaUgo_1024.btnKraj)
                Assert.Empty(d.Messages)
            End Using
        Finally
            Opcija(1, "0", 3)
        End Try
        ' Exactly one printout names the goulash, and the menu line must be on it too.
        Assert.Contains("JT Menu 797", File.ReadAllText(Spool("JT Gulas 797").Single()))
        Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE Stol=797 AND Ispisano=0")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Order_parked_from_the_default_table_takes_its_kitchen_lines_along_to_the_table_typed()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Kola 793", 3D), b = Artikl("JT Tost 793", 4.5D)
        PosPrinter()
        SaveSetting(modPCKasa.myEXEname, "Param", "BezStolova", "1")
        SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "1")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(999))
                Kucaj(a, 2)
                Kucaj(b)
                Klik(FunkTipka(15))
                F.frmStol.txtStol.Text = "793"
                Klik(F.frmStol.btnPotvrdaStola)
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "BezStolova", "0")
            SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "0")
        End Try
        ' The kitchen's lines carry the order and item numbers of the table's lines they belong to.
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM NarudzbeCook WHERE Stol=793")))
        ' Each kitchen row joins a table line by ID, with the same BrojNarudzbe and BrStavke; both
        ' rows of table 793 must match.
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM NarudzbeCook c INNER JOIN Narudzbe n ON n.ID=c.ID WHERE n.Stol=793 AND c.BrojNarudzbe=n.BrojNarudzbe AND c.BrStavke=n.BrStavke")))
        Zatvori()
    End Sub

    ''' <summary>The till's receipt printer "JT POS" (40 characters a line), loaded as the login does (InitKase).</summary>
    Private Sub PosPrinter()
        ' The printer row is created once and then reused by every test that calls this.
        If CInt(db.Exec("SELECT COUNT(*) FROM POSPrinteri WHERE NazivPrintera='JT POS'")) = 0 Then
            db.Exec("INSERT INTO POSPrinteri (NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init,ESCSlika,ESCslip,ESCkontrolna,ESCSlipKrajPapira) VALUES ('JT POS',40,'27,69,1','27,69,0','29,86,0','27,112,0',3,'','','','','')")
        End If
        ' Till 1 is pointed at the newest "JT POS" row, and the POSPrinter setting is written
        ' before InitKase reloads it.
        db.Exec("UPDATE Kase SET POSPrinterID=(SELECT MAX(IDPrintera) FROM POSPrinteri WHERE NazivPrintera='JT POS') WHERE MT=1 AND BrKase=1")
        SaveSetting(modPCKasa.myEXEname, "Param", "POSPrinter", "JT POS")
        modPCKasa.InitKase(1)
    End Sub

    <Fact>
    Public Sub Table_opened_with_a_template_takes_its_articles_and_prints_the_opening_slip()
        ' A waiter of its own: no order of his was printed before in this session.
        Prijava("7364", "JT Konobar 764")
        ' The operator signed in above is new, created for this test only.
        Dim a = Artikl("JT Aperitiv 764", 5D), b = Artikl("JT Kruh 764", 1D)
        ' The predefined message is the third template line. Its ID is stored where the articles'
        ' IDs go, marked Vrsta 1.
        db.Exec("INSERT INTO PredefPoruke (Poruka,Hrana,Pice,Ostalo) VALUES ('JT dobrodoslica 764',1,0,0)")
        Dim poruka = CLng(db.Exec("SELECT MAX(ID) FROM PredefPoruke WHERE Poruka='JT dobrodoslica 764'"))
        ' The template belongs to MT 1. Its ID is read back by name for the lines and for picking
        ' it in the dialog.
        db.Exec("INSERT INTO OtvaranjeStolaG (MT,Naziv) VALUES (1,'JT Svadba 764')")
        Dim predlozak = CInt(db.Exec("SELECT MAX(ID) FROM OtvaranjeStolaG WHERE Naziv='JT Svadba 764'"))
        ' Each line names the slips (1-5, here kitchen printers 1 and 2) it goes on, five places.
        db.Exec("INSERT INTO OtvaranjeStolaS (ID,BrStavke,IDArtikla,Vrsta,Printer) VALUES (@p0,1,@p1,2,'1,0,0,0,0')", predlozak, a)
        ' The bread names printers 1 and 2, so it goes on both slips.
        db.Exec("INSERT INTO OtvaranjeStolaS (ID,BrStavke,IDArtikla,Vrsta,Printer) VALUES (@p0,2,@p1,2,'1,2,0,0,0')", predlozak, b)
        ' The message names only printer 2.
        db.Exec("INSERT INTO OtvaranjeStolaS (ID,BrStavke,IDArtikla,Vrsta,Printer) VALUES (@p0,3,@p1,1,'2,0,0,0,0')", predlozak, poruka)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(764))
            Using o As New Odgovor(Of frmFindOtvaranjeStola)(Sub(f)
                                                                 Dim red = f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("ID").Value) = predlozak)
                                                                 f.dgv.ClearSelection()
                                                                 red.Selected = True
                                                                 ' A minus on an empty quantity is refused (stays 0), then three pluses.
                                                                 GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgv, {New DataGridViewCellEventArgs(2, red.Index)})
                                                                 ' Column 0 is the plus. Three presses give quantity
                                                                 ' 3 for every article line of the template.
                                                                 For i = 1 To 3
                                                                     GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgv, {New DataGridViewCellEventArgs(0, red.Index)})
                                                                 Next
                                                                 Klik(f.btnOK)
                                                             End Sub)
                Klik(FunkTipka(28))
            End Using
            Assert.Empty(d.Messages)
        End Using
        ' The template quantity of 3 is applied to each of the template's articles.
        Assert.Equal(3D, Kolicina(764, a))
        Assert.Equal(3D, Kolicina(764, b))
        ' Each template line goes on the slips its five places name: printer 1 gets both articles, printer 2 the bread and the message.
        Dim p1 = File.ReadAllText(Spool(Global.SmartPOS.My.Resources.Resources.OTVARANJE_STOLA).Single(Function(x) File.ReadAllText(x).Contains("JT Printer 1")))
        ' Exactly one opening slip per kitchen printer is expected.
        Dim p2 = File.ReadAllText(Spool(Global.SmartPOS.My.Resources.Resources.OTVARANJE_STOLA).Single(Function(x) File.ReadAllText(x).Contains("JT Printer 2")))
        Assert.Contains("JT Aperitiv 764", p1)
        Assert.Contains("JT Kruh 764", p1)
        Assert.DoesNotContain("JT dobrodoslica 764", p1)
        Assert.Contains("JT Kruh 764", p2)
        Assert.Contains("JT dobrodoslica 764", p2)
        Assert.Contains("WRITE 3", p1)
        ' The slip names the waiter who opened the table.
        Assert.Contains("JT Konobar 764", p1)
        Assert.Contains("JT Konobar 764", p2)
        Zatvori()
    End Sub

    <Fact>
    Public Sub Waiter_whose_bill_a_cashier_took_is_unlocked_after_his_settlement()
        Using k As New Kasa88(db)
            SaveSetting(modPCKasa.myEXEname, "Param", "IspisNarudzbi", "0")
            ' The cashier signs in first and his ID is read from myID. The waiter then signs in
            ' and becomes the current operator.
            k.Prijava("7332", 226)
            Dim blagajnik = modPCKasa.myID
            k.Prijava("7331", 226, 238, 246)
            Dim konobar = modPCKasa.myID
            Dim a = k.ArtiklUgo("JT Vino 771", 20D), b = k.ArtiklUgo("JT Sir 771", 8D)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & a, a)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & b, b)
            Using d As New Dialogs(DialogResult.Yes)
                Kasa88.Stol(771)
                Kucaj(a)
                Kucaj(b)
                Kasa88.Klik(Kasa88.FunkTipka(F.frmKasaUgo_1024, 7))
                Dim id = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=771"))
                ' The bill was taken by a cashier for the waiter (the test's own SQL).
                db.Exec("UPDATE RacuniG SET Operater=@p0 WHERE ID=@p1", blagajnik, id)
                F.frmOstaleFunkcije.Show()
                F.frmOstaleFunkcije.btnObracunKonobara.PerformClick()
                ' The waiter's settlement sets KonobarZakljucen on the bill, though its Operater
                ' is now the cashier.
                Assert.Equal(1, CInt(db.Exec("SELECT KonobarZakljucen FROM RacuniG WHERE ID=@p0", id)))
                F.frmOstaleFunkcije.Show()
                F.frmOstaleFunkcije.btnOtkljucajKonobara.PerformClick()
                Dim lista = F.frmOtkljucavanjeKonobara_1024
                ' The list names the waiter whose settlement locked the bill, not the cashier.
                Dim red = lista.dgvKonobari.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CLng(r.Cells("IDKonobara").Value) = konobar)
                ' The row is found by the waiter's ID. Its name is the one the till helper gave
                ' operator 7331.
                Assert.Equal("JTILL 7331", CStr(red.Cells("NazivKonobara").Value))
                Assert.DoesNotContain(lista.dgvKonobari.Rows.Cast(Of DataGridViewRow)(), Function(r) CLng(r.Cells("IDKonobara").Value) = blagajnik)
                lista.dgvKonobari.ClearSelection()
                red.Selected = True
                ' A content click in column 0 of the picked row marks that waiter for unlocking.
                GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lista.dgvKonobari, {New DataGridViewCellEventArgs(0, red.Index)})
                lista.btnOtkljucaj.PerformClick()
                Assert.Equal(Global.SmartPOS.My.Resources.Resources.ODABRANI_BLAGAJNIK_OTKLJUČAN, F.frmPoruka.lblPoruka.Text)
                Assert.Equal(0, CInt(db.Exec("SELECT KonobarZakljucen FROM RacuniG WHERE ID=@p0", id)))
                ' Two messages by the end, the unlock confirmation among them.
                Assert.Equal(2, d.Messages.Count)
            End Using
        End Using
        Zatvori()
    End Sub

    <Fact>
    Public Sub Group_key_pops_up_its_functions_and_runs_the_one_picked()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Palacinke 765", 4D), b = Artikl("JT Sladoled 765", 2D)
        ' Group 1 holds "items summed" and a number that names no function (shown as it stands).
        db.Exec("DELETE FROM FunkTipkeGrupe WHERE MT=1 AND Kasa=1 AND FunkGrupaID=1")
        ' Funk holds a comma list. "29,99" makes two buttons, one for items summed and one for
        ' code 99.
        db.Exec("INSERT INTO FunkTipkeGrupe (MT,Kasa,FunkGrupaID,Funk) VALUES (1,1,1,'29,99')")
        Dim natpisi As New List(Of String), stavke As New List(Of String)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(765))
            Kucaj(a, 2)
            Kucaj(b)
            Using g As New Odgovor(Of frmFunkcijskeTipkeGrupe)(Sub(f)
                                                                   natpisi.AddRange(f.pnlFunkcije.Controls.Cast(Of Control)().Select(Function(x) x.Text))
                                                                   ' The button tagged 29 runs items summed, which the
                                                                   ' second answerer reads and closes.
                                                                   Klik(f.pnlFunkcije.Controls.Cast(Of Control)().Single(Function(x) CInt(x.Tag) = 29))
                                                               End Sub),
                  z As New Odgovor(Of frmPrikazStavkiZbirno)(Sub(f)
                                                                 stavke.AddRange(f.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Naziv").Value)))
                                                                 Klik(f.btnOK)
                                                             End Sub)
                Klik(FunkTipka(1001))
            End Using
            Assert.Empty(d.Messages)
        End Using
        ' The label for code 29 must equal cboFunk's item at index 28, one below the code. Code 99
        ' shows as plain "99".
        Assert.Equal({F.frmFindFunkTipke.cboFunk.Items(28).ToString(), "99"}, natpisi)
        Assert.Equal({"JT Palacinke 765", "JT Sladoled 765"}, stavke)
        Zatvori()
    End Sub

    <Fact>
    Public Sub Quick_department_key_lists_its_articles_and_a_line_double_clicked_is_ordered_again()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Juha 766", 3.5D), b = Artikl("JT Gulas 766", 9D)
        ' Both articles get an Artikli_Dodatno row with DnevnaPonuda 0.
        db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla,DnevnaPonuda) VALUES (@p0,0)", a)
        db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla,DnevnaPonuda) VALUES (@p0,0)", b)
        ' Head-office data for this till's quick keys: key 1 is department 73, key 2 an inactive department (not shown).
        If CInt(db.Exec("SELECT COUNT(*) FROM Odjeli WHERE ID=76")) = 0 Then db.Exec("INSERT INTO Odjeli (ID,Naziv,Sort,Aktivan) VALUES (76,'JT Zatvoreno','1',0)")
        ' This till's quick keys are rebuilt from scratch: key 1 opens department 73, key 2 the
        ' inactive department 76.
        db.Exec("DELETE FROM OdjeliBrzeTipke WHERE MT=1 AND Kasa=1")
        db.Exec("INSERT INTO OdjeliBrzeTipke (ID,MT,Kasa,Tipka,TipkaTekst,TipkaBoja) VALUES (73,1,1,1,'JT Kuhinja',0)")
        db.Exec("INSERT INTO OdjeliBrzeTipke (ID,MT,Kasa,Tipka,TipkaTekst,TipkaBoja) VALUES (76,1,1,2,'JT Zatvoreno',0)")
        ' The quick keys show with the till's favourites (layer 1).
        db.Exec("DELETE FROM Favoriti WHERE MT=1 AND Kasa=1")
        ' One favourite on layer 1, so the layer key has something to lay out beside the quick
        ' keys.
        db.Exec("INSERT INTO Favoriti (IDArtikla,Mali,MT,Kasa,Pozicija,Layer,Tekst,Boja,boja_teksta,SlikaDA) VALUES (@p0,1,1,1,0,1,'JT Juha',0,0,0)", a)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(766))
            Dim kasa = F.frmKasaUgo_1024
            ' The layer key lays out the quick keys on the shown screen.
            Klik(kasa.rbLayer1)
            ' The department panel appears with key 1 captioned from TipkaTekst.
            Assert.True(kasa.pnlOdjel1.Visible)
            Assert.Equal("JT Kuhinja", kasa.btnOdjel1.Text)
            ' The inactive department's key shows no caption of its own.
            Assert.NotEqual("JT Zatvoreno", kasa.btnOdjel2.Text)
            Klik(kasa.btnOdjel1)
            Dim gumbi = kasa.gbFavoriti.Controls.Cast(Of Control)().Where(Function(x) x.Visible).ToList()
            ' The goulash, then the soup, from the department's visible buttons. The double-click
            ' on the goulash row then orders it again.
            Klik(gumbi.Single(Function(x) CStr(x.Tag) = CStr(b)))
            Klik(gumbi.Single(Function(x) CStr(x.Tag) = CStr(a)))
            kasa.dgvKasaUgo.ClearSelection()
            kasa.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = b).Selected = True
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(kasa.dgvKasaUgo, {EventArgs.Empty})
            Assert.Empty(d.Messages)
            ' 3.50 + 2 × 9.00 = 21.50.
            Assert.Equal("21.50", kasa.lblIznos.Text.Replace(",", "."))
        End Using
        Assert.Equal(1D, Kolicina(766, a))
        Assert.Equal(2D, Kolicina(766, b))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Half_portion_of_the_last_line_is_set_and_taken_back_on_its_order()
        Dim a = Artikl("JT Pizza 768", 12D)
        db.Exec("INSERT INTO Artikli_Dodatno (IDArtikla,DnevnaPonuda,PolaPola) VALUES (@p0,0,1)", a)
        db.Exec("INSERT INTO Narudzbe (MT,Kasa,Stol,BrojNarudzbe,BrStavke,IDArtikla,Naziv,Kolicina,Cijena,Ispisano,Predracun) VALUES (1,1,768,1,1,@p0,'JT Pizza 768',1,12,0,0)", a)
        Assert.True(modPCKasa.PolaPolaOK(1, 1, 768, 1, True))
        Assert.Equal(0.5D, Kolicina(768, a))
        ' False takes the half back on the same order, returning the quantity to 1.
        Assert.True(modPCKasa.PolaPolaOK(1, 1, 768, 1, False))
        Assert.Equal(1D, Kolicina(768, a))
    End Sub

    <Fact>
    Public Sub Small_portion_key_lowers_the_lines_price_and_the_options_key_stores_the_chosen_option()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Odrezak 767", 15D), b = Artikl("JT Riza 767", 10D)
        ' Head-office article data: the small portion costs 60 % of the price; the steak has the option group "JT pecenje".
        db.Exec("UPDATE Artikli SET MalaPorcija_MPC_Udio=60 WHERE ID=@p0", b)
        ' Option group 767 with two active options; the steak points at it through Opcija1.
        db.Exec("INSERT INTO GrupeGastroArtikala (NazivGrupe,IDGrupe) VALUES ('JT pecenje',767)")
        db.Exec("INSERT INTO OpcijeArtiklaGastro (NazivOpcije,IDGrupe,IDOpcije,Aktivno) VALUES ('JT krvavo',767,1,1)")
        db.Exec("INSERT INTO OpcijeArtiklaGastro (NazivOpcije,IDGrupe,IDOpcije,Aktivno) VALUES ('JT dobro pecen',767,2,1)")
        ' The steak is flagged as food, which the option keys work on.
        db.Exec("UPDATE Artikli SET Opcija1=767,Hrana=1 WHERE ID=@p0", a)
        Dim kasa = F.frmKasaUgo_1024
        ' No answers every question asked in this block.
        Using d As New Dialogs(DialogResult.No)
            Assert.True(OtvoriStol(767))
            Kucaj(a)
            Kucaj(b)
            ' No line picked: the key takes the last line.
            kasa.dgvKasaUgo.ClearSelection()
            ' No line is picked, so the key takes the last line, the rice: 60 % of 10 = 6.
            Klik(FunkTipka(33))
            Assert.Equal(6D, CDec(db.Exec("SELECT Cijena FROM Narudzbe WHERE Stol=767 AND IDArtikla=@p0", b)))
            Assert.Empty(d.Messages)
            ' Pressed again on the small portion: asked whether to lower it further; No leaves it.
            kasa.dgvKasaUgo.ClearSelection()
            ' On a line already at the small portion, the key asks once, and No leaves the price
            ' at 6.
            Klik(FunkTipka(33))
            Assert.Single(d.Messages)
            Assert.Equal(6D, CDec(db.Exec("SELECT Cijena FROM Narudzbe WHERE Stol=767 AND IDArtikla=@p0", b)))

            Dim opcije As New List(Of String)
            kasa.dgvKasaUgo.ClearSelection()
            kasa.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = a).Selected = True
            Using o As New Odgovor(Of frmProsireneOpcije_sve)(Sub(f)
                                                                  opcije.AddRange(f.dgvOpcije.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(DirectCast(r.DataBoundItem, DataRowView)("NazivOpcije"))))
                                                                  Dim red = f.dgvOpcije.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(DirectCast(r.DataBoundItem, DataRowView)("IDOpcije")) = 2)
                                                                  ' A click in column 0 of the row with IDOpcije 2
                                                                  ' picks "JT dobro pecen".
                                                                  GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvOpcije, {New DataGridViewCellEventArgs(0, red.Index)})
                                                                  Klik(f.btnOdaberi)
                                                              End Sub)
                Klik(FunkTipka(46))
            End Using
            Assert.Equal({"JT krvavo", "JT dobro pecen"}, opcije)
            ' Still only the one earlier message: choosing an option asks nothing.
            Assert.Single(d.Messages)
            ' Steak 15 + rice 6 = 21.00.
            Assert.Equal("21.00", kasa.lblIznos.Text.Replace(",", "."))
            Assert.Equal(767, CInt(db.Exec("SELECT OpcijaIDGrupe1 FROM Narudzbe WHERE Stol=767 AND IDArtikla=@p0", a)))
            Assert.Equal(2, CInt(db.Exec("SELECT OpcijaID1 FROM Narudzbe WHERE Stol=767 AND IDArtikla=@p0", a)))

            ' The one-option-per-group key (9), from the group pop-up: without a picked line it asks for one.
            db.Exec("DELETE FROM FunkTipkeGrupe WHERE MT=1 AND Kasa=1 AND FunkGrupaID=1")
            ' Group 1 now holds only code 9, so the pop-up shows a single key.
            db.Exec("INSERT INTO FunkTipkeGrupe (MT,Kasa,FunkGrupaID,Funk) VALUES (1,1,1,'9')")
            Dim grupa = New Action(Of frmFunkcijskeTipkeGrupe)(Sub(f) Klik(f.pnlFunkcije.Controls.Cast(Of Control)().Single(Function(x) CInt(x.Tag) = 9)))
            kasa.dgvKasaUgo.ClearSelection()
            Using g As New Odgovor(Of frmFunkcijskeTipkeGrupe)(grupa)
                Klik(FunkTipka(1001))
            End Using
            ' With no line picked, code 9 reports ODABERITE_STAVKU instead of offering options.
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.ODABERITE_STAVKU, F.frmPoruka.lblPoruka.Text)
            kasa.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = a).Selected = True
            Using g As New Odgovor(Of frmFunkcijskeTipkeGrupe)(grupa),
                  o As New Odgovor(Of frmProsireneOpcije)(Sub(f)
                                                              f.dgvOpcije.ClearSelection()
                                                              ' Option 1 is picked this time and replaces the 2
                                                              ' stored earlier.
                                                              f.dgvOpcije.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("colIDOpcije").Value) = 1).Selected = True
                                                              Klik(f.btnOdaberi)
                                                          End Sub)
                Klik(FunkTipka(1001))
            End Using
            Assert.Single(d.Messages)
        End Using
        Assert.Equal(767, CInt(db.Exec("SELECT OpcijaIDGrupe1 FROM Narudzbe WHERE Stol=767 AND IDArtikla=@p0", a)))
        Assert.Equal(1, CInt(db.Exec("SELECT OpcijaID1 FROM Narudzbe WHERE Stol=767 AND IDArtikla=@p0", a)))
        ' The rice, never given an option, keeps OpcijaID1 = 0.
        Assert.Equal(0, CInt(db.Exec("SELECT OpcijaID1 FROM Narudzbe WHERE Stol=767 AND IDArtikla=@p0", b)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Del_key_deletes_the_picked_line_only_when_the_option_allows_it()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Pivo 769", 3D), b = Artikl("JT Sok 769", 2.5D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(769))
            Kucaj(a)
            Kucaj(b, 2)
            Dim kasa = F.frmKasaUgo_1024
            kasa.dgvKasaUgo.ClearSelection()
            kasa.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = a).Selected = True
            ' With option 248 off the key does nothing.
            Opcija(248, "0")
            ' Delete is sent to the form itself, not the grid. With option 248 off it changes
            ' nothing.
            Tipka(kasa, Keys.Delete)
            Assert.Equal(1D, Kolicina(769, a))
            ' With option 248 on, the same key deletes the picked beer. It is switched off in
            ' Finally so it does not leak into other tests.
            Opcija(248, "1")
            Try
                Tipka(kasa, Keys.Delete)
            Finally
                Opcija(248, "0")
            End Try
            Assert.Empty(d.Messages)
            ' Only the two juices are left: 2 × 2.50 = 5.00.
            Assert.Equal("5.00", kasa.lblIznos.Text.Replace(",", "."))
        End Using
        Assert.Equal(0D, Kolicina(769, a))
        Assert.Equal(2D, Kolicina(769, b))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Predefined_kitchen_message_is_picked_for_a_line_on_the_till_and_in_the_menu()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Steak 770", 22D), b = Artikl("JT Cola 770", 3D)
        ' The steak is food and the cola is not; the messages offered are filtered by this flag.
        db.Exec("UPDATE Artikli SET Hrana=1 WHERE ID=@p0", a)
        db.Exec("UPDATE Artikli SET Hrana=0 WHERE ID=@p0", b)
        db.Exec("INSERT INTO PredefPoruke (Poruka,Hrana,Pice,Ostalo) VALUES ('JT bez soli 770',1,0,0)")
        db.Exec("INSERT INTO PredefPoruke (Poruka,Hrana,Pice,Ostalo) VALUES ('JT s ledom 770',0,1,0)")
        Dim ponudjeno As New List(Of String)
        ' Answers the printer dialog by choosing the predefined messages instead of a printer.
        Dim predef = Sub(f As frmOdabirPrintera)
                         f.rbPredef.Checked = True
                         f.btnOdaberi.PerformClick()
                     End Sub
        ' Builds an answer for the message list: it records every message offered, then picks the
        ' one with the given text.
        Dim poruka = Function(tekst As String) New Action(Of frmPredefPoruke)(Sub(f)
                                                                                   ponudjeno.AddRange(f.dgvPoruke.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("colPoruka").Value)))
                                                                                   f.dgvPoruke.ClearSelection()
                                                                                   f.dgvPoruke.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("colPoruka").Value) = tekst).Selected = True
                                                                                   Klik(f.btnOdaberi)
                                                                               End Sub)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(770))
            Kucaj(a)
            Dim kasa = F.frmKasaUgo_1024
            kasa.dgvKasaUgo.ClearSelection()
            kasa.dgvKasaUgo.Rows.Cast(Of DataGridViewRow)().First(Function(r) CLng(r.Cells("IDArtikla").Value) = a).Selected = True
            Using p As New Odgovor(Of frmOdabirPrintera)(predef), m As New Odgovor(Of frmPredefPoruke)(poruka("JT bez soli 770"))
                Klik(FunkTipka(13))
            End Using
            ' Food lines are offered the food messages only.
            Assert.Contains("JT bez soli 770", ponudjeno)
            ' The drinks message is not offered for a food line.
            Assert.DoesNotContain("JT s ledom 770", ponudjeno)
            ponudjeno.Clear()
            ' The menu's key acts on the lines ordered in the menu: none picked, so the last one (the drink) gets a drinks message.
            Klik(kasa.btnMenu)
            ' In the menu the cola is ordered, and with the order grid's selection cleared the
            ' menu's message key acts on that last line.
            Klik(Svi(Of CButtonLib.CButton)(F.frmMenu_1024).First(Function(x) x.Name.StartsWith("cbtnOdjel") AndAlso CStr(x.Tag) = "73"))
            Klik(Svi(Of CButtonLib.CButton)(F.frmMenu_1024).First(Function(x) CStr(x.Tag) = CStr(b)))
            F.frmMenu_1024.dgvNarudzba.ClearSelection()
            Using m As New Odgovor(Of frmPredefPoruke)(poruka("JT s ledom 770"))
                Klik(F.frmMenu_1024.cbtnPredefPoruke)
            End Using
            Assert.Contains("JT s ledom 770", ponudjeno)
            Assert.DoesNotContain("JT bez soli 770", ponudjeno)
            ' The key's caption stays as it was after a message is picked.
            Assert.Equal("Predef Poruke", F.frmMenu_1024.cbtnPredefPoruke.Text)
            Klik(F.frmMenu_1024.cbtnOK)
            Assert.Empty(d.Messages)
        End Using
        ' The picked messages are stored in OmanFax on each line.
        Assert.Equal("JT bez soli 770", CStr(db.Exec("SELECT OmanFax FROM Narudzbe WHERE Stol=770 AND IDArtikla=@p0", a)))
        Assert.Equal("JT s ledom 770", CStr(db.Exec("SELECT OmanFax FROM Narudzbe WHERE Stol=770 AND IDArtikla=@p0", b)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Half_and_half_undone_in_the_menu_puts_the_kitchen_copy_back_to_a_whole_portion()
        Prijava("7301", "JT Konobar")
        Dim pizza = Artikl("JT Pizza 781", 10D)
        SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "1")
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(781))
                Klik(F.frmKasaUgo_1024.btnMenu)
                Klik(Svi(Of CButtonLib.CButton)(F.frmMenu_1024).First(Function(b) b.Name.StartsWith("cbtnOdjel") AndAlso CStr(b.Tag) = "73"))
                Klik(Svi(Of CButtonLib.CButton)(F.frmMenu_1024).First(Function(b) CStr(b.Tag) = CStr(pizza)))
                ' Split into halves, then undone: one whole pizza on seat 0 again.
                Klik(F.frmMenu_1024.cbtnPolPol)
                ' The second press undoes the split made by the first.
                Klik(F.frmMenu_1024.cbtnPolPol)
                Klik(F.frmMenu_1024.cbtnOK)
                Console.WriteLine(String.Join(" | ", d.Messages))
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "NarudzbeCook", "0")
        End Try
        Assert.Equal(1D, Kolicina(781, pizza))
        ' The kitchen row is back to one whole pizza, on Stolica 0.
        Assert.Equal(1D, CDec(db.Exec("SELECT Kolicina FROM NarudzbeCook WHERE IDArtikla=@p0", pizza)))
        Assert.Equal(0, CInt(db.Exec("SELECT Stolica FROM NarudzbeCook WHERE IDArtikla=@p0", pizza)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Delivery_customer_found_by_phone_is_tied_to_the_delivery_order()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Pizza 771", 9D)
        db.Exec("DELETE FROM AdresarDostava WHERE ID IN (771,772)")
        db.Exec("DELETE FROM AdresarDostavaDodatno WHERE ID IN (771,772)")
        ' Two customers, each split over AdresarDostava (phone) and AdresarDostavaDodatno (name
        ' and address). Both are cleared first so reruns start from the same two rows.
        db.Exec("INSERT INTO AdresarDostava (ID,MT,Kasa,BrojTelefona) VALUES (771,1,1,'0917710001')")
        db.Exec("INSERT INTO AdresarDostavaDodatno (ID,ID2,MT,Kasa,Naziv,Adresa,Grad) VALUES (771,1,1,1,'JT Horvat','Ilica 1','Zagreb')")
        db.Exec("INSERT INTO AdresarDostava (ID,MT,Kasa,BrojTelefona) VALUES (772,1,1,'0917720002')")
        db.Exec("INSERT INTO AdresarDostavaDodatno (ID,ID2,MT,Kasa,Naziv,Adresa,Grad) VALUES (772,1,1,1,'JT Kovac','Vlaska 2','Zagreb')")
        SaveSetting(modPCKasa.myEXEname, "Param", "Dostava", "1")
        ' Option 217 makes the phone button visible on the delivery till.
        Opcija(217, "1")
        Dim nadjeno As New List(Of String)
        Try
            Using d As New Dialogs()
                F.frmStol.Show()
                Klik(F.frmStol.btnDostava)
                Dim kasa = F.frmKasaUgo_1024
                Dim stol = CInt(kasa.lblStol.Text)
                Kucaj(a)
                Assert.True(kasa.btnTelefon.Visible)
                Using t As New Odgovor(Of frmFindAdresarDostava)(Sub(f)
                                                                     ' A number nobody has finds nothing; then part of the customer's number.
                                                                     f.txtInputBrTelefona.Text = "0999"
                                                                     ' "0999" is in neither number, so the search finds 0
                                                                     ' rows.
                                                                     nadjeno.Add(CStr(f.dgvKupci.RowCount))
                                                                     ' "77200" is contained only in 0917720002, so the
                                                                     ' list holds just JT Kovac, the customer then
                                                                     ' picked.
                                                                     f.txtInputBrTelefona.Text = "77200"
                                                                     nadjeno.AddRange(f.dgvKupci.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Naziv").Value)))
                                                                     f.dgvKupci.ClearSelection()
                                                                     f.dgvKupci.Rows(0).Selected = True
                                                                     f.btnOdaberi.PerformClick()
                                                                 End Sub)
                    Klik(kasa.btnTelefon)
                End Using
                Assert.Equal({"0", "JT Kovac"}, nadjeno)
                Assert.Empty(d.Messages)
                ' The delivery table is named phone number, hyphen, customer name.
                Assert.Equal("0917720002-JT Kovac", CStr(db.Exec("SELECT Naziv FROM StoloviNaziv WHERE MT=1 AND Kasa=1 AND Stol=@p0", stol)))
                ' The table is tied to the customer by "772,1", the customer's ID and ID2.
                Assert.Equal("772,1", CStr(db.Exec("SELECT AdresarDostava FROM StoloviNaziv WHERE MT=1 AND Kasa=1 AND Stol=@p0", stol)))
            End Using
        Finally
            SaveSetting(modPCKasa.myEXEname, "Param", "Dostava", "0")
            modPCKasa.mDostava = False
            Opcija(217, "0")
        End Try
        Zatvori()
    End Sub

    <Fact>
    Public Sub Long_press_on_a_table_in_the_list_shows_its_balance()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Vino 772", 18D), b = Artikl("JT Voda 772", 2D)
        Dim saldo As New List(Of String)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(772))
            Kucaj(a)
            Kucaj(b, 3)
            Klik(F.frmKasaUgo_1024.btnKraj)
            Dim lista = F.frmStol.dg1
            lista.ClearSelection()
            lista.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("Stol").Value) = 772).Selected = True
            ' The press starts with OnMouseDown on the picked row. Messages are then pumped for up
            ' to 5 seconds until the balance form is visible.
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lista, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Dim kraj = Date.Now.AddSeconds(5)
            While Not Application.OpenForms.OfType(Of frm_saldo_stola)().Any(Function(x) x.Visible) AndAlso Date.Now < kraj
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Dim s = F.frm_saldo_stola
            ' Reads each row's naziv and kol from its bound data, as "name=quantity" with the
            ' quantity in whole numbers.
            saldo.AddRange(s.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(DirectCast(r.DataBoundItem, DataRowView)("naziv")) & "=" & CDec(DirectCast(r.DataBoundItem, DataRowView)("kol")).ToString("0")))
            ' Letting go (the click) closes the balance.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lista, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            ' Messages are pumped so the close caused by the click is done before the check.
            Application.DoEvents()
            Assert.False(Application.OpenForms.OfType(Of frm_saldo_stola)().Any())
            Assert.Empty(d.Messages)
        End Using
        ' Sorted so the check does not depend on the order the balance lists its rows.
        saldo.Sort()
        Assert.Equal({"JT Vino 772=1", "JT Voda 772=3"}, saldo)
        Zatvori()
    End Sub

    <Fact>
    Public Sub Table_named_on_the_table_screen_keeps_the_name_and_a_new_name_replaces_it()
        Prijava("7301", "JT Konobar")
        ' Answers the keyboard form with the given name and Enter, inside the modal loop opened by
        ' the naming key.
        Dim ime = Sub(tekst As String)
                      Using k As New Odgovor(Of frmTipkovnicaFunk)(Sub(f)
                                                                       f.TextBox1.Text = tekst
                                                                       Tipka(f.TextBox1, Keys.Enter)
                                                                   End Sub)
                          Klik(F.frmStol.btnNazivStola)
                      End Using
                  End Sub
        Using d As New Dialogs()
            F.frmStol.Show()
            ' No table number typed: the screen asks for one and names nothing.
            F.frmStol.txtStol.Text = ""
            ' With the table box empty, the naming key only shows ODABERITE_STOL on frmPoruka.
            Klik(F.frmStol.btnNazivStola)
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.ODABERITE_STOL, F.frmPoruka.lblPoruka.Text)
            F.frmStol.txtStol.Text = "773"
            ime("JT Obitelj Babic")
            Assert.Equal("JT Obitelj Babic", CStr(db.Exec("SELECT Naziv FROM StoloviNaziv WHERE MT=1 AND Kasa=1 AND Stol=773")))
            F.frmStol.txtStol.Text = "773"
            ime("JT Rodjendan")
            Assert.Empty(d.Messages)
        End Using
        ' The second name replaces the first: still one row for table 773, now with the new text.
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM StoloviNaziv WHERE MT=1 AND Kasa=1 AND Stol=773")))
        Assert.Equal("JT Rodjendan", CStr(db.Exec("SELECT Naziv FROM StoloviNaziv WHERE MT=1 AND Kasa=1 AND Stol=773")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Printer_key_switches_the_till_to_its_second_receipt_printer_and_back()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Kava 774", 1.5D), b = Artikl("JT Mlijeko 774", 0.5D)
        PosPrinter()
        ' A second receipt printer with 32 characters a line is created once.
        If CInt(db.Exec("SELECT COUNT(*) FROM POSPrinteri WHERE NazivPrintera='JT POS 32'")) = 0 Then
            db.Exec("INSERT INTO POSPrinteri (NazivPrintera,ZnakovaUredu,ESCBold,ESCUnBold,EscNoz,EscLadica,Feed,Init,ESCSlika,ESCslip,ESCkontrolna,ESCSlipKrajPapira) VALUES ('JT POS 32',32,'27,69,1','27,69,0','29,86,0','27,112,0',3,'','','','','')")
        End If
        Dim drugi = CLng(db.Exec("SELECT MAX(IDPrintera) FROM POSPrinteri WHERE NazivPrintera='JT POS 32'"))
        ' The till's second printer is set to it, and Funk8 becomes code 14 for this test.
        db.Exec("UPDATE Kase SET POSPrinterID2=@p0, Funk8=14 WHERE MT=1 AND BrKase=1", drugi.ToString)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(774))
            Kucaj(a)
            Kucaj(b)
            Klik(FunkTipka(14))
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.PRINTER_2, FunkTipka(14).Text)
            ' After the first press the till's current printer is the second one, with 32
            ' characters a line.
            Assert.Equal(drugi, CLng(modPCKasa.myPrinter.ID))
            Assert.Equal(32, CInt(modPCKasa.myPrinter.ZnakovaUredu))
            Klik(FunkTipka(14))
            Assert.Equal(Global.SmartPOS.My.Resources.Resources.PRINTER_1, FunkTipka(14).Text)
            ' The second press switches back to "JT POS" with 40 characters a line.
            Assert.Equal(40, CInt(modPCKasa.myPrinter.ZnakovaUredu))
            Assert.Empty(d.Messages)
        End Using
        Zatvori()
    End Sub

    ''' <summary>
    ''' The login screen (default instance) that a job ends on, with its Load detached: that Load
    ''' checks the licence, and without a valid licence the program ends there. The tests see the
    ''' hand-over only.
    ''' </summary>
    Private Shared Function LoginBezProvjere() As frmLoginUGO
        Dim login = F.frmLoginUGO
        ' CreateDelegate binds the named method to this form. RemoveEventHandler removes the
        ' attached handler because delegates with the same target and method compare equal. It
        ' throws if the form has no method of that name.
        GetType(Form).GetEvent("Load").RemoveEventHandler(login, [Delegate].CreateDelegate(GetType(EventHandler), login, "frmLoginUGO_Load"))
        Return login
    End Function

    ''' <summary>Types a code on the hand-over form's own number keys.</summary>
    Private Shared Sub Sifra(forma As frmPredajStol, kod As String)
        For Each c In kod
            ' Find searches nested controls too. Single requires exactly one "btn" button per
            ' digit, so "7399" presses btn7, btn3, btn9 and btn9.
            CType(forma.Controls.Find("btn" & c, True).Single(), Button).PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub Table_handed_over_to_another_waiter_is_his_and_its_order_goes_to_the_kitchen()
        ' The receiving waiter signs in first only so his ID can be read. The handing waiter signs
        ' in last and is current when the table opens.
        Prijava("7367", "JT Drugi 779")
        Dim drugi = modPCKasa.myID
        Prijava("7301", "JT Konobar")
        Dim prvi = modPCKasa.myID
        Dim a = Artikl("JT Juha 779", 3D), b = Artikl("JT Riba 779", 14D)
        ' The hand-over ends on the login screen, whose default instance is prepared with its Load
        ' handler removed.
        Dim login = LoginBezProvjere()
        Try
            Using d As New Dialogs()
                Assert.True(OtvoriStol(779))
                Kucaj(a, 2)
                Kucaj(b)
                Klik(FunkTipka(4))
                Dim predaj = F.frmPredajStol
                Assert.True(predaj.Visible)
                Assert.Equal("779", predaj.lblStol.Text)
                Assert.Equal("JT Konobar", predaj.lblKonobar.Text)
                ' The hand-over form shows the table's total: 2 × 3.00 + 14.00 = 20.00.
                Assert.Equal("20.00", predaj.lblIznos.Text.Replace(",", "."))
                ' A code nobody has is refused: the table stays with its waiter.
                Sifra(predaj, "7399")
                ' Button3 confirms the typed code. An unknown code gives NEISPRAVNA_PRIJAVA and
                ' leaves both lines with the first waiter.
                predaj.Button3.PerformClick()
                Assert.Equal(Global.SmartPOS.My.Resources.Resources.NEISPRAVNA_PRIJAVA, F.frmPoruka.lblPoruka.Text)
                Assert.True(predaj.Visible)
                Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=1 AND Stol=779 AND Operater=@p0", prvi)))
                ' Four backspaces clear the four digits of the refused code before the right one
                ' is typed.
                For i = 1 To 4
                    predaj.btnBackspace.PerformClick()
                Next
                Sifra(predaj, "7367")
                predaj.Button3.PerformClick()
                Assert.Empty(d.Messages)
                ' A successful hand-over disposes the form and shows the login screen.
                Assert.True(predaj.IsDisposed)
                Assert.True(login.Visible)
            End Using
        Finally
            ' The login form is disposed in Finally so its default instance is fresh for the next
            ' test that needs it.
            login.Dispose()
        End Try
        ' The lines are the new waiter's, sent to the kitchen, and the hand-over is logged.
        Assert.Equal(2, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=1 AND Stol=779 AND Operater=@p0 AND Ispisano=1", drugi)))
        ' The receiving waiter becomes the current operator.
        Assert.Equal(drugi, modPCKasa.myID)
        Dim ispis = File.ReadAllText(Spool("JT Riba 779").Single())
        Assert.Contains("JT Juha 779", ispis)
        Assert.Contains("JT Printer 1", ispis)
        ' The LOG holds one row naming both waiters and the table.
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM LOG WHERE Akcija LIKE '%JT Konobar predao stol 779 djelatniku JT Drugi 779%'")))
        Zatvori()
    End Sub

    <Fact>
    Public Sub All_tables_handed_over_are_only_the_handing_waiters_own()
        ' Waiter 7368 exists first so his ID can be read; 7367 is the one receiving the tables.
        Prijava("7368", "JT Treci 791")
        Dim treci = modPCKasa.myID
        Prijava("7367", "JT Drugi 779")
        Dim drugi = modPCKasa.myID
        Dim a = Artikl("JT Juha 791", 3D)
        Dim login = LoginBezProvjere()
        Try
            Using d As New Dialogs(DialogResult.Yes)
                ' Another waiter's open table.
                Prijava("7368", "JT Treci 791")
                ' Waiter 7368 opens table 791 and leaves it open with one line.
                Assert.True(OtvoriStol(791))
                Kucaj(a)
                Klik(F.frmKasaUgo_1024.btnKraj)
                ' This waiter hands all his tables over to JT Drugi.
                Prijava("7369", "JT Prvi 792")
                ' Waiter 7369 opens table 792 and hands over with the "all tables" box ticked.
                Assert.True(OtvoriStol(792))
                Kucaj(a)
                Klik(FunkTipka(4))
                Dim predaj = F.frmPredajStol
                ' The box makes the hand-over cover every table of the handing waiter.
                predaj.chk_prebaci_sve_stolove.Checked = True
                Sifra(predaj, "7367")
                predaj.Button3.PerformClick()
                Assert.True(predaj.IsDisposed)
            End Using
        Finally
            login.Dispose()
        End Try
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=1 AND Stol=792 AND Operater=@p0", drugi)))
        ' Table 791 stays with its own waiter: only the handing waiter's tables change hands.
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=1 AND Stol=791 AND Operater=@p0", treci)))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Line_moved_in_two_parts_reaches_the_new_table_whole()
        Prijava("7301", "JT Konobar")
        Dim a = Artikl("JT Pivo 793", 4D)
        Using d As New Dialogs(), k As New Keypad("1", "2")
            Assert.True(OtvoriStol(793))
            Kucaj(a, 3)
            Klik(F.frmKasaUgo_1024.btnKraj)
            Assert.True(OtvoriStol(793))
            Klik(FunkTipka(2))
            ' The target table is typed as 7, 9, 4.
            Klik(F.frmPremjestajOdabir.btn7)
            Klik(F.frmPremjestajOdabir.btn9)
            Klik(F.frmPremjestajOdabir.btn4)
            Klik(F.frmPremjestajOdabir.btnPotvrdaStola)
            Dim p = F.frmPremjestaj_1024
            Assert.True(p.Visible)
            ' 1 of the 3 moved, then the other 2.
            For i = 1 To 2
                p.dgvNaStolu.ClearSelection()
                p.dgvNaStolu.Rows(0).Selected = True
                Klik(p.btnKolicinaDodaj)
            Next
            ' After both parts the old table's grid is empty.
            Assert.Equal(0, p.dgvNaStolu.RowCount)
            Klik(p.btnOK)
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal(0D, Kolicina(793))
        ' Both parts land on table 794 as one quantity of 3.
        Assert.Equal(3D, Kolicina(794, a))
        Zatvori()
    End Sub

    <Fact>
    Public Sub Keyboard_till_opens_from_the_login_takes_the_order_by_keys_and_F8_pays_it_in_cash()
        Using k As New Kasa88(db)
            ' The queries below filter on MT 88 and use Kasa 8 in app_opcije for this till.
            k.Prijava("7377", 219, 226)
            Dim konobar = modPCKasa.myID
            Dim a = k.ArtiklUgo("JT Pivo 777", 3D), b = k.ArtiklUgo("JT Kikiriki 777", 1.5D)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & a, a)
            db.Exec("INSERT INTO EAN (EAN,IDArtikla) VALUES (@p0,@p1)", "JT" & b, b)
            ' The till's cash key F8 (option 247).
            mod_app_options.read_opt(1, 247, False)
            ' read_opt is called first, as Opcija does. The UPDATE then turns on option 247 for MT
            ' 88, till 8, which Opcija cannot reach because it fixes MT 1.
            db.Exec("UPDATE app_opcije SET Opcija='1' WHERE Aplikacija=1 AND MT=88 AND Kasa=8 AND Podbr=1 AND BrOpcije=247")
            ' NacinRada 2 and BezStolova 1 are set before the login is opened, since they decide
            ' where the login leads.
            SaveSetting(modPCKasa.myEXEname, "Param", "NacinRada", "2")
            SaveSetting(modPCKasa.myEXEname, "Param", "BezStolova", "1")
            SaveSetting(modPCKasa.myEXEname, "Param", "PrijavaSvakiRacun", "1")
            SaveSetting(modPCKasa.myEXEname, "Param", "IspisNarudzbi", "0")
            Dim login = LoginBezProvjere()
            ' The LOG row count for MT 88 before the login, compared after the till opens.
            Dim ulaz = CInt(db.Exec("SELECT COUNT(*) FROM LOG WHERE MT=88"))
            Try
                Using d As New Dialogs(DialogResult.Yes)
                    Dim prijava As New frmLoginUGO
                    prijava.txtLogin.Text = "7377"
                    ' F2 on the login form with the code typed signs in and opens the till.
                    Tipka(prijava, Keys.F2)
                    ' Straight to the till, no table screen and no entry logged.
                    Dim kasa = F.frmKasaUgo_1024
                    ' The till is shown, no table screen is open and the LOG count is unchanged.
                    Assert.True(kasa.Visible)
                    Assert.Empty(Application.OpenForms.OfType(Of frmStol)())
                    Assert.Equal(ulaz, CInt(db.Exec("SELECT COUNT(*) FROM LOG WHERE MT=88")))
                    Dim stol = CInt(kasa.lblStol.Text)
                    ' A quantity that is no number is refused, Esc clears it.
                    kasa.txtEAN.Text = "x"
                    ' "x" is no number, so the multiply key leaves the quantity at 1.
                    Tipka(kasa.txtEAN, Keys.Multiply)
                    ' The quantity field keeps its earlier value, "1".
                    Assert.Equal("1", kasa.txtKol.Text)
                    Tipka(kasa.txtEAN, Keys.Escape)
                    Assert.Equal("", kasa.txtEAN.Text)
                    Kucaj(a, 2)
                    Kucaj(b)
                    Assert.Equal("7.50", kasa.lblIznos.Text.Replace(",", "."))
                    ' F8 pays in cash: the till is disposed and the login screen comes back.
                    Tipka(kasa, Keys.F8)
                    Application.DoEvents()
                    Assert.True(kasa.IsDisposed)
                    Assert.True(login.Visible)
                    ' The newest bill of the till's table must carry the waiter, 2 beers and a
                    ' payment of 7.50.
                    Dim id = CLng(db.Exec("SELECT MAX(ID) FROM RacuniG WHERE MT=88 AND Stol=@p0", stol))
                    Assert.Equal(konobar, CLng(db.Exec("SELECT Operater FROM RacuniG WHERE ID=@p0", id)))
                    Assert.Equal(2D, CDec(db.Exec("SELECT Kolicina FROM RacuniS WHERE ID=@p0 AND IDArtikla=@p1", id, a)))
                    Assert.Equal(7.5D, CDec(db.Exec("SELECT SUM(Iznos) FROM RacuniP WHERE ID=@p0", id)))
                    ' Paying leaves no order lines on the table.
                    Assert.Equal(0, CInt(db.Exec("SELECT COUNT(*) FROM Narudzbe WHERE MT=88 AND Stol=@p0", stol)))
                    ' The bill's printout names both articles.
                    Assert.Contains("JT Kikiriki 777", k.Ispis("JT Pivo 777"))
                End Using
            Finally
                login.Dispose()
                SaveSetting(modPCKasa.myEXEname, "Param", "BezStolova", "0")
                SaveSetting(modPCKasa.myEXEname, "Param", "PrijavaSvakiRacun", "0")
            End Try
        End Using
        Zatvori()
    End Sub

    <Fact>
    Public Sub Minimise_key_sets_the_till_window_minimised_and_keeps_the_table()
        Prijava("7301", "JT Konobar")
        ' Funk8 becomes code 39 for this test.
        db.Exec("UPDATE Kase SET Funk8=39 WHERE MT=1 AND BrKase=1")
        Dim a = Artikl("JT Kava 778", 1.5D), b = Artikl("JT Voda 778", 2D)
        Using d As New Dialogs()
            Assert.True(OtvoriStol(778))
            Kucaj(a)
            Kucaj(b)
            ' The state the program sets: Mono keeps it in the form's window_state, while its WindowState
            ' getter asks the window manager (none under Xvfb) once the form is shown.
            Dim stanje = GetType(Form).GetField("window_state", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.Equal(FormWindowState.Normal, CType(stanje.GetValue(F.frmKasaUgo_1024), FormWindowState))
            ' The key must only change the form's stored state to Minimized.
            Klik(FunkTipka(39))
            Assert.Equal(FormWindowState.Minimized, CType(stanje.GetValue(F.frmKasaUgo_1024), FormWindowState))
            ' Minimising neither closes nor disposes the till, and it stays on table 778.
            Assert.False(F.frmKasaUgo_1024.IsDisposed)
            Assert.Equal("778", F.frmKasaUgo_1024.lblStol.Text)
            Assert.Empty(d.Messages)
        End Using
        ' Both lines are still on the table: 1 + 1 = 2.
        Assert.Equal(2D, Kolicina(778))
        Zatvori()
    End Sub
End Class
