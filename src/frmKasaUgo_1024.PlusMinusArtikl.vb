' Steps the Kolicina of one order line up or down by one and writes the change straight to the
' Narudzbe table, for the order and table shown in lblNarudzba and lblStol. The target is the
' selected grid row, or the last grid row when nothing is selected. Rows whose Stolica cell is not
' 0 are left alone. An unprinted line (Ispisano False) is changed in place. A printed line is left
' as it is, and the change goes into a new copied row or into a matching row of the current order.
' Each path runs exactly one SQL write on MyCommand, in the form's shared connection and
' transaction, and then PrikažiStol is called.
Imports Smart_connector.Fiskalizacija
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Security.Cryptography
Imports SmartPOS.Smart_AddOn

Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

#Region "Artikli buttoni +1 -1 "
    ''' <summary>
    ''' Plus True adds one and False takes one away. Across every branch the quantity skips zero:
    ''' stepping down from 1 gives -1, and stepping up from -1 gives 1. None of the statements here
    ''' writes a Kolicina of 0. Cell values and the label texts are concatenated into the SQL text,
    ''' so those cells must hold values the SQL accepts as numbers.
    ''' </summary>
    Private Sub PlusMinusArtikl(Plus As Boolean)

        ' An empty grid has neither a last row nor a selection to act on. The method returns
        ' before any database call or PrikažiStol call.
        If dgvKasaUgo.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Reused variable. It first holds the single-row result of the max(BrStavke) query. In the
        ' selected-row paths it is then overwritten by the lookup for a matching line of the
        ' current order.
        Dim mtblBrStavke As DataTable = Nothing

        ' Created with empty text; each branch sets CommandText before its ExecuteNonQuery.
        ' Because it is bound to mTransaction, the write joins that transaction, and nothing in
        ' this method commits or rolls it back.
        Dim MyCommand As New SqlClient.SqlCommand("", myConnection, mTransaction)

        ' Every database call, cell read and number conversion below sits inside this Try. A
        ' failed statement, a missing column or a non-numeric label ends in the message box
        ' instead of reaching the caller.
        Try

            'A ovo ispod se radi kada je nešto što nije stolica (ove 3 varijante ispod) 
            If dgvKasaUgo.SelectedRows.Count = 0 Then 'Ako nista nije selektovano
                'ugo, ovo ispod radim ako samo nije stolica. 


                If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Stolica").Value <> 0 Then 'Ako je stolica ne radim ništa
                    ' This Exit Sub is inside the Try and leaves before PrikažiStol. A last row
                    ' with a non-zero Stolica therefore causes no database write and no
                    ' PrikažiStol call.
                    Exit Sub
                End If

                ' Last-row path: every read below uses dgvKasaUgo.Rows(Rows.Count - 1), so the
                ' bottom line of the grid is the target whenever no row is selected.
                If Plus Then
                    ' An unprinted line is changed on its own ID. A printed one (Ispisano True) is
                    ' never modified here; a new row is inserted instead.
                    If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Ispisano").Value = False Then
                        ' Only exactly -1 jumps straight to 1, passing over zero. Any other value
                        ' goes to the next branch and is raised by one, for example 2 becomes 3
                        ' and -4 becomes -3.
                        If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Kolicina").Value = -1 Then
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=1 where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        Else
                            ' The arithmetic runs in SQL on the stored value, so the result
                            ' follows the database row rather than the number shown in the grid
                            ' cell.
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina + 1 where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        End If
                    Else
                        ' PrintBr becomes BrStavke for the inserted row: one past the highest
                        ' BrStavke already used for this MT, Kasa, order number and table.
                        Dim PrintBr As Integer = 0
                        ' MT and BrKase come from the VB registry settings under myEXEname,
                        ' section Param, with "0" as the default. max() without GROUP BY returns
                        ' exactly one row even when nothing matches, so Rows(0) exists.
                        mtblBrStavke = SelectResult("Select max(BrStavke) as MaxBr from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & lblNarudzba.Text & " and stol=" & lblStol.Text, False, Nothing)
                        ' With no matching lines, max() is NULL and numbering starts at 1. With
                        ' BrStavke values 1, 2 and 4 present, PrintBr becomes 5.
                        If IsDBNull(mtblBrStavke.Rows(0).Item("MaxBr")) Then
                            PrintBr = 1
                        Else
                            PrintBr = mtblBrStavke.Rows(0).Item("MaxBr") + 1
                        End If
                        ' A printed negative line is not reversed. A fresh line with quantity 1 is
                        ' added beside it. For example, a printed -2 stays -2 and a new unprinted
                        ' row with Kolicina 1 appears.
                        If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Kolicina").Value < 0 Then
                            ' INSERT ... SELECT copies the listed columns from the source row
                            ' found by ID and overrides some of them. BrStavke gets PrintBr,
                            ' BrojNarudzbe gets lblNarudzba, Vrijeme and VrijemeKucanja get the
                            ' current local time as text, Operater and IDKonobar get myID, and
                            ' Ispisano gets 0. If no row has that ID, the SELECT yields nothing
                            ' and no row is inserted.
                            MyCommand.CommandText =
                                "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                ",Tanjur,IDArtikla,Naziv,1 as Kolicina,Cijena,Vrsta," &
                                "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                "where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        Else
                            ' Reads the order number stored on the source row. This tells whether
                            ' the printed line belongs to the order currently shown in
                            ' lblNarudzba.
                            Dim MaxBrID As DataTable = SelectResult("Select BrojNarudzbe from Narudzbe where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value, False, Nothing)
                            ' When the ID returns no row, the Else at the end of this block runs
                            ' the quantity-1 copy.
                            If MaxBrID.Rows.Count > 0 Then
                                ' Convert.ToInt32 throws on a non-numeric label, and the Catch
                                ' reports it. For the same order, the copy takes the source
                                ' quantity plus one: a printed Kolicina 2 gives a new unprinted
                                ' row with Kolicina 3, and the printed row keeps 2.
                                If MaxBrID.Rows(0).Item("BrojNarudzbe") = Convert.ToInt32(lblNarudzba.Text) Then
                                    MyCommand.CommandText =
                                        "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                        "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                        " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                        ",Tanjur,IDArtikla,Naziv,Kolicina+1,Cijena,Vrsta," &
                                        "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                        "where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                                    MyCommand.ExecuteNonQuery()
                                Else
                                    ' The source line carries a different order number. The new
                                    ' row is written under the current order number with quantity
                                    ' 1, whatever the source quantity was.
                                    MyCommand.CommandText =
                                        "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                        "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                        " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                        ",Tanjur,IDArtikla,Naziv,1 as Kolicina,Cijena,Vrsta," &
                                        "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                        "where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                                    MyCommand.ExecuteNonQuery()
                                End If
                            Else
                                ' No row was found for the grid ID. This uses the same quantity-1
                                ' copy as the branch above.
                                MyCommand.CommandText =
                                    "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                    "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                    " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                    ",Tanjur,IDArtikla,Naziv,1 as Kolicina,Cijena,Vrsta," &
                                    "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                    "where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                                MyCommand.ExecuteNonQuery()
                            End If
                        End If
                    End If
                Else
                    ' Minus on the last row mirrors the plus path with the signs swapped.
                    ' Unprinted lines change in place; printed ones lead to an inserted row.
                    If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Ispisano").Value = False Then
                        ' Exactly 1 goes to -1, skipping zero. Other values drop by one, for
                        ' example 3 becomes 2 and -2 becomes -3.
                        If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Kolicina").Value = 1 Then
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=-1 where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()

                        Else
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina - 1 where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        End If
                    Else
                        ' Same BrStavke numbering as in the plus path: the highest value for this
                        ' MT, Kasa, order and table plus one, or 1 when none exist.
                        Dim PrintBr As Integer = 0
                        mtblBrStavke = SelectResult("Select max(BrStavke) as MaxBr from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & lblNarudzba.Text & " and stol=" & lblStol.Text, False, Nothing)
                        If IsDBNull(mtblBrStavke.Rows(0).Item("MaxBr")) Then
                            PrintBr = 1
                        Else
                            PrintBr = mtblBrStavke.Rows(0).Item("MaxBr") + 1
                        End If

                        ' A printed line of quantity 1 is not lowered. A separate row with -1 is
                        ' inserted, and the printed row keeps its 1.
                        If dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("Kolicina").Value = 1 Then
                            MyCommand.CommandText =
                                "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                ",Tanjur,IDArtikla,Naziv,-1 as Kolicina,Cijena,Vrsta," &
                                "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                "where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        Else
                            ' The same order-number check as in the plus path chooses between a
                            ' quantity based on the source row and a fixed -1.
                            Dim MaxBrID As DataTable = SelectResult("Select BrojNarudzbe from Narudzbe where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value, False, Nothing)
                            If MaxBrID.Rows.Count > 0 Then
                                ' For the same order, the copy takes the source quantity minus
                                ' one. A printed Kolicina 3 gives a new unprinted row with 2, and
                                ' a negative source such as -2 gives -3.
                                If MaxBrID.Rows(0).Item("BrojNarudzbe") = Convert.ToInt32(lblNarudzba.Text) Then
                                    MyCommand.CommandText =
                                        "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                        "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                        " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                        ",Tanjur,IDArtikla,Naziv,Kolicina-1,Cijena,Vrsta," &
                                        "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe" &
                                        " where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                                    MyCommand.ExecuteNonQuery()
                                Else

                                    ' The printed line belongs to a different order number. A -1
                                    ' row is added under the current order number.
                                    MyCommand.CommandText =
                                        "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                        "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                        " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                        ",Tanjur,IDArtikla,Naziv,-1 as Kolicina,Cijena,Vrsta," &
                                        "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe" &
                                        " where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                                    MyCommand.ExecuteNonQuery()

                                End If
                            Else
                                ' No row was found for the grid ID. This falls back to the -1
                                ' copy, which inserts nothing when the ID is absent.
                                MyCommand.CommandText =
                                    "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                    "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                    " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                    ",Tanjur,IDArtikla,Naziv,-1 as Kolicina,Cijena,Vrsta," &
                                    "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe" &
                                    " where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("ID").Value
                                MyCommand.ExecuteNonQuery()
                            End If
                        End If
                    End If
                End If
            Else 'Ako je nešto selektovano, tj. Focus je na Datagridu

                ' Selected-row path: only the first entry of SelectedRows is used, even when
                ' several rows are selected. A non-zero Stolica exits here as on the last-row
                ' path, with no write and no PrikažiStol call.
                If dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value <> 0 Then
                    Exit Sub
                End If

                If Plus Then
                    ' Ispisano decides between an in-place update and a new or matched row, as on
                    ' the last-row path.
                    If dgvKasaUgo.SelectedRows(0).Cells("Ispisano").Value = False Then
                        ' As on the last-row path, only exactly -1 jumps to 1. Any other value is
                        ' raised by one, for example -3 becomes -2.
                        If dgvKasaUgo.SelectedRows(0).Cells("Kolicina").Value = -1 Then
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=1 where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        Else
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina + 1 where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        End If
                    Else 'Ovo se radi ako je artikl ispisan
                        ' Computed before any further lookup. mtblBrStavke is overwritten below,
                        ' and PrintBr must keep the value from the max query for the later
                        ' inserts.
                        Dim PrintBr As Integer = 0
                        mtblBrStavke = SelectResult("Select max(BrStavke) as MaxBr from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & lblNarudzba.Text & " and stol=" & lblStol.Text, False, Nothing)
                        ' NULL from max() means this order and table have no lines yet, so the
                        ' first inserted row gets BrStavke 1.
                        If IsDBNull(mtblBrStavke.Rows(0).Item("MaxBr")) Then
                            PrintBr = 1
                        Else
                            PrintBr = mtblBrStavke.Rows(0).Item("MaxBr") + 1
                        End If
                        ' Printed negative line: as on the last-row path, a fresh row with
                        ' quantity 1 is copied from it.
                        If dgvKasaUgo.SelectedRows(0).Cells("Kolicina").Value < 0 Then
                            MyCommand.CommandText =
                                "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                ",Tanjur,IDArtikla,Naziv,1 as Kolicina,Cijena,Vrsta," &
                                "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        Else
                            ' Unlike the last-row path, a printed line from another order is first
                            ' matched against lines already in the current order before any
                            ' insert.
                            Dim MaxBrID As DataTable = SelectResult("Select BrojNarudzbe from Narudzbe where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value, False, Nothing)

                            If MaxBrID.Rows.Count > 0 Then
                                ' Same order: the copy takes the source quantity plus one, for
                                ' example 4 gives a new row with 5.
                                If MaxBrID.Rows(0).Item("BrojNarudzbe") = Convert.ToInt32(lblNarudzba.Text) Then
                                    MyCommand.CommandText =
                                        "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                        "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                        " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                        ",Tanjur,IDArtikla,Naziv,Kolicina+1,Cijena,Vrsta," &
                                        "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                        "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                                    MyCommand.ExecuteNonQuery()
                                Else
                                    ' Looks for a line in the current order equal to the selected
                                    ' one on table, Tanjur, IDArtikla, Cijena, all five option
                                    ' pairs, Stolica and Popust, within this MT and Kasa. Cijena
                                    ' and Popust are turned into text with any comma replaced by a
                                    ' dot, so a value shown as 12,50 goes into the SQL as 12.50.
                                    mtblBrStavke = SelectResult(
                                        " Select ID,Kolicina from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                                        " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                                        " and Stol=" & lblStol.Text &
                                        " and BrojNarudzbe=" & Convert.ToInt32(lblNarudzba.Text) &
                                        " and Tanjur=" & dgvKasaUgo.SelectedRows(0).Cells("Tanjur").Value &
                                        " and IDArtikla=" & dgvKasaUgo.SelectedRows(0).Cells("IDArtikla").Value &
                                        " and Cijena=" & Replace(dgvKasaUgo.SelectedRows(0).Cells("Cijena").Value, ",", ".") &
                                        " and OpcijaIDGrupe1=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe1").Value &
                                        " and OpcijaID1=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID1").Value &
                                        " and OpcijaIDGrupe2=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijeIDGrupe2").Value &
                                        " and OpcijaID2=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID2").Value &
                                        " and OpcijaIDGrupe3=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe3").Value &
                                        " and OpcijaID3=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID3").Value &
                                        " and OpcijaIDGrupe4=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe4").Value &
                                        " and OpcijaID4=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID4").Value &
                                        " and OpcijaIDGrupe5=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe5").Value &
                                        " and OpcijaID5=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID5").Value &
                                        " and Stolica=" & dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value &
                                        " and Popust=" & Replace(dgvKasaUgo.SelectedRows(0).Cells("Popust").Value, ",", "."), False, Nothing)
                                    ' A match adds to that line instead of inserting another copy.
                                    ' When several rows match, only the first one returned is
                                    ' changed.
                                    If mtblBrStavke.Rows.Count > 0 Then
                                        ' The same zero skip applies to the matched row: -1
                                        ' becomes 1, and any other value gains one, for example -3
                                        ' becomes -2.
                                        If mtblBrStavke.Rows(0).Item("Kolicina") = -1 Then
                                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=1 where ID=" & mtblBrStavke.Rows(0).Item("ID")
                                            MyCommand.ExecuteNonQuery()
                                        Else
                                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina+1 where ID=" & mtblBrStavke.Rows(0).Item("ID")
                                            MyCommand.ExecuteNonQuery()
                                        End If
                                    Else
                                        ' No matching line exists in the current order. A
                                        ' quantity-1 copy of the selected row is inserted with the
                                        ' next BrStavke.
                                        MyCommand.CommandText =
                                            "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                            "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                            "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                            " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                            ",Tanjur,IDArtikla,Naziv,1 as Kolicina,Cijena,Vrsta," &
                                            "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                            "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                            "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                                        MyCommand.ExecuteNonQuery()
                                    End If
                                End If

                            Else
                                ' No row was found for the selected ID. This inserts the
                                ' quantity-1 copy, which copies nothing when the ID is absent.
                                MyCommand.CommandText =
                                    "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                    "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                    " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                    ",Tanjur,IDArtikla,Naziv,1 as Kolicina,Cijena,Vrsta," &
                                    "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                    "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                                MyCommand.ExecuteNonQuery()
                            End If
                        End If
                    End If
                Else
                    ' Minus on the selected row. Unprinted lines change in place, and printed ones
                    ' go through the order and matching checks below.
                    If dgvKasaUgo.SelectedRows(0).Cells("Ispisano").Value = False Then
                        ' Exactly 1 goes to -1 to skip zero. Otherwise one is taken away, so 5
                        ' becomes 4 and -1 becomes -2.
                        If dgvKasaUgo.SelectedRows(0).Cells("Kolicina").Value = 1 Then
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=-1 where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        Else
                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina - 1 where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                            MyCommand.ExecuteNonQuery()
                        End If
                    Else
                        ' Same numbering as above, fixed before the matching lookup reuses
                        ' mtblBrStavke.
                        Dim PrintBr As Integer = 0
                        mtblBrStavke = SelectResult("Select max(BrStavke) as MaxBr from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and BrojNarudzbe=" & lblNarudzba.Text & " and stol=" & lblStol.Text, False, Nothing)
                        If IsDBNull(mtblBrStavke.Rows(0).Item("MaxBr")) Then
                            PrintBr = 1
                        Else
                            PrintBr = mtblBrStavke.Rows(0).Item("MaxBr") + 1
                        End If
                        ' This differs from the last-row path. A printed line of quantity 1 first
                        ' searches the current order for a matching line to lower, and only then
                        ' falls back to a -1 copy. This search runs without checking the source
                        ' row's order number.
                        If dgvKasaUgo.SelectedRows(0).Cells("Kolicina").Value = 1 Then
                            ' Same match criteria as the plus lookup, including the comma-to-dot
                            ' change for Cijena and Popust. It replaces mtblBrStavke, but PrintBr
                            ' already holds the numbering.
                            mtblBrStavke = SelectResult(
                                    " Select ID,Kolicina from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                                    " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                                    " and Stol=" & lblStol.Text &
                                    " and BrojNarudzbe=" & Convert.ToInt32(lblNarudzba.Text) &
                                    " and Tanjur=" & dgvKasaUgo.SelectedRows(0).Cells("Tanjur").Value &
                                    " and IDArtikla=" & dgvKasaUgo.SelectedRows(0).Cells("IDArtikla").Value &
                                    " and Cijena=" & Replace(dgvKasaUgo.SelectedRows(0).Cells("Cijena").Value, ",", ".") &
                                    " and OpcijaIDGrupe1=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe1").Value &
                                    " and OpcijaID1=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID1").Value &
                                    " and OpcijaIDGrupe2=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijeIDGrupe2").Value &
                                    " and OpcijaID2=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID2").Value &
                                    " and OpcijaIDGrupe3=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe3").Value &
                                    " and OpcijaID3=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID3").Value &
                                    " and OpcijaIDGrupe4=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe4").Value &
                                    " and OpcijaID4=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID4").Value &
                                    " and OpcijaIDGrupe5=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe5").Value &
                                    " and OpcijaID5=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID5").Value &
                                    " and Stolica=" & dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value &
                                    " and Popust=" & Replace(dgvKasaUgo.SelectedRows(0).Cells("Popust").Value, ",", "."), False, Nothing)
                            If mtblBrStavke.Rows.Count > 0 Then
                                ' A matched 1 goes to -1. Anything else drops by one, for example
                                ' 4 becomes 3 and -1 becomes -2.
                                If mtblBrStavke.Rows(0).Item("Kolicina") <> 1 Then
                                    MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina-1 where ID=" & mtblBrStavke.Rows(0).Item("ID")
                                    MyCommand.ExecuteNonQuery()
                                Else
                                    MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=-1 where ID=" & mtblBrStavke.Rows(0).Item("ID")
                                    MyCommand.ExecuteNonQuery()
                                End If
                            Else
                                ' No matching line exists. A -1 copy of the selected row is
                                ' inserted under the current order with the next BrStavke.
                                MyCommand.CommandText =
                                    "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                    "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                    " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                    ",Tanjur,IDArtikla,Naziv,-1 as Kolicina,Cijena,Vrsta," &
                                    "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                    "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                                MyCommand.ExecuteNonQuery()
                            End If
                        Else
                            ' For a printed quantity other than 1, the source row's order number
                            ' decides between copying with quantity minus one and searching for a
                            ' match.
                            Dim MaxBrID As DataTable = SelectResult("Select BrojNarudzbe from Narudzbe where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value, False, Nothing)
                            If MaxBrID.Rows.Count > 0 Then
                                ' Same order: the copy carries Kolicina-1 from the source row, so
                                ' 5 gives a new unprinted row with 4, and the printed row keeps 5.
                                If MaxBrID.Rows(0).Item("BrojNarudzbe") = Convert.ToInt32(lblNarudzba.Text) Then
                                    MyCommand.CommandText =
                                        "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                        "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                        " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                        ",Tanjur,IDArtikla,Naziv,Kolicina-1,Cijena,Vrsta," &
                                        "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                        "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                        "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                                    MyCommand.ExecuteNonQuery()
                                Else

                                    ' Different order: looks for a matching line in the current
                                    ' order to lower, using the same criteria as the other
                                    ' lookups.
                                    mtblBrStavke = SelectResult(
                                    " Select ID,Kolicina from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                                    " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                                    " and Stol=" & lblStol.Text &
                                    " and BrojNarudzbe=" & Convert.ToInt32(lblNarudzba.Text) &
                                    " and Tanjur=" & dgvKasaUgo.SelectedRows(0).Cells("Tanjur").Value &
                                    " and IDArtikla=" & dgvKasaUgo.SelectedRows(0).Cells("IDArtikla").Value &
                                    " and Cijena=" & Replace(dgvKasaUgo.SelectedRows(0).Cells("Cijena").Value, ",", ".") &
                                    " and OpcijaIDGrupe1=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe1").Value &
                                    " and OpcijaID1=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID1").Value &
                                    " and OpcijaIDGrupe2=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijeIDGrupe2").Value &
                                    " and OpcijaID2=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID2").Value &
                                    " and OpcijaIDGrupe3=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe3").Value &
                                    " and OpcijaID3=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID3").Value &
                                    " and OpcijaIDGrupe4=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe4").Value &
                                    " and OpcijaID4=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID4").Value &
                                    " and OpcijaIDGrupe5=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaIDGrupe5").Value &
                                    " and OpcijaID5=" & dgvKasaUgo.SelectedRows(0).Cells("OpcijaID5").Value &
                                    " and Stolica=" & dgvKasaUgo.SelectedRows(0).Cells("Stolica").Value &
                                    " and Popust=" & Replace(dgvKasaUgo.SelectedRows(0).Cells("Popust").Value, ",", "."), False, Nothing)
                                    If mtblBrStavke.Rows.Count > 0 Then
                                        ' The same zero skip applies to the matched row: 1 becomes
                                        ' -1, and other values drop by one.
                                        If mtblBrStavke.Rows(0).Item("Kolicina") <> 1 Then
                                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=Kolicina-1 where ID=" & mtblBrStavke.Rows(0).Item("ID")
                                            MyCommand.ExecuteNonQuery()
                                        Else
                                            MyCommand.CommandText = "UPDATE Narudzbe SET Kolicina=-1 where ID=" & mtblBrStavke.Rows(0).Item("ID")
                                            MyCommand.ExecuteNonQuery()
                                        End If
                                    Else
                                        ' Nothing in the current order matches. A -1 copy of the
                                        ' selected row is inserted.
                                        MyCommand.CommandText =
                                            "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                            "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                            "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                            " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                            ",Tanjur,IDArtikla,Naziv,-1 as Kolicina,Cijena,Vrsta," &
                                            "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                            "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                            "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                                        MyCommand.ExecuteNonQuery()
                                    End If
                                End If

                            Else
                                ' No row was found for the selected ID. This falls back to the -1
                                ' copy, which inserts nothing when the ID is absent.
                                MyCommand.CommandText =
                                    "INSERT INTO Narudzbe (Stol,BrStavke,Stolica,BrojNarudzbe,Vrijeme,Operater,Tanjur,IDArtikla,Naziv,Kolicina,Cijena,Vrsta,Printer,PDV,PP," &
                                    "Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,VrijemeKucanja,Opis1,Opis2,Opis3,Opis4,Opis5,IDKonobar)" &
                                    " SELECT Stol," & PrintBr & ",Stolica," & lblNarudzba.Text & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & myID &
                                    ",Tanjur,IDArtikla,Naziv,-1 as Kolicina,Cijena,Vrsta," &
                                    "Printer,PDV,PP,0 as Ispisano,OmanFax,Fax_J,OpcijaIDGrupe1,OpcijaID1,OpcijaIDGrupe2,OpcijaID2,OpcijaIDGrupe3,OpcijaID3," &
                                    "OpcijaIDGrupe4,OpcijaID4,OpcijaIDGrupe5,OpcijaID5,MT,Kasa,Ambalaza,Dostava,VrstaCijene,NazivAkcije,ID_HH,Popust,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',Opis1,Opis2,Opis3,Opis4,Opis5," & myID & " from Narudzbe " &
                                    "where ID=" & dgvKasaUgo.SelectedRows(0).Cells("ID").Value
                                MyCommand.ExecuteNonQuery()
                            End If
                        End If
                    End If
                End If
            End If

            ' Reached after whichever single statement ran; the Stolica exits never get here. CInt
            ' throws on a non-numeric lblStol text, and the Catch reports it.
            PrikažiStol(CInt(lblStol.Text), "", "", True, False, -1)
        Catch ex As Exception
            ' Shows the resource message followed by the exception text. The exception is not
            ' rethrown and nothing here touches mTransaction, so the caller gets no sign that the
            ' step failed.
            moj_msgbox(My.Resources.GREŠKA_KOD_PLUS_MINUS_FUNCIJE & vbCrLf & vbCrLf &
                       ex.Message, My.Resources.PLUS_MINUS_FUNKCIJA, MessageBoxButtons.OK,
                       MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub
#End Region

End Class
