' Handles the btnVirman click on the selected receipt. It runs a chain of guards in order: a
' selected row, a nonzero amount, the MTZatvoreno check, a fiscal date from DatumZBO, the user ID,
' the storno link, a permission, the prepaid status and the MultiPlusCard payments. The first
' failing guard exits the handler, usually after a message. In fiscal-register mode, some printer
' settings hand the work to their own dialog or routine instead. Only when every check passes and
' the user confirms is Virman called.
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Threading.Thread
Imports SmartFiskalSLO

Partial Public Class frmMojiRacuni_1024
	Inherits System.Windows.Forms.Form

	Private Sub btnVirman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVirman.Click
		If (dgvGlave.RowCount = 0) Or (dgvGlave.SelectedRows.Count = 0) Then
			moj_msgbox(My.Resources.ODABERITE_RAČUN, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
			Exit Sub
		End If
		If dgvGlave.SelectedRows(0).Cells("Iznos").Value = 0 Then
			moj_msgbox(My.Resources.IZNOS_RAČUNA_JE_NULA, My.Resources.NAPOMENA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
			Exit Sub
		End If

		' The MT number comes from the saved "Param" settings and falls back to "1" when none is
		' stored.
		If MTZatvoreno(CLng(GetSetting(myEXEname, "Param", "MT", "1"))) Then
			moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf & My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
			Exit Sub
		End If
		' DateSerial(2000, 1, 1) serves as a marker value, so if DatumZBO returns exactly that
		' date the handler stops.
		Dim fdt As Date = DateSerial(2000, 1, 1)
		fdt = DatumZBO()
		If fdt = DateSerial(2000, 1, 1) Then
			moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
			Exit Sub
		End If
		' This ID ends the handler without showing any message.
		If myID = 99999999 Then Exit Sub
		Dim dt As DataTable = Nothing
		dt = SelectResult("Select StornoVezaID from RacuniG where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
		' Any nonzero StornoVezaID on the selected receipt blocks the change.
		If dt.Rows(0).Item("StornoVezaID") <> 0 Then
			moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_STORNIRAN, My.Resources.STORNO, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
			Exit Sub
		End If
		' NacinRada "0" needs permission 216; every other value needs 236.
		If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
			If Not DozvolaOK(216, myID, True) Then
				Exit Sub
			End If
		Else
			If Not DozvolaOK(236, myID, True) Then
				Exit Sub
			End If
		End If

		If dgvGlave.SelectedRows.Count = 0 Then
			Poruka(My.Resources.ODABERITE_RAČUN0)
			Exit Sub
		End If

		dt = SelectResult("Select PrepaidStatus from RacuniG where ID=" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
		If dt.Rows(0).Item("PrepaidStatus") <> 0 Then
			moj_msgbox(My.Resources.ODABRANI_RAČUN_JE_NAPLAĆEN_PRE & vbCrLf & vbCrLf & My.Resources.RAČUN_NE_MOŽETE_MIJENJATI, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
			Exit Sub
		End If

		' Every payment row of the receipt is scanned, and a single row with MultiPlusCard set is
		' enough to block the change.
		dt = SelectResult(" Select VrstePlacanja.Vrsta,VrstePlacanja.MultiPlusCard from RacuniP inner join VrstePlacanja on VrstePlacanja.ID = RacuniP.IDPlacanja where RacuniP.ID =" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
		If dt.Rows.Count > 0 Then
			For ind As Integer = 0 To dt.Rows.Count - 1
				If dt.Rows(ind).Item("MultiPlusCard") = True Then
					moj_msgbox(My.Resources.NE_MOŽETE_MIJENJATI_VRSTU_PLAĆ, My.Resources.PROMJENA_VRSTE_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
					Exit Sub
				End If
			Next
		End If
		If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
			If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") <> "6" Then
				Dim tmp As DataTable = Nothing
				tmp = SelectResult("Select vp.Vrsta from RacuniP rp inner join VrstePlacanja vp on vp.id=rp.idplacanja where rp.ID =" & CLng(dgvGlave.SelectedRows(0).Cells("ID").Value), False, Nothing)
				If tmp.Rows.Count > 0 Then
					If CInt(CBool(GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1")) <> 6 Then
						' Only the first payment row is tested here, and a Vrsta of 1 stops the
						' handler.
						If tmp.Rows(0).Item("Vrsta") = 1 Then
							moj_msgbox(My.Resources.PLAĆANJE_KARTICOM_SE_NE_MOŽE_M, My.Resources.PROMJENA_PLAĆANJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
							Exit Sub
						End If
					End If
				End If
			End If

			' For printer settings "1", "3" and "4" the dialog takes over and this handler ends,
			' so the confirmation and Virman are never reached.
			If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Or GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
				frmPromjenaPlacanjaFiskalna.ShowDialog()
				Exit Sub
			End If
			' For printer "6", promjena_placanja gets the receipt ID, True and the amount, and
			' Prikaz runs afterwards.
			If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
				promjena_placanja(dgvGlave.SelectedRows(0).Cells("ID").Value, True, dgvGlave.SelectedRows(0).Cells("iznos").Value)
				Prikaz()
				Exit Sub
			End If
		End If

		' The first button is the default, so pressing Enter goes ahead.
		If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.NAKNADNI_VIRMAN, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
			Exit Sub
		End If
		Virman()

	End Sub
End Class
