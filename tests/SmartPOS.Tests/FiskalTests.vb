Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Printing and fiscalisation: a receipt paid at the till is fiscalised with the tax service
''' stand-in and printed with its ZKI and JIR; a receipt paid while the service is down is sent
''' later by the resend job. Own numbers: MT 77, till 7, operator 7701, payment types 771-779,
''' tables 771-799, articles named "JC ...".
''' </summary>
<Collection("Program")>
Public Class FiskalTests
    Implements IDisposable

    Private ReadOnly db As ProgramDb
    Private ReadOnly k As Blagajna

    Public Sub New(db As ProgramDb)
        Me.db = db
        k = New Blagajna(db)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        k.Dispose()
    End Sub

    ''' <summary>A touch button press: mouse down and up in its middle.</summary>
    Friend Shared Sub Klik(c As Control)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, Math.Max(1, c.Width \ 2), Math.Max(1, c.Height \ 2), 0)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    <Fact>
    Public Sub Receipt_paid_at_the_till_is_fiscalised_and_printed_with_ZKI_and_JIR()
        Assert.True(modPCKasa.myFiskalizirano)
        k.Narudzba(771, "JC Kava", 2, 1.8D)
        Using d As New Dialogs()
            mod_naplata.naplati_sve(Blagajna.Gotovina, 771)
            Console.WriteLine(String.Join(" | ", d.Messages))
            Assert.Empty(d.Messages)
        End Using
        Dim r = modPCKasa.SelectResult("SELECT ID, ZKI, JIR FROM RacuniG WHERE MT=77 AND Stol=771", False, Nothing).Rows(0)
        Assert.Matches("^[0-9a-f]{32}$", CStr(r("ZKI")))
        Assert.Matches("^[0-9a-f-]{36}$", CStr(r("JIR")))
        Dim ispis = k.Ispis(CStr(r("JIR")))
        Assert.Contains(CStr(r("ZKI")), ispis)
        Assert.Contains("3,60", ispis)
    End Sub

    <Fact>
    Public Sub Receipt_paid_while_the_tax_service_is_down_is_sent_by_the_resend_job()
        k.Narudzba(772, "JC Sok", 1, 2.5D)
        k.Servis.Stop()
        Using d As New Dialogs()
            mod_naplata.naplati_sve(Blagajna.Gotovina, 772)
            Console.WriteLine(String.Join(" | ", d.Messages))
        End Using
        Dim id = CLng(db.Exec("SELECT ID FROM RacuniG WHERE MT=77 AND Stol=772"))
        Dim zki = CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", id))
        Assert.Matches("^[0-9a-f]{32}$", zki)
        Assert.Equal("", CStr(db.Exec("SELECT JIR FROM RacuniG WHERE ID=@p0", id)))
        Assert.Contains(zki, k.Ispis(zki))

        k.Servis.Start()
        Using d As New Dialogs()
            Dim f As New frmNeposlaniFiskalniRacuni()
            f.Show()
            Application.DoEvents()
            Assert.Contains("1", f.lblPoruka.Text)
            Klik(f.btnOK)
            Assert.Equal("1", f.lblPoslano.Text)
            f.Close()
        End Using
        Assert.Matches("^[0-9a-f-]{36}$", CStr(db.Exec("SELECT JIR FROM RacuniG WHERE ID=@p0", id)))
        Assert.Equal(zki, CStr(db.Exec("SELECT ZKI FROM RacuniG WHERE ID=@p0", id)))
        Assert.Contains("<tns:NakDost>true</tns:NakDost>", File.ReadAllText(Directory.GetFiles(k.Servis.Log, "*-zahtjev.xml").OrderBy(Function(f) f).Last()))
    End Sub

End Class
