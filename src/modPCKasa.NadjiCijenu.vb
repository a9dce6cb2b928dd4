' Works out the selling price of one article for this till and returns it packed as a
' semicolon-separated string. It reads the price list first, then any current action, then the
' happy-hour schedules. Each stage overwrites the same locals: the price array, price kind, Rbr,
' discount and name. A later stage therefore wins unless a jump skips it. An action ends the
' search early unless mHHJaciOdAkcije is True, and the first matching schedule jumps past the rest
' to the manual happy-hour check. The MT and BrKase settings are read on every call and scope the
' price-list and schedule queries; the action query is scoped by MT only.
Partial Module modPCKasa

#Region "Cjenik"

    ''' <summary>
    ''' The result fields, in order, are: price; price kind (1 price list, 11 action, 0 happy hour);
    ''' Rbr (0, the schedule ID, or -1 for manual happy hour); percent discount; name; and the
    ''' open-price flag as True or False. Happy-hour schedules are not checked when Povrat,
    ''' Inventura or Narucivanje is True.
    ''' </summary>
    Public Function NadjiCijenu(IDArtikla As Long, Optional ByVal Povrat As Boolean = False, Optional ByVal Inventura As Boolean = False, Optional ByVal Narucivanje As Boolean = False) As String
        Dim Rbr As Integer
        ' Index 0 holds the working price. Indexes 1 to 5 keep MPC1 to MPC5 unchanged, so later
        ' stages can pick a base level by number.
        Dim Cijena(5) As Decimal
        Dim VrstaCijene As Integer
        Dim ImaAkciju As Boolean
        Dim tPopust As Decimal
        Dim tNaziv As String
        Dim tOtvorenaCijena As Boolean

        Rbr = 0
        VrstaCijene = 0
        tPopust = 0
        tNaziv = ""
        tOtvorenaCijena = False
        ImaAkciju = False
        Dim rs As DataTable = Nothing
        Dim rs1 As DataTable = Nothing
        ' Set only when a scheduled happy hour matches, and it then stops the manual happy-hour
        ' setting from overriding that result at label 10. It is separate from the module-level
        ' mHHJaciOdAkcije.
        Dim HHJaciOdAkcije As Boolean = False
        'cijena iz cjenika
        rs = SelectResult("Select * from Cjenik where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " AND IDArtikla=" & IDArtikla, False, Nothing)

        ' An article with no price-list row for this MT and till gets all-zero fields, so no
        ' action or happy hour can price it.
        If rs.Rows.Count = 0 Then
            Return "0;0;0;0;0;0"
        Else
            VrstaCijene = 1
            ' Both Cijena(0) and Cijena(1) start at MPC1. Cijena(0) may be replaced by an action,
            ' while Cijena(1) keeps the list price that percent happy hours fall back to.
            Cijena(0) = rs.Rows(0).Item("MPC1")
            Cijena(1) = rs.Rows(0).Item("MPC1")
            Cijena(2) = rs.Rows(0).Item("MPC2")
            Cijena(3) = rs.Rows(0).Item("MPC3")
            Cijena(4) = rs.Rows(0).Item("MPC4")
            Cijena(5) = rs.Rows(0).Item("MPC5")
            tOtvorenaCijena = rs.Rows(0).Item("OtvorenaCijena")
        End If

        'cijena iz akcije
        rs = SelectResult("Select MPC1, Naziv, PopustP from Artikli_Akcija where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " AND IDArtikla=" & IDArtikla & " and DatumOd <='" & Format(Date.Now, "yyyy-MM-dd HH:mm") & "' and DatumDo >= '" & Format(Date.Now, "yyyy-MM-dd HH:mm") & "' order by DatumOd DESC", False, Nothing)

        ' Only the action with the latest DatumOd among those whose window contains now is used. A
        ' percent action keeps the list price in Cijena(0) and reports the percent; otherwise the
        ' action's own MPC1 replaces the price. Both set kind 11.
        If rs.Rows.Count > 0 Then
            ImaAkciju = True
            tNaziv = rs.Rows(0).Item("Naziv")
            If rs.Rows(0).Item("PopustP") > 0 Then
                VrstaCijene = 11
                tPopust = rs.Rows(0).Item("PopustP")
            Else
                VrstaCijene = 11
                Cijena(0) = rs.Rows(0).Item("MPC1")
            End If
        End If

        ' With an action found and mHHJaciOdAkcije False, the action result is returned at once,
        ' skipping both scheduled and manual happy hour. When the flag is True, happy hour may
        ' override the action.
        If mHHJaciOdAkcije = False And ImaAkciju = True Then
            GoTo 20
        End If

        'cijena iz happy hour 
        Dim pass As Boolean = False
        If Povrat = False And Inventura = False And Narucivanje = False Then
            ' Rows come in DatumOrg order, and the loop stops at the first row that passes the day
            ' and time checks and has a header row, so the earliest DatumOrg wins.
            rs = SelectResult("Select HH.ID, Automatski,DaniUTjednu,PonSatOd,PonSatDo,UtoSatOd,UtoSatDo,SriSatOd,SriSatDo,CetSatOd,CetSatDo,PetSatOd,PetSatDo,SubSatOd,SubSatDo,NedSatOd,NedSatDo,PrikaziOstaleArtikle,DatumOrg from HH inner join HHStavke on HHStavke.ID = HH.ID where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa =" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Aktivan=1 and HHStavke.IDArtikla=" & IDArtikla & " and DatumOd <='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' and DatumDo >= '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' order by DatumOrg ", False, Nothing)


            For x As Integer = 0 To rs.Rows.Count - 1
                pass = False
                ' A DaniUTjednu of 0 makes the row never match.
                If rs.Rows(x).Item("DaniUTjednu") <> 0 Then
                    ' The day mask is read as a seven-character binary string, right to left from
                    ' Monday to Sunday: character 7 is Monday and character 1 is Sunday. For
                    ' example, a DecToBin result of "101" pads to "0000101", which enables Monday
                    ' and Wednesday.
                    Dim bindana As String = DecToBin(CStr(rs.Rows(x).Item("DaniUTjednu"))).PadLeft(7, "0"c)

                    If Date.Now.DayOfWeek = DayOfWeek.Monday And Mid(bindana, 7, 1) = "1" Then
                        ' Times compare as zero-padded HH:mm strings, which sort like clock times.
                        ' A From later than To means the window crosses midnight: with 22:00 to
                        ' 02:00, 23:30 and 01:00 pass and 12:00 fails. Equal From and To match
                        ' nothing.
                        If Format(rs.Rows(x).Item("PonSatOd"), "HH:mm") > Format(rs.Rows(x).Item("PonSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("PonSatOd"), "HH:mm") Or Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("PonSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        ElseIf Format(rs.Rows(x).Item("PonSatOd"), "HH:mm") < Format(rs.Rows(x).Item("PonSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("PonSatOd"), "HH:mm") And Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("PonSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        End If
                    ElseIf Date.Now.DayOfWeek = DayOfWeek.Tuesday And Mid(bindana, 6, 1) = "1" Then
                        If Format(rs.Rows(x).Item("UtoSatOd"), "HH:mm") > Format(rs.Rows(x).Item("UtoSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("UtoSatOd"), "HH:mm") Or Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("UtoSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        ElseIf Format(rs.Rows(x).Item("UtoSatOd"), "HH:mm") < Format(rs.Rows(x).Item("UtoSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("UtoSatOd"), "HH:mm") And Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("UtoSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        End If
                    ElseIf Date.Now.DayOfWeek = DayOfWeek.Wednesday And Mid(bindana, 5, 1) = "1" Then
                        If Format(rs.Rows(x).Item("SriSatOd"), "HH:mm") > Format(rs.Rows(x).Item("SriSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("SriSatOd"), "HH:mm") Or Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("SriSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        ElseIf Format(rs.Rows(x).Item("SriSatOd"), "HH:mm") < Format(rs.Rows(x).Item("SriSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("SriSatOd"), "HH:mm") And Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("SriSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        End If
                    ElseIf Date.Now.DayOfWeek = DayOfWeek.Thursday And Mid(bindana, 4, 1) = "1" Then
                        If Format(rs.Rows(x).Item("CetSatOd"), "HH:mm") > Format(rs.Rows(x).Item("CetSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("CetSatOd"), "HH:mm") Or Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("CetSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        ElseIf Format(rs.Rows(x).Item("CetSatOd"), "HH:mm") < Format(rs.Rows(x).Item("CetSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("CetSatOd"), "HH:mm") And Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("CetSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        End If
                    ElseIf Date.Now.DayOfWeek = DayOfWeek.Friday And Mid(bindana, 3, 1) = "1" Then
                        If Format(rs.Rows(x).Item("PetSatOd"), "HH:mm") > Format(rs.Rows(x).Item("PetSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("PetSatOd"), "HH:mm") Or Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("PetSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        ElseIf Format(rs.Rows(x).Item("PetSatOd"), "HH:mm") < Format(rs.Rows(x).Item("PetSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("PetSatOd"), "HH:mm") And Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("PetSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        End If
                    ElseIf Date.Now.DayOfWeek = DayOfWeek.Saturday And Mid(bindana, 2, 1) = "1" Then
                        If Format(rs.Rows(x).Item("SubSatOd"), "HH:mm") > Format(rs.Rows(x).Item("SubSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("SubSatOd"), "HH:mm") Or Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("SubSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        ElseIf Format(rs.Rows(x).Item("SubSatOd"), "HH:mm") < Format(rs.Rows(x).Item("SubSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("SubSatOd"), "HH:mm") And Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("SubSatDo"), "HH:mm") Then
                                pass = True
                            End If
                        End If
                    ElseIf Date.Now.DayOfWeek = DayOfWeek.Sunday And Mid(bindana, 1, 1) = "1" Then
                        ' Sunday reads the first, leftmost mask character.
                        If Format(rs.Rows(x).Item("NedSatOd"), "HH:mm") > Format(rs.Rows(x).Item("NedSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("NedSatOd"), "HH:mm") Or Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("NedSatDo"), "HH:mm") Then
                                pass = True
                            Else
                            End If
                        ElseIf Format(rs.Rows(x).Item("NedSatOd"), "HH:mm") < Format(rs.Rows(x).Item("NedSatDo"), "HH:mm") Then
                            If Format(Date.Now, "HH:mm") >= Format(rs.Rows(x).Item("NedSatOd"), "HH:mm") And Format(Date.Now, "HH:mm") <= Format(rs.Rows(x).Item("NedSatDo"), "HH:mm") Then
                                pass = True
                            Else
                            End If
                        End If
                    Else
                    End If
                    If pass = True Then

                        ' The schedule's header row supplies the name, the pricing mode Vrsta, and
                        ' either a price level or a percent.
                        rs1 = SelectResult("Select HHGlava.ID,Naziv,Vrsta,Postotak,VrstaCijene from HHGlava INNER JOIN HHStavke on HHGlava.ID=HHStavke.ID WHERE HHGlava.ID=" & rs.Rows(x).Item("ID") & " and HHStavke.IDArtikla=" & IDArtikla, False, Nothing)

                        If rs1.Rows.Count = 0 Then
                            ' With no header row, only the last schedule row with
                            ' PrikaziOstaleArtikle False zeroes price and discount. The loop then
                            ' ends, and the manual happy hour at label 10 can still replace the
                            ' price.
                            If x = rs.Rows.Count - 1 And rs.Rows(x).Item("PrikaziOstaleArtikle") = False Then
                                Cijena(0) = 0
                                tPopust = 0
                            Else
                            End If
                        Else
                            ' A matching schedule replaces any action result: kind becomes 0 and
                            ' Rbr becomes the schedule ID.
                            HHJaciOdAkcije = True
                            VrstaCijene = 0
                            Rbr = rs.Rows(x).Item("ID")
                            tNaziv = rs1.Rows(0).Item("Naziv")
                            ' Vrsta 0 picks a list price level by the header's VrstaCijene, with
                            ' no discount; for example, 3 takes MPC3. Any other Vrsta resets to
                            ' the list MPC1, not an action price, and reports Postotak as the
                            ' discount.
                            If rs1.Rows(0).Item("Vrsta") = 0 Then
                                Cijena(0) = Cijena(rs1.Rows(0).Item("VrstaCijene"))
                                tPopust = 0
                            Else
                                Cijena(0) = Cijena(1)
                                tPopust = rs1.Rows(0).Item("Postotak")
                            End If

                            ' Skips the remaining schedules. Label 10 then does nothing, because
                            ' HHJaciOdAkcije is now True.
                            GoTo 10
                        End If
                    End If
                Else
                End If
            Next
        End If

10:     If GetSetting(myEXEname, "Param", "HappyHour", "0") = "1" And HHJaciOdAkcije = False And GetSetting(myEXEname, "Param", "HappyHourAuto", "0") = "0" Then

            ' Manual happy hour runs only when HappyHour is "1", HappyHourAuto is "0" and no
            ' schedule matched. It also overrides an action price when mHHJaciOdAkcije let the
            ' code reach here.
            Rbr = -1
            tNaziv = "Happy hour"
            VrstaCijene = 0
            ' HappyHourCijena selects a price level, and if that level is 0 the list MPC1 is used
            ' instead. With HappyHourCijena "3": MPC3 of 0 gives MPC1, and MPC3 of 4.50 gives
            ' 4.50. A setting of "0" indexes Cijena(0), the current working price.
            Cijena(0) = Cijena(IIf(Cijena(GetSetting(myEXEname, "Param", "HappyHourCijena", "0")) = 0, 1, GetSetting(myEXEname, "Param", "HappyHourCijena", "0")))
            tPopust = 0
        End If

20:     Return Cijena(0) & ";" & VrstaCijene & ";" & Rbr & ";" & tPopust & ";" & tNaziv & ";" & tOtvorenaCijena.ToString
    End Function

#End Region ' Cjenik

End Module
