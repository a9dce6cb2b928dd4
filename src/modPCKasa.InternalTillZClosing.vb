' Closes the internal register: each receipt in the RacuniG working tables for the MT and
' BrKaseInt settings gets a final number, is copied into the MPR archive tables under one new Z
' close number, and is then deleted from the working tables. A close report is printed afterwards
' unless the run is silent. Z_ObračunInterneBlagajne runs two guarded passes. The first writes
' IDOrg and Z onto each unnumbered header. The second reads totals, may pass per-close sales
' totals to SrediKP, and moves the data inside one transaction on the shared myConnection and
' mTransaction. The copy must follow the numbering, because every archive row takes its key from
' RacuniG.IDOrg.
Imports SmartPOS.PosFunctions
Imports System.Net.Mail
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports SmartPOS.FiskalHR
Imports System.Web.Script.Serialization
Imports System.CodeDom.Compiler
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Tring.Fiscal.Driver
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Deployment.Application
Imports System.Net.NetworkInformation
Imports Gma.QrCodeNet.Encoding
Partial Module modPCKasa
#Region "FUNKCIJE"
    Public Sub Z_ObračunInterneBlagajne(Optional tihi_obracun As Boolean = False)
        ' sqlCom is bound to myConnection and to the mTransaction current at entry, and every
        ' statement reuses it by swapping CommandText. The close pass reassigns its Transaction
        ' once the new transaction opens.
        Dim rs As DataTable = Nothing, ts As DateTime, nextID As Long = 0, sQuery As String = "", sqlCom As New SqlCommand(sQuery, myConnection, mTransaction)
        Dim minID As Long = 0, maxID As Long = 0, maxZ As Int32 = 0, maxRB As Long = 0, UkZBO_P As Decimal = 0, UkZBO_R As Decimal = 0

        ' Shows the busy panel and lets the UI process pending events before the long database
        ' work starts.
        ts = DatumZBO() : poruka_radim(False, "", "") : My.Application.DoEvents()
        'Prije svega reorganizacija glave i stavki ako je BrKaseInt vise blagajni malo stavljeno
        Try
            ' Only rows still without a final number (IDOrg=0) are numbered. Any error in this
            ' pass ends the close before anything is moved.
            rs = SelectResult("Select  * from RacuniG where mt=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKaseInt", "0") & " and IDOrg=0", False, Nothing)
            If rs.Rows.Count > 0 Then
                For r As Integer = 0 To rs.Rows.Count - 1
                    ' Zdn is the value Zadnji_ZE returns for this row's own MT, Kasa and Godina,
                    ' plus one. It is both the Z written back to the row and a digit group of the
                    ' new number.
                    Dim Zdn As Long = Zadnji_ZE(rs.Rows(r)("MT"), rs.Rows(r)("Kasa"), rs.Rows(r)("Godina")) + 1
                    ' Concatenates five digit groups: the last three characters of MT padded to 3,
                    ' the third and fourth characters of Godina, Kasa padded to 3, Zdn padded to
                    ' 3, and the last seven characters of BrRacuna padded to 7. That is 18 digits
                    ' when each group fits, which stays within Long. For MT 12, Kasa 5, Zdn 8 and
                    ' BrRacuna 123, the groups read 012, the two year digits, 005, 008 and
                    ' 0000123.
                    Dim noviBR As Long = CLng(Right(rs.Rows(r)("MT"), 3).ToString.PadLeft(3, "0") & Mid(rs.Rows(r)("Godina").ToString, 3, 2).ToString.PadLeft(2, "0") & rs.Rows(r)("Kasa").ToString.PadLeft(3, "0") & Zdn.ToString.PadLeft(3, "0") & Right(rs.Rows(r)("BrRacuna"), 7).ToString.PadLeft(7, "0"))
                    ' IDOrg later becomes the MprGlava ID and the ID in every copied child table.
                    ' This Z is what groups the SrediKP totals further down.
                    sQuery = " UPDATE RacuniG SET IDOrg=" & noviBR & ", Z=" & Zdn & " where ID=" & rs.Rows(r)("ID")
                    sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
                Next
            End If
        Catch ex As Exception
            ' A numbering failure ends the close before totals are read or rows are moved. The
            ' busy panel is closed first, and a silent run ends without any message.
            poruka_radim(True, "", "")
            If Not tihi_obracun Then moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU_INTERNE & vbCrLf & My.Resources.INTERNU_BLAGAJNU_NIJE_MOGUĆE_Z & vbCrLf & ex.Message, My.Resources.GREŠKA_ZAKLJUČENJA0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try

        Try
            'Vraca Min(ID) iz RacuniG interne blagajne
            rs = SelectResult("SELECT MIN(ID) AS Min FROM RacuniG  WHERE (MT = " & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & ") AND (Kasa = " & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")", False, Nothing)
            ' MIN over an empty register yields DBNull, which is mapped to 0. minID serves only as
            ' the nothing-to-close test after the transaction opens.
            If IsDBNull(rs.Rows(0)!Min) Then minID = 0 Else minID = rs.Rows(0)!Min
            'Vraca Max(ID) iz MPRGlava  
            rs = SelectResult("SELECT MAX(ID) AS Max FROM MprGlava ", False, Nothing)
            If IsDBNull(rs.Rows(0)!Max) Then maxID = 0 Else maxID = rs.Rows(0)!Max
            'Vraca Max(Z) iz MPRGlava  
            rs = SelectResult("SELECT MAX(Z) AS Max FROM MprGlava  WHERE MT = " & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa = " & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & " and godina=" & Year(DatumZBO()), False, Nothing)
            ' maxZ is the highest close number already archived for this MT, register and the year
            ' of DatumZBO, or 0 when there is none. maxZ + 1 is the number of this close, used for
            ' every copied header, the Z log and the printed report.
            If IsDBNull(rs.Rows(0)!Max) Then maxZ = 0 Else maxZ = rs.Rows(0)!Max
            'Vraca Max(RB) iz Knjigapopisa,kada je godina promijenjena(30.ak iz 29)
            rs = SelectResult("SELECT Max(RB) as Max from Knjigapopisa where godina=" & Year(DatumZBO()) & " and MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")), False, Nothing)
            If IsDBNull(rs.Rows(0)!Max) Then maxRB = 0 Else maxRB = rs.Rows(0)!Max

            'Vraca ukupan prodajni iznos svih artikala iz MPRStavki
            rs = SelectResult("Select sum(Iznos) as Uk from RacuniS where id in (SELECT ID from RacuniG where (MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & ") AND (Kasa = " & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & "))", False, Nothing)
            ' UkZBO_P sums Iznos over every line of this register's receipts. A zero total skips
            ' all SrediKP postings, so an empty register or one with zero sales writes no entries.
            If IsDBNull(rs.Rows(0)!Uk) Then UkZBO_P = 0 Else UkZBO_P = rs.Rows(0)!Uk
            ''------------------------------------------------------------------------------------------
            'Vraca ukupan prodajni iznos svih narucivanja iz MPRStavki
            rs = SelectResult("Select sum(Iznos) as Uk from RacuniS where ( Vrsta=9 or Vrsta=96 ) and id in (SELECT ID from RacuniG where (MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & ") AND (Kasa = " & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & "))", False, Nothing)
            If IsDBNull(rs.Rows(0)!Uk) Then UkZBO_R = 0 Else UkZBO_R = rs.Rows(0)!Uk
            ''------------------------------------------------------------------------------------------

            If GetSetting(myEXEname, "Param", "NeStavljajUKnjiguPopisa", "0") = "0" Then
                'Kasa preskace knjigu popisa dok se ne resetira Rb rucno 
                If UkZBO_P <> 0 Then
                    ' Groups Vrsta 9 or 96 lines by year, ZBO, register, Z and day; style 104
                    ' renders the day as dd.mm.yyyy text. Uk is gross quantity times MPC and
                    ' Popust is the line discounts. PopustG is the header percentage applied to
                    ' the amount left after line discounts: Uk 100, Popust 10 and a header Popust
                    ' of 5 give PopustG = (100 - 10) * 5 / 100 = 4.5.
                    rs = SelectResult("Select ZBO, kasa, z, CONVERT(varchar(10), RacuniG.Datum, 104) as Datum,Godina,sum(Kolicina*MPC) as Uk, sum(kolicina*MPC*RacuniS.Popust/100)as Popust, sum(((Kolicina*MPC)-(Kolicina*MPC*RacuniS.Popust/100))*RacuniG.Popust)/100 as PopustG from RacuniG INNER JOIN RacuniS ON RacuniG.ID=RacuniS.ID where (RacuniS.Vrsta=9 or RacuniS.Vrsta=96) and mt=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKaseInt", "0") & " group by Godina,ZBO,kasa,z,CONVERT(varchar(10), RacuniG.Datum, 104) order by Godina,ZBO,Z", False, Nothing)
                    For r As Integer = 0 To rs.Rows.Count - 1
                        ' Passes code 7 with the net amount Uk - Popust - PopustG, which is 85.5
                        ' in the example. The document number is Z * 1000000 + Kasa, so Z 4 on
                        ' register 5 gives 4000005.
                        SrediKP(0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")), Year(rs.Rows(r)!Datum), rs.Rows(r)!Datum, rs.Rows(r)!Kasa, 7, (rs.Rows(r)!Z * 1000000) + rs.Rows(r)!Kasa, 0, rs.Rows(r)!Uk - rs.Rows(r)!Popust - rs.Rows(r)!PopustG)
                        ' The discount entry is written when the line or header discount is
                        ' positive, and it carries both discounts.
                        If rs.Rows(r)!Popust > 0 Or rs.Rows(r)!PopustG > 0 Then
                            ' Code 8 reuses the same document number. It passes the combined
                            ' discount negated, -14.5 in the example, where code 7 passes 0, and 0
                            ' where code 7 passed the net amount.
                            SrediKP(0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")), Year(rs.Rows(r)!Datum), rs.Rows(r)!Datum, rs.Rows(r)!Kasa, 8, (rs.Rows(r)!Z * 1000000) + rs.Rows(r)!Kasa, -(rs.Rows(r)!Popust + rs.Rows(r)!PopustG), 0)    'Oboje popusti
                        End If
                    Next
                End If
            End If

            rs = SelectResult(" select IDSastojka as IDArtikla, SUM(Kolicina*Normativ) as Uk from RacuniG INNER JOIN  RacuniN on RacuniG.ID=RacuniN.ID where MT = " & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " And Kasa = " & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & " group by IDSastojka  union all  select IDArtikla, SUM(Kolicina) as Uk from RacuniG  INNER JOIN  RacuniS on RacuniG.ID= RacuniS.ID  inner join Artikli on Artikli.ID = RacuniS.IDArtikla  where MT = " & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " And Kasa = " & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & " and ( Artikli.Vrsta = 9 or Artikli.Vrsta = 96)  group by IDArtikla  order by IDArtikla", False, Nothing)

            'inA kasa flow ok

            'Zakljucenje transakcije
            mTransaction = myConnection.BeginTransaction : sqlCom.Transaction = mTransaction

            ' The transaction is opened before this check. With no receipts (minID 0), it is
            ' disposed without a commit, and the close ends without writing a log or printing a
            ' report.
            If minID = 0 Then
                mTransaction.Dispose() : poruka_radim(True, "", "") : Exit Sub
            End If
            ' IDENTITY_INSERT lets the header copy keep IDOrg as the MprGlava ID instead of a
            ' generated value, which the child copies depend on; it is switched off again in the
            ' same batch. Every copied header receives Z = maxZ + 1, replacing the per-row Z
            ' written in the numbering pass.
            sQuery = "SET IDENTITY_INSERT MprGlava ON; " & _
            " INSERT INTO MPRGLAVA (ID,Godina,MT,Kasa,Z,BrRacuna,Datum,Sat,DatumRacuna,Operater,Konobar,Kupac,BrojR1,Popust,Stol,Vrstareprez,Loyalty,VrstaCijene,ZBO,Fakturirano,BrojFakture,DatumFakture,UserFakture,Napomena,Tekst,Dostava,Dostavljac,BezPoreza,Tecaj,DrugaValuta,Smjena,KonobarZakljucen,Storno,TipGosta,Sank,StornoVezaID,ZKI,JIR,ParagonBrRacun,NazivStola,USusPDV,IDPoziva,PDVOslID,Orderman,IDNovcanika,Kupac2,IDOperStorno,RazlogStorna,PDV2Dostava,PrepaidStatus,PrepaidKartica,PrepaidIDPartnera,PrepaidPravniSub) " & _
            " SELECT IDOrg,Godina,MT,Kasa," & maxZ + 1 & ",BrRacuna,Datum,Sat,DatumRacuna,Operater,Konobar,Kupac,BrojR1,Popust,Stol,Vrstareprez,Loyalty,VrstaCijene,ZBO,Fakturirano,BrojFakture,DatumFakture,UserFakture,Napomena,Tekst,Dostava,Dostavljac,BezPoreza,Tecaj,DrugaValuta,Smjena,KonobarZakljucen,Storno,TipGosta,Sank,StornoVezaID,ZKI,JIR,ParagonBrRacun,NazivStola,USusPDV,IDPoziva,PDVOslID,Orderman,IDNovcanika,Kupac2,IDOperStorno,RazlogStorna,PDV2Dostava,PrepaidStatus,PrepaidKartica,PrepaidIDPartnera,PrepaidPravniSub " & _
            " FROM RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & "; " & _
            " SET IDENTITY_INSERT MprGlava OFF"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            ' Each child copy joins back to RacuniG to swap the working ID for IDOrg. These
            ' inserts must therefore run while the RacuniG headers still exist.
            sQuery = "INSERT INTO MPRPOREZI (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena) " & _
            " SELECT IDOrg,Brstavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza,Neoporezivo,NeoporNapomena from  RacuniPorezi inner join RacuniG on RacuniPorezi.ID=RacuniG.ID where RacuniG.MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND RacuniG.Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "INSERT INTO MPRPlacanja (ID,IDPlacanja,Iznos,Datum,Sifra,BrojKartice,BrojPotvrde,BrojOdobrenja,BrojRata,Odgoda) " & _
            " SELECT RacuniG.IDOrg,RacuniP.IDPlacanja,RacuniP.Iznos,RacuniP.Datum,RacuniP.Sifra,RacuniP.BrojKartice,RacuniP.BrojPotvrde,RacuniP.BrojOdobrenja,RacuniP.BrojRata,RacuniP.Odgoda from  RacuniP inner join RacuniG on RacuniP.ID=RacuniG.ID where RacuniG.MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND RacuniG.Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "INSERT INTO MprNorm (ID,BrStavke,Kolicina,IDArtikla,IDSastojka,Normativ,NC) " & _
            " SELECT RacuniG.IDOrg,RacuniN.BrStavke,RacuniN.Kolicina,RacuniN.IDArtikla,RacuniN.IDSastojka,RacuniN.Normativ,RacuniN.NC from  RacuniN inner join RacuniG on RacuniN.ID=RacuniG.ID where RacuniG.MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND RacuniG.Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "INSERT INTO MPRStavke (ID,BrStavke,IDArtikla,Vrsta,Kolicina,NC,MPC,Popust,Ambalaza,NazivArtikla,Iznos,Napomena,VrstaCijene,NazivAkcije,ID_HH,Opis1,Opis2,Opis3,Opis4,Opis5,UkIznos,PDVStopa,PPStopa,IDOper,BrStavkeVeza,MalaPorcija,IDArtikla22,Kolicina22,Naziv22,MPC22) " & _
            " SELECT RacuniG.IDOrg,RacuniS.BrStavke,RacuniS.IDArtikla,RacuniS.Vrsta,RacuniS.Kolicina,RacuniS.NC,RacuniS.MPC, " & _
            " RacuniS.Popust,RacuniS.Ambalaza,RacuniS.NazivArtikla,RacuniS.Iznos,RacuniS.Napomena,RacuniS.VrstaCijene,RacuniS.NazivAkcije,RacuniS.ID_HH,RacuniS.Opis1,RacuniS.Opis2,RacuniS.Opis3,RacuniS.Opis4,RacuniS.Opis5,RacuniS.UkIznos,RacuniS.PDVStopa,RacuniS.PPStopa,RacuniS.IDOper,RacuniS.BrStavkeVeza,RacuniS.MalaPorcija,IDArtikla22,Kolicina22,Naziv22,MPC22 from  RacuniS inner join RacuniG on RacuniS.ID=RacuniG.ID" & _
            " where RacuniG.MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND RacuniG.Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "INSERT INTO MPRMenu (ID,BrStavke,RBMenu,MenuGrupa,IDMenu,IDArtikla,Kolicina,PDVID,PPID) " & _
            " SELECT RacuniG.IDOrg,RacuniMenu.BrStavke,RacuniMenu.RBMenu,RacuniMenu.MenuGrupa,RacuniMenu.IDMenu, " & _
            " RacuniMenu.IDArtikla,RacuniMenu.Kolicina,RacuniMenu.PDVID,RacuniMenu.PPID from  RacuniMenu inner join RacuniG on RacuniMenu.ID=RacuniG.ID where RacuniG.MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND RacuniG.Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "INSERT INTO MPRIdent (ID,BrStavke,IDArtikla,IDGrupe,NazivGrupe,IdentID,NazivIdent) " & _
            " SELECT RacuniG.IDOrg, RacuniIdent.BrStavke, RacuniIdent.IDArtikla, RacuniIdent.IDGrupe, RacuniIdent.NazivGrupe, " & _
            " RacuniIdent.IdentID, RacuniIdent.NazivIdent from  RacuniIdent inner join RacuniG on RacuniIdent.ID=RacuniG.ID where RacuniG.MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND RacuniG.Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            ' RacuniK links to its header through IDRacuna rather than ID. Its filter uses the
            ' setting text as read, without the numeric conversion applied in the other
            ' statements.
            sQuery = "INSERT INTO MPRK (IDRacuna,IDOper,Vrijeme) " & _
            "Select RacuniG.IDOrg,Racunik.IDOper,Racunik.Vrijeme from RacuniK inner join RacuniG on RacuniG.ID=RacuniK.IDRacuna where racunig.MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and racunig.Kasa=" & GetSetting(myEXEname, "Param", "BrKaseInt", "0")
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()

            ' Children are deleted first because each delete finds its rows through a subquery on
            ' RacuniG. Removing RacuniG earlier would leave the child rows unmatched and in place.
            sQuery = "DELETE FROM RacuniK where IDRacuna IN (select ID from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "DELETE FROM RacuniS where ID IN (select ID from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "DELETE FROM RacuniP where ID IN (select ID from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "DELETE FROM RacuniPorezi where ID IN (select ID from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "DELETE FROM RacuniN where ID IN (select ID from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "DELETE FROM RacuniMenu where ID IN (select ID from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            sQuery = "DELETE FROM RacuniIdent where ID IN (select ID from RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")) & ")"
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()
            ' Headers go last, which empties the internal register's working tables. Every
            ' statement from the header copy to here commits or rolls back together.
            sQuery = "DELETE FROM RacuniG where MT=" & 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & " AND Kasa=" & 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            sqlCom.CommandText = sQuery : sqlCom.ExecuteNonQuery()

            ''' OVDJE TRANSAKCIJA SPREMI
            mTransaction.Commit() : mTransaction = Nothing
            ' The Z log is written after the commit, outside the transaction, using the year from
            ' ZBO_Datum for this MT and the close number maxZ + 1. If it throws, the archived data
            ' stays committed and the error goes to the handler below.
            Spremi_Z_Log(Year(ZBO_Datum(0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")))), 0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")), 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")), maxZ + 1, 0)

            ' A silent close stops after the log: it closes the busy panel and prints nothing.
            If tihi_obracun = True Then poruka_radim(True, "", "") : Exit Sub

            ' With IspisRacunaA4 set to 1, the report goes through IspisObracunaA4, with DatumZBO
            ' as both start and end. Otherwise ObracunKase prints the report for close maxZ + 1.
            ' BezIspisaObracuna set to 1 suppresses either path.
            If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                'Isprintaj blagajnu
                If GetSetting(myEXEname, "Param", "BezIspisaObracuna", "0") = "0" Then modPOSIspisi.IspisObracunaA4(GetSetting(myEXEname, "Param", "MT", "0"), GetSetting(myEXEname, "Param", "BrKaseInt", "0"), 3, DatumZBO(), DatumZBO())
            Else
                If GetSetting(myEXEname, "Param", "BezIspisaObracuna", "0") = "0" Then
                    ' When PrinterObracun names a printer, it is selected only around the
                    ' ObracunKase call, and the same name is passed to that call.
                    If GetSetting(myEXEname, "Param", "PrinterObracun", "") <> "" Then modPOSIspisi.PostaviPrinterZaObracun(GetSetting(myEXEname, "Param", "PrinterObracun", ""))
                    modPCKasa.ObracunKase(0 + CDbl(GetSetting(myEXEname, "Param", "MT", "0")), 0 + CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")), maxZ + 1, "01011000", "01011000", False, Year(DatumZBO), False, False, GetSetting(myEXEname, "Param", "PrinterObracun", ""), False, False)
                    ' Restores the receipt printer only when a separate report printer was
                    ' selected above.
                    If GetSetting(myEXEname, "Param", "PrinterObracun", "") <> "" Then modPOSIspisi.PostaviPrinterZaRacune()
                End If
            End If

        Catch ex As Exception
            ' Rollback sits in its own Try with an empty Catch. This lets the handler reach the
            ' message when there is nothing to roll back, such as a failure after the commit when
            ' mTransaction is already Nothing.
            Try : poruka_radim(True, "", "") : mTransaction.Rollback() : mTransaction = Nothing : Catch : End Try
            ' Closes the busy panel a second time if a pnl_radim form is still open after the
            ' first call.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
            If Not tihi_obracun Then moj_msgbox(My.Resources.GREŠKA_PRI_ZAKLJUČENJU_INTERNE & vbCrLf & My.Resources.INTERNU_BLAGAJNU_NIJE_MOGUĆE_Z & vbCrLf & ex.Message, My.Resources.GREŠKA_ZAKLJUČENJA0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region
End Module
