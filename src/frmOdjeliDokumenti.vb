''' <summary>
''' Builds a modal picker with one radio button per department that has matching articles, shows it,
''' and returns the chosen department's ID, or 0 on cancel. PostaviOdjele fills the buttons and
''' blocks on ShowDialog. The click handlers then set OdabranaOpcija and mbCancel and close the
''' form, and PostaviOdjele reads those two fields afterwards.
''' </summary>
Public Class frmOdjeliDokumenti

    Private MyControlArray As clsArrayRB

    ''' <summary>
    ''' Set True by the cancel handlers and False by a button click, and it decides whether
    ''' PostaviOdjele returns the selection or 0.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Takes the clicked button's Tag as an integer and stays 0 until a click.
    ''' </summary>
    Private OdabranaOpcija As Integer = 0
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyControlArray = New clsArrayRB(Me)

    End Sub

    Function PostaviOdjele(ByVal TRGArtikli As Boolean, Optional ByVal mSviArtikli As Boolean = False) As Integer
        Dim i As Integer
        Dim x As Integer
        Dim y As Integer
        Dim tb As DataTable
        PostaviOdjele = 0
        x = 0
        y = 0
        tb = Nothing

        ' Calls Remove 101 times before this call's buttons are added.
        For i = 0 To 100
            MyControlArray.Remove()
        Next

        Dim tekFont As System.Drawing.Font
        tekFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)

        ' With mSviArtikli set, departments with Vrsta 2 or 9 articles are taken. Otherwise
        ' TRGArtikli picks Vrsta 9 and its absence picks Vrsta 2. Grouping lists each department
        ' once, ordered by ID.
        If Not mSviArtikli Then
            If TRGArtikli Then
                tb = SelectResult("Select Odjeli.ID, Odjeli.Naziv from Odjeli inner join Artikli on Odjeli.ID = Artikli.Odjel where Artikli.Vrsta = 9 group by Odjeli.ID, Odjeli.Naziv order by Odjeli.ID", False, Nothing)
            Else
                tb = SelectResult("Select Odjeli.ID, Odjeli.Naziv from Odjeli inner join Artikli on Odjeli.ID = Artikli.Odjel where Artikli.Vrsta = 2 group by Odjeli.ID, Odjeli.Naziv order by Odjeli.ID", False, Nothing)
            End If
        Else
            tb = SelectResult("Select Odjeli.ID, Odjeli.Naziv from Odjeli inner join Artikli on Odjeli.ID = Artikli.Odjel where ( Artikli.Vrsta = 2 or Artikli.Vrsta = 9 ) group by Odjeli.ID, Odjeli.Naziv order by Odjeli.ID", False, Nothing)
        End If

        For i = 0 To tb.Rows.Count - 1
            MyControlArray.AddNewRadioButton(63 * x + 40, 85 * y + 40, 60, 83, CStr(tb.Rows(i)("Naziv")), CInt(tb.Rows(i)("ID")))
            AddHandler MyControlArray(i).Click, AddressOf RBOpcija_Klik
            MyControlArray(i).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            MyControlArray(i).ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            MyControlArray(i).Font = tekFont
            MyControlArray(i).TextAlign = ContentAlignment.MiddleCenter

            ' Buttons fill columns of eleven: after i=10, y reaches 11 and wraps, so i=11 lands at
            ' x=1, y=0, position (103, 40).
            y = y + 1
            If y > 10 Then
                y = 0
                x = x + 1
            End If
        Next

        tb = Nothing

        ' ShowDialog blocks until a handler closes the form, and any exception it raises is
        ' ignored.
        Try
            Me.ShowDialog()
        Catch ex As Exception

        End Try

        If Not mbCancel Then
            PostaviOdjele = OdabranaOpcija
        Else
            PostaviOdjele = 0
        End If
    End Function

    Private Sub btnBrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub RBOpcija_Klik(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Odabir iz palete opcija. Na osnovi tag vlasnosti sa odabire podatak koji šalje na obradu.

        OdabranaOpcija = CInt(CStr(DirectCast(sender, System.Windows.Forms.RadioButton).Tag))
        mbCancel = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        mbCancel = True
        Me.Close()
    End Sub

End Class
