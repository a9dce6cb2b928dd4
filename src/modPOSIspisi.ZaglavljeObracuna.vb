' Builds the heading printed at the top of a cash-register settlement report. When the registry
' setting RacuniRAWIspis is "0", the work goes to the Windows-printing variant and the caller gets
' an empty string. Otherwise the heading comes back as raw text: a centred title, an optional
' date-range line, and a rule of "=" characters as wide as the printer line. The report kind and
' the Drzava setting together choose the title resource. Callers must therefore handle an empty
' result in Windows mode.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Drawing.Printing
Imports QRCode.QRCodeEncoder
Imports System.Data.OracleClient
Imports SmartPOS.modPOSIspisi

Partial Module modPOSIspisi

	''' <summary>
	''' VrstaObračuna values 0 to 3 each select a title, and ObracunSmjene matters only for 0. Any
	''' other value produces no title, so the result is just the "=" rule and a line feed.
	''' </summary>
	Function ZaglavljeObračuna(ByVal VrstaObračuna As Integer, ByVal DatumOd As String, ByVal DatumDo As String, ByVal ObracunSmjene As Boolean) As String
		Dim ss As String
		' The setting defaults to "1", so raw text output is used unless "0" has been stored under
		' myEXEname.
		If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
			ZaglavljeObračunaWIN(VrstaObračuna, DatumOd, DatumDo, ObracunSmjene)
			Return ""
		Else


			ss = ""
			If VrstaObračuna = 0 Then
				If ObracunSmjene = False Then
					' Drzava "2" switches every title to its alternative resource wording. The
					' default "0", or any other value, keeps the standard wording.
					If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
						ss = POS_Sredina(My.Resources.MEĐUZAKLJUČEK_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
					Else
						ss = POS_Sredina(My.Resources.MEĐUOBRAČUN_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
					End If
				Else
					If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
						ss = POS_Sredina(My.Resources.ZAKLJUČEK_SMJENE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
					Else
						ss = POS_Sredina(My.Resources.OBRAČUN_SMJENE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
					End If
				End If
			ElseIf VrstaObračuna = 1 Then
				If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
					ss = POS_Sredina(My.Resources.ZAKLJUČEK_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
				Else
					ss = POS_Sredina(My.Resources.ZAKLJUČENJE_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
				End If
			ElseIf VrstaObračuna = 2 Then
				If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
					ss = POS_Sredina(My.Resources.PERIODIČNI_ZAKLJUČEK_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False) + vbLf
				Else
					ss = POS_Sredina(My.Resources.PERIODIČNI_OBRAČUN_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False) + vbLf
				End If
				' Only kind 2 adds this second line. DatumOd and DatumDo are inserted exactly as
				' passed, with no date formatting, between the OD0 and _DO0 resource strings.
				ss = ss + POS_Sredina(My.Resources.OD0 + DatumOd + My.Resources._DO0 + DatumDo, False, myPrinter.ZnakovaUredu, False, False) + vbLf
			ElseIf VrstaObračuna = 3 Then
				If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
					ss = POS_Sredina(My.Resources.ZAKLJUČEK_UPORABNIK, False, myPrinter.ZnakovaUredu, False, False) & vbLf
				Else
					ss = POS_Sredina(My.Resources.OBRAČUN_KONOBARA, False, myPrinter.ZnakovaUredu, False, False) & vbLf
				End If
			End If

			' This appends one "=" per printer character, so a 42-character printer gets 42 of
			' them. If ZnakovaUredu is zero or negative, the loop body never runs and only the
			' line feed follows.
			For c As Integer = 1 To myPrinter.ZnakovaUredu
				ss = ss + "="
			Next

			ss = ss + vbLf
			Return ss
		End If
	End Function
	''' <summary>
	''' This follows the same title selection by kind and Drzava as the raw path, but without line
	''' feeds. It then calls POSCrtaWIN(True).
	''' </summary>
	Private Sub ZaglavljeObračunaWIN(ByVal VrstaObračuna As Integer, ByVal DatumOd As String, ByVal DatumDo As String, ByVal ObracunSmjene As Boolean)
		Dim ss As String
		ss = ""
		If VrstaObračuna = 0 Then
			If ObracunSmjene = False Then
				If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
					ss = POS_Sredina(My.Resources.MEĐUZAKLJUČEK_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False)
				Else
					ss = POS_Sredina(My.Resources.MEĐUOBRAČUN_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False)
				End If
			Else
				If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
					ss = POS_Sredina(My.Resources.ZAKLJUČEK_SMJENE, False, myPrinter.ZnakovaUredu, False, False)
				Else
					ss = POS_Sredina(My.Resources.OBRAČUN_SMJENE, False, myPrinter.ZnakovaUredu, False, False)
				End If
			End If
		ElseIf VrstaObračuna = 1 Then
			If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
				ss = POS_Sredina(My.Resources.ZAKLJUČEK_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False)
			Else
				ss = POS_Sredina(My.Resources.ZAKLJUČENJE_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False)
			End If
		ElseIf VrstaObračuna = 2 Then
			If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
				ss = POS_Sredina(My.Resources.PERIODIČNI_ZAKLJUČEK_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False)
			Else
				ss = POS_Sredina(My.Resources.PERIODIČNI_OBRAČUN_BLAGAJNE, False, myPrinter.ZnakovaUredu, False, False)
			End If
			ss = POS_Sredina(My.Resources.OD0 + DatumOd + My.Resources._DO0 + DatumDo, False, myPrinter.ZnakovaUredu, False, False)
		ElseIf VrstaObračuna = 3 Then
			If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
				ss = POS_Sredina(My.Resources.ZAKLJUČEK_UPORABNIK, False, myPrinter.ZnakovaUredu, False, False)
			Else
				ss = POS_Sredina(My.Resources.OBRAČUN_KONOBARA, False, myPrinter.ZnakovaUredu, False, False)
			End If
		End If
		' This is reached for every report kind, including values outside 0 to 3.
		POSCrtaWIN(True)
	End Sub


End Module
