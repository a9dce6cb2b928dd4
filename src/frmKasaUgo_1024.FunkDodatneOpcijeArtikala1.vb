' Lets the cashier reassign an article's extra options on a selected order line that has not been
' printed yet. The method needs a selected grid row and an unprinted Narudzbe row matching it. It
' reads the article's five option groups from Artikli and asks frmProsireneOpcije.IDOpcije for a
' choice in each non-zero group. Each group and choice is then written to Narudzbe, and also to
' NarudzbeCook when the NarudzbeCook setting is "1". All updates run through one command on the
' shared myConnection and mTransaction.
Imports DevExpress.XtraReports.UI
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports DevExpress.XtraSplashScreen
Imports System.Math
Imports DevExpress.XtraEditors

Partial Public Class frmKasaUgo_1024

#Region ""

    ''' <summary>
    ''' The updates are enlisted in mTransaction, so whether they persist depends on how the caller
    ''' ends that transaction. The method returns early without changing anything when the grid is
    ''' empty, no row is selected, or the line is already printed.
    ''' </summary>
    Private Sub FunkDodatneOpcijeArtikala1()

        ' Each opcija holds the option chosen for one group. It stays 0 when the article has no
        ' such group, and that 0 is still written back.
        Dim opcija1 As Integer
        Dim opcija2 As Integer
        Dim opcija3 As Integer
        Dim opcija4 As Integer
        Dim opcija5 As Integer
        Dim mySQLCommand As SqlCommand
        Dim mySQL As String
        Dim IDx As Long
        Dim Selektovan As Boolean
        Dim dt As DataTable
        Dim dt1 As DataTable


        ' An empty grid has nothing to edit, so the method leaves without a message.
        If dgvKasaUgo.Rows.Count = 0 Then
            Exit Sub
        End If


        mySQL = ""

        ' A single command object is reused for every update; only CommandText changes between
        ' executions.
        mySQLCommand = New SqlCommand(mySQL, myConnection, mTransaction)

        Selektovan = False
        opcija1 = 0
        opcija2 = 0
        opcija3 = 0
        opcija4 = 0
        opcija5 = 0
        IDx = 0
        ' Only whether some row is selected matters here. The row actually used later is always
        ' SelectedRows(0).
        For I = 0 To dgvKasaUgo.Rows.Count - 1
            If dgvKasaUgo.Rows(I).Selected = True Then
                Selektovan = True
                Exit For
            End If
        Next

        If Selektovan = False Then
            ' DoEvents lets the UI process pending messages after the notice, before the method
            ' returns.
            Poruka(My.Resources.ODABERITE_STAVKU)
            My.Application.DoEvents()
            Exit Sub
        Else

            ' The row is located by the MT and BrKase settings (each defaulting to "0") plus the
            ' table, order number and item number of the selected row. Ispisano = 0 keeps only
            ' lines that are not yet printed.
            dt1 = SelectResult("Select ID from Narudzbe where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & dgvKasaUgo.SelectedRows(0).Cells("Stol").Value & " and BrojNarudzbe=" & dgvKasaUgo.SelectedRows(0).Cells("BrojNarudzbe").Value & " and BrStavke=" & dgvKasaUgo.SelectedRows(0).Cells("BrStavke").Value & " and Ispisano = 0", False, Nothing)

            ' No unprinted match means the line was already sent, so options may not change.
            If dt1.Rows.Count = 0 Then
                Poruka(My.Resources.STAVKA_JE_VEĆ_NARUČENA)
                My.Application.DoEvents()
                Exit Sub
            End If


            If Selektovan = True Then

                ' The article is taken from the selected row's IDartikla. Later code reads
                ' dt.Rows(0), so the article must exist in Artikli.
                dt = SelectResult("Select Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=" & dgvKasaUgo.SelectedRows(0).Cells("IDartikla").Value, False, Nothing)

            Else

                dt = SelectResult("Select Opcija1,Opcija2,Opcija3,Opcija4,Opcija5 from Artikli where ID=" & dgvKasaUgo.Rows(dgvKasaUgo.Rows.Count - 1).Cells("IDArtikla").Value, False, Nothing)

            End If


            ' A group value of 0 means the article has no option group in that slot, so IDOpcije
            ' is called only for non-zero groups. The groups are handled in order 1 to 5.
            If dt.Rows(0)("Opcija1") <> 0 Then
                opcija1 = frmProsireneOpcije.IDOpcije(dt.Rows(0)("Opcija1"))
            End If

            If dt.Rows(0)("Opcija2") <> 0 Then
                opcija2 = frmProsireneOpcije.IDOpcije(dt.Rows(0)("Opcija2"))
            End If

            If dt.Rows(0)("Opcija3") <> 0 Then
                opcija3 = frmProsireneOpcije.IDOpcije(dt.Rows(0)("Opcija3"))
            End If

            If dt.Rows(0)("Opcija4") <> 0 Then
                opcija4 = frmProsireneOpcije.IDOpcije(dt.Rows(0)("Opcija4"))
            End If

            If dt.Rows(0)("Opcija5") <> 0 Then
                opcija5 = frmProsireneOpcije.IDOpcije(dt.Rows(0)("Opcija5"))
            End If

            ' If several unprinted rows match, only the first one returned is updated.
            IDx = dt1.Rows(0)("ID")

            If Selektovan = True Then
                ' Worked example: suppose Opcija1 = 7 and the chosen option is 23. The statement
                ' becomes "UPDATE Narudzbe SET OpcijaIDGrupe1=7, OpcijaID1=23 where ID=" followed
                ' by IDx. For an article without group 1, both columns are set to 0, which
                ' overwrites any earlier values.
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe1=" & dt.Rows(0)("Opcija1") & "," & " OpcijaID1=" & opcija1 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                ' The setting is re-read for every group. The NarudzbeCook row is addressed by the
                ' same ID as the Narudzbe row.
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe1=" & dt.Rows(0)("Opcija1") & "," & " OpcijaID1=" & opcija1 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            Else
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe1=" & dt.Rows(0)("Opcija1") & "," & " OpcijaID1=" & opcija1 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe1=" & dt.Rows(0)("Opcija1") & "," & " OpcijaID1=" & opcija1 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            End If

            If Selektovan = True Then
                ' Group 2 follows the same pattern, writing OpcijaIDGrupe2 and OpcijaID2 to
                ' Narudzbe and, if enabled, to NarudzbeCook.
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe2=" & dt.Rows(0)("Opcija2") & "," & " OpcijaID2=" & opcija2 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe2=" & dt.Rows(0)("Opcija2") & "," & " OpcijaID2=" & opcija2 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            Else
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe2=" & dt.Rows(0)("Opcija2") & "," & " OpcijaID2=" & opcija2 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe2=" & dt.Rows(0)("Opcija2") & "," & " OpcijaID2=" & opcija2 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            End If
            If Selektovan = True Then
                ' Group 3 follows the same pattern, writing the group value and chosen option into
                ' the third pair of columns.
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe3=" & dt.Rows(0)("Opcija3") & "," & " OpcijaID3=" & opcija3 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe3=" & dt.Rows(0)("Opcija3") & "," & " OpcijaID3=" & opcija3 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            Else
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe3=" & dt.Rows(0)("Opcija3") & "," & " OpcijaID3=" & opcija3 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe3=" & dt.Rows(0)("Opcija3") & "," & " OpcijaID3=" & opcija3 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            End If

            If Selektovan = True Then
                ' Group 4 follows the same pattern, with a zero group again clearing both columns.
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe4=" & dt.Rows(0)("Opcija4") & "," & " OpcijaID4=" & opcija4 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe4=" & dt.Rows(0)("Opcija4") & "," & " OpcijaID4=" & opcija4 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            Else
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe4=" & dt.Rows(0)("Opcija4") & "," & " OpcijaID4=" & opcija4 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe4=" & dt.Rows(0)("Opcija4") & "," & " OpcijaID4=" & opcija4 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            End If

            If Selektovan = True Then
                ' Group 5 is the last pair written. After it, all five group and option column
                ' pairs reflect the article's current groups.
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe5=" & dt.Rows(0)("Opcija5") & "," & " OpcijaID5=" & opcija5 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe5=" & dt.Rows(0)("Opcija5") & "," & " OpcijaID5=" & opcija5 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            Else
                mySQL = "UPDATE Narudzbe SET OpcijaIDGrupe5=" & dt.Rows(0)("Opcija5") & "," & " OpcijaID5=" & opcija5 & " where ID=" & IDx
                mySQLCommand.CommandText = mySQL
                mySQLCommand.ExecuteNonQuery()
                If GetSetting(myEXEname, "Param", "NarudzbeCook", "0") = "1" Then
                    mySQL = "UPDATE NarudzbeCook SET OpcijaIDGrupe5=" & dt.Rows(0)("Opcija5") & "," & " OpcijaID5=" & opcija5 & " where ID=" & IDx
                    mySQLCommand.CommandText = mySQL
                    mySQLCommand.ExecuteNonQuery()
                End If
            End If
        End If

    End Sub

#End Region

End Class
