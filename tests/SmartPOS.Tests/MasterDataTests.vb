Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Master data (jobs.md section 6): each job enters, changes or deletes through the form's own
''' handlers, as the back-office menu opens it, and reads the table rows back. Own numbers 6100-6199.
''' </summary>
<Collection("Program")>
Public Class MasterDataTests
    Private ReadOnly db As ProgramDb

    Public Sub New(db As ProgramDb)
        Me.db = db
        ' An operator of this class's own with the rights its jobs check (DozvolaOK reads MTOper/OperateriOpcije).
        If CInt(db.Exec("SELECT COUNT(*) FROM MTOper WHERE IDOper=6100")) = 0 Then
            db.Exec("INSERT INTO MTOper (MT, IDOper) VALUES (1, 6100)")
            For Each o In {2, 3}
                db.Exec("INSERT INTO OperateriOpcije (IDOper, IDOpcijeOper) VALUES (6100, @p0)", o)
            Next
        End If
        modPCKasa.myID = 6100
        modPCKasa.myUserAdmin = False
    End Sub

    ''' <summary>Calls a form's own event handler the way its control's event does.</summary>
    Friend Shared Sub Klik(f As Object, handler As String, Optional e As EventArgs = Nothing)
        f.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(f, {f, If(e, EventArgs.Empty)})
    End Sub

    <Fact>
    Public Sub Departments_are_entered_and_renamed()
        Dim f As New frmOdjeli
        f.Show()
        f.btnNoviUnos.PerformClick()
        f.nudOdjelID.Value = 6101
        f.txtOdjelNaziv.Text = "JM Pića"
        f.txtOdjelStraniNaziv.Text = "JM Drinks"
        f.nudSort.Value = 3
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Assert.Equal("JM Drinks", db.Exec("SELECT StraniNaziv FROM Odjeli WHERE ID=6101"))

        ' A row picked in the grid is saved as a change of that department.
        Dim row = f.dgvOdjeli.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = 6101)
        f.dgvOdjeli.CurrentCell = row.Cells("Naziv")
        Assert.False(f.nudOdjelID.Enabled)
        f.txtOdjelNaziv.Text = "JM Sokovi"
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Assert.Equal("JM Sokovi", db.Exec("SELECT Naziv FROM Odjeli WHERE ID=6101"))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM Odjeli WHERE ID=6101")))
        f.Close()
    End Sub

    <Fact>
    Public Sub Units_are_entered_and_renamed()
        Dim f As New frmJMJ
        f.Show()
        f.btnNoviUnos.PerformClick()
        f.txtNaziv.Text = "jmKOM"
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Dim id = CInt(db.Exec("SELECT IDJMJ FROM JMJ WHERE NazivJMJ='jmKOM'"))

        Dim row = f.dgvJMJ.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
        row.Selected = True
        Klik(f, "dgvJMJ_Click")
        f.txtNaziv.Text = "jmPAK"
        Console.WriteLine("DBG id=" & id & " nud=" & f.nudID.Value & " en=" & f.btnSpremi.Enabled)
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
            Console.WriteLine("DBG " & String.Join("|", d.Messages))
        End Using
        Assert.Equal("jmPAK", db.Exec("SELECT NazivJMJ FROM JMJ WHERE IDJMJ=@p0", id))
        f.Close()
    End Sub

    <Fact>
    Public Sub Vat_exemptions_are_entered_and_changed()
        Dim f As New frmPDVOslobodjenja
        f.Show()
        f.txtNaziv.Text = "JM Čl. 39"
        f.txtOpis.Text = "JM oslobođeno"
        f.btnSpremi.PerformClick()
        Dim id = CInt(db.Exec("SELECT ID FROM PDVOslobodjenja WHERE Naziv='JM Čl. 39'"))
        Assert.Equal(0D, f.nudID.Value)

        Dim row = f.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
        row.Selected = True
        Klik(f, "dgv_Click")
        Assert.Equal("JM oslobođeno", f.txtOpis.Text)
        f.txtOpis.Text = "JM izvoz"
        f.btnSpremi.PerformClick()
        Assert.Equal("JM izvoz", db.Exec("SELECT Opis FROM PDVOslobodjenja WHERE ID=@p0", id))
        f.Close()
    End Sub

    <Fact>
    Public Sub Payment_types_are_entered_and_changed()
        Dim f As New frmVrstePlacanja
        f.Show()
        f.btnNoviUnos.PerformClick()
        f.nudID.Value = 6102
        f.txtNaziv.Text = "JM Ček"
        f.nudPopust.Value = 5
        f.nudIDPlacanjaVanjski.Value = 6102
        f.cboVrsta.SelectedIndex = 1
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Assert.Equal("JM Ček", db.Exec("SELECT Naziv FROM VrstePlacanja WHERE ID=6102"))

        Dim row = f.dgvVrstePlacanja.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = 6102)
        f.dgvVrstePlacanja.CurrentCell = row.Cells("Naziv")
        Assert.False(f.nudID.Enabled)
        f.nudPopust.Value = 10
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Assert.Equal(10D, CDec(db.Exec("SELECT Popust FROM VrstePlacanja WHERE ID=6102")))
        f.Close()
    End Sub

    <Fact>
    Public Sub Operators_are_entered_and_changed()
        Dim f As New frmOperatori
        f.Show()
        f.btnNoviUnos.PerformClick()
        f.txtIme.Text = "JM Ana"
        f.txtImeOper.Text = "Ana"
        f.txtPrezimeOper.Text = "Jurić"
        f.txtOIB.Text = "12345678903"
        f.txtKratkaSifra.Text = "6103"
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Dim id = CInt(db.Exec("SELECT ID FROM Operateri WHERE ImeOperatera='JM Ana'"))
        Assert.Equal(1, CInt(db.Exec("SELECT COUNT(*) FROM MTOper WHERE IDOper=@p0 AND MT=1", id)))

        Dim row = f.dgvOperateri.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = id)
        row.Selected = True
        Klik(f, "dgvOperateri_Click")
        f.txtKratkaSifra.Text = "6104"
        Using d As New Dialogs(DialogResult.Yes)
            f.btnSpremi.PerformClick()
        End Using
        Assert.Equal("6104", db.Exec("SELECT KratkaSifra FROM Operateri WHERE ID=@p0", id))
        f.Close()
    End Sub
End Class
