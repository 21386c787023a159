' Builds an LTspice netlist that works out pull-up and pull-down K-factor waveforms for the
' current IBIS model, then saves it to a file. The method reads the model's V/I tables from
' aktueller_Node_IBIS and the package and compensation values from text boxes on the form. It
' appends the netlist line by line into Model_IBIS2Spice_TextBox and finally writes that text box
' to the given path. The netlist holds two copies of the driver, one on nodes ending in 1 and one
' on nodes ending in 2, each with its own load and stimulus. Two behavioral sources combine
' currents from both copies into the nodes KPU and KPD. Show_or_Model only changes the simulation
' time written into the t_sim parameter.
Imports System.Windows.Media
Imports Microsoft.Win32
Imports Color = System.Drawing.Color
Imports VEL3.IBIS
Imports VEL3.LTSPICE

Partial Public Class Container_Modelle
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Model_IBIS2Spice_TextBox serves as the output buffer, so whatever it held before is lost;
	''' path_for_Lib is only used by the final save.
	''' </summary>
	Sub erzeuge_Netlist_K_Faktoren_LTSpice(path_for_Lib As String, Show_or_Model As String)

		Dim Simulationszeit As Double

		' For "show" the simulation time covers two periods, e.g.
		' 100 MHz gives 1/1e8 = 10 ns, doubled to 20 ns. Otherwise it is one period, unless the
		' simulation time box has text.
		If Show_or_Model = "show" Then
			Simulationszeit = 1 / wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text)
			Simulationszeit = Simulationszeit * 2 'für zwei Burste
		Else
			Simulationszeit = 1 / wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text)
			If IBIS_Sim_Zeit_TextBox1.Text = "" Then
				Simulationszeit = 1 / wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text)
			Else
				Simulationszeit = wandle_text_mit_n_p_f_in_ENG(IBIS_Sim_Zeit_TextBox1.Text)
			End If
		End If

		Dim R_out As String = "--"
		Dim L_out As String = "--"
		Dim C_out As String = "--"
		Dim C_up As String = "--"
		Dim C_down As String = "--"
		' The package values are taken as text and go unchanged into the Rout, Lout and Cout
		' parameters unless the checks below replace them.
		R_out = Pin_Info_R_Typ_TXB.Text
		L_out = Pin_Info_L_Typ_TXB.Text
		C_out = Pin_Info_C_Typ_TXB.Text


		' Any text that IsNumeric rejects, empty text included, becomes 1e-12, so each .param line
		' still holds a number; for example "abc" in the L box gives Lout=1e-12.
		If Not IsNumeric(R_out) Then
			R_out = "1e-12"
		End If

		If Not IsNumeric(L_out) Then
			L_out = "1e-12"
		End If
		If Not IsNumeric(C_out) Then
			C_out = "1e-12"
		End If

		If R_out = "" Then
			R_out = "1e-12"
		End If

		If L_out = "" Then
			L_out = "1e-15"
		End If


		If L_out = "" Then
			L_out = "1e-15"
		End If

		' C_Komp is split by the ratio box. For example, C_Komp 4e-12 with ratio 0.25 gives Cup
		' 1.000000E-012 and Cdown 3.000000E-012. The ratio text is converted implicitly by the
		' multiplication, so non-numeric ratio text throws here. Cup feeds C1 and C3 between
		' supply and die node; Cdown feeds C2 and C4 to ground.
		Dim C_Komp As Double = wandle_text_mit_n_p_f_in_ENG(Model_Info_C_comp_Typ_TXB.Text)
		C_up = (C_Komp * TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text).ToString("E") 'C_comp als Gesamt, hier wir das Verhaltnis der C_comp für die Up K_Faktoren hineinmultipliziert
		C_down = (C_Komp * (1 - TextBox_IBIS_Modell_C_comp_Verhaeltnis.Text)).ToString("E")

		Dim Anzahl_Messpunkte As Integer 'Messpunkte
		Dim Spannung As Double
		Dim Strom As Double
		' i picks row 1 of each V/I array as the current row, while row 0 holds the voltages.
		Dim i As Integer = 1 'Für den Zeitsprung
		Dim Spannung1 As Double
		Dim Spannung2 As Double
		Dim Strom1 As Double
		Dim Strom2 As Double
		Dim Delta_Strom_alt As Double
		Dim Strom_steigung As Double = 100

		Dim Table_Value As String = "table=("

		' Clearing first means the saved file contains only this netlist.
		Model_IBIS2Spice_TextBox.Clear()

		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		' These .lib lines include the files expected to define the p_Down_Wave and p_Up_Wave
		' subcircuits instantiated later as XU5 and XU4.
		Model_IBIS2Spice_TextBox.AppendText(".lib p_Down_Wave.lib" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".lib p_Up_Wave.lib" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		' Elements on nodes ending in 2 form one fixture: package Rout1, Lout1 and Cout1 from
		' OutB2 to Out2, clamps and G1/G2 at OutA2, and further down V_pwr2, C1, C2, R3 and XU5.
		' SPICE ignores element order, so mixing these with the other fixture's lines does not
		' matter.
		Model_IBIS2Spice_TextBox.AppendText("* Pullup start" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("Rout1 OutC2 OutB2 {Rout}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("Lout1 Out2 OutC2 {Lout} Rser=1e-9" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("Cout1 Out2 0 {Cout}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)

		Delta_Strom_alt = 100
		' UBound over dimension 2 is the last column index, so a table has Anzahl_Messpunkte + 1
		' points, and more than 2 means at least four points are needed before one is written.
		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp, 2)
		Table_Value = "table=("
		If Anzahl_Messpunkte > 2 Then

			Model_IBIS2Spice_TextBox.AppendText("* Clamp PWR" & vbCrLf)
			' The clamp's control voltage is OutA2 minus PWR_Plus2, so the power clamp table
			' voltages are read relative to the supply node.
			Model_IBIS2Spice_TextBox.AppendText("G1_clp2 OutA2 PWR_Plus2 OutA2 PWR_Plus2 table=(" & vbCrLf)

			Spannung1 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 0)
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, 0)
			Strom1 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 1)
			Strom2 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, 1)
			Strom_steigung = (Strom2 - Spannung2) / (Strom1 - Spannung1)
			' Each point becomes one continuation line, and every line but the last ends in a
			' comma. For example, with UBound 3 the points k=0..2 get commas, k=3 does not, and
			' "+)" then closes the table.
			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, k)

				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If
				Table_Value = Table_Value & (Spannung + 3.3).ToString("E") & " " & Strom.ToString("E") & " "
			Next k
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, Anzahl_Messpunkte)
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
		Else
			Model_IBIS2Spice_TextBox.AppendText("* Clamp PWR" & vbCrLf)

		End If


		Table_Value = Table_Value & ")"

		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp, 2)
		Table_Value = "table=("
		If Anzahl_Messpunkte > 2 Then

			Model_IBIS2Spice_TextBox.AppendText("* Clamp GND" & vbCrLf)
			' The GND clamp is controlled by OutA2 against ground and drives its table current
			' between ground and OutA2.
			Model_IBIS2Spice_TextBox.AppendText("G2_clp2 0 OutA2 OutA2 0 table=(" & vbCrLf)

			Spannung1 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 0)
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, 0)
			Strom1 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 1)
			Strom2 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, 1)
			Strom_steigung = (Strom2 - Spannung2) / (Strom1 - Spannung1)
			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, k)

				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If

				Table_Value = Table_Value & Spannung.ToString("E") & " " & Strom.ToString("E") & " "
			Next k
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, Anzahl_Messpunkte)
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)

		Else
			Model_IBIS2Spice_TextBox.AppendText("* No Clamp GND" & vbCrLf)
		End If


		Table_Value = Table_Value & ")"

		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullUp, 2) 'Pullup Punkte
		Table_Value = "table=("
		If Anzahl_Messpunkte > 2 Then

			Model_IBIS2Spice_TextBox.AppendText("* Pullup" & vbCrLf)
			' G1 looks up the pull-up table at PWR_Plus2 minus OutA2, but its output goes to
			' N_IPU2 and not to the output node. Its current only reaches the circuit as I(G1)
			' inside the B1 and B2 expressions.
			Model_IBIS2Spice_TextBox.AppendText("G1 N_IPU2 0 PWR_Plus2 OutA2 table=(" & vbCrLf)


			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_PullUp(i, k)

				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If
				Table_Value = Table_Value & Spannung.ToString("E") & " " & Strom.ToString("E") & " "
			Next k
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText(vbCrLf)

		Else
			' Without a usable table, G1 still gets gain zero, so I(G1) stays defined for the
			' B-source expressions that reference it; the same holds for G2, G3 and G4 below.
			Model_IBIS2Spice_TextBox.AppendText("*No Pullup" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText("G1 N_IPU2 0 PWR_Plus2 OutA2 0" & vbCrLf)
		End If
		Table_Value = Table_Value & ")"

		Table_Value = "table=("
		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullDown, 2)
		If Anzahl_Messpunkte > 2 Then
			Model_IBIS2Spice_TextBox.AppendText("* PullDown" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText("G2 N_IPD2 0 OutA2 0 table=(" & vbCrLf)
			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_PullDown(i, k)


				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If
				Table_Value = Table_Value & Spannung.ToString("E") & " " & Strom.ToString("E") & " "
			Next k
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Else
			Model_IBIS2Spice_TextBox.AppendText("*No PullDown" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText("G2 N_IPD2 0 OutA2 0 0" & vbCrLf)

		End If
		Table_Value = Table_Value & ")"

		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
		' These parts belong to the fixture on nodes ending in 1: supply V_pwr1, Cup and Cdown at
		' OutA1, load R6 from supply to Out1, and the p_Up_Wave stimulus XU4 on Out1.
		Model_IBIS2Spice_TextBox.AppendText("V_pwr1 PWR_Plus1 0 {Power}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("C3 PWR_Plus1 OutA1 {Cup}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("C4 OutA1 0 {Cdown}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("R6 PWR_Plus1 Out1 {RLoad}" & vbCrLf)
		' The 1-ohm resistors give G1 and G2 a return path, so the voltages at N_IPU2 and N_IPD2
		' equal their table currents in magnitude.
		Model_IBIS2Spice_TextBox.AppendText("R_pu1 0 N_IPU2 1" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("R_pd1 0 N_IPD2 1" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("XU4 Out1 0 p_Up_Wave" & vbCrLf)
		' The 0 V source joins package node OutB1 to die node OutA1.
		Model_IBIS2Spice_TextBox.AppendText("V_out1 OutB1 OutA1 0" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("R2 KPU 0 1" & vbCrLf)
		' KPU is solved from both fixtures. Fixture-1 currents are scaled by I(G2)/I(G4) to cancel
		' the pull-down share, which leaves I(G1) minus I(G3)·I(G2)/I(G4) as the divisor. R2 gives
		' the node a 1-ohm path to ground.
		Model_IBIS2Spice_TextBox.AppendText("B2 KPU 0 V=((I(C1)-I(C2))-((I(C3)-I(C4))*I(G2)/I(G4))+I(R3)-(I(G2)/I(G4)*I(R6))) / (I(G1)-(I(G3)/I(G4)*I(G2)))" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)

		' The fixture on nodes ending in 1 gets its package here, Rout2, Lout2 and Cout2 from
		' OutB1 to Out1. Its clamps and G3/G4 at OutA1 follow, reading the same arrays as the
		' first fixture.
		Model_IBIS2Spice_TextBox.AppendText("* PullDown  start" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("Rout2 OutC1 OutB1 {Rout}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("Lout2 Out1 OutC1 {Lout} Rser=1e-9" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("Cout2 Out1 0 {Cout}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)

		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp, 2)
		If Anzahl_Messpunkte > 2 Then

			Model_IBIS2Spice_TextBox.AppendText("* Clamp PWR" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText("G1_clp1 OutA1 PWR_Plus1 OutA1 PWR_Plus1 table=(" & vbCrLf)

			Spannung1 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 0)
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, 0)
			Strom1 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, 1)
			Strom2 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, 1)
			Strom_steigung = (Strom2 - Spannung2) / (Strom1 - Spannung1)
			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, k)

				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If
			Next k
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp(i, Anzahl_Messpunkte)
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)

		Else
			Model_IBIS2Spice_TextBox.AppendText("* Clamp PWR" & vbCrLf)
		End If

		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp, 2)
		If Anzahl_Messpunkte > 2 Then

			Model_IBIS2Spice_TextBox.AppendText("* Clamp GND" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText("G2_clp1 0 OutA1 OutA1 0 table=(" & vbCrLf)

			Spannung1 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 0)
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, 0)
			Strom1 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, 1)
			Strom2 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, 1)
			Strom_steigung = (Strom2 - Spannung2) / (Strom1 - Spannung1)
			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, k)

				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If
			Next k
			Spannung2 = aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp(i, Anzahl_Messpunkte)
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)

		Else
			Model_IBIS2Spice_TextBox.AppendText("* No Clamp GND" & vbCrLf)
		End If


		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullUp, 2) 'Pullup Punkte
		If Anzahl_Messpunkte > 2 Then

			Model_IBIS2Spice_TextBox.AppendText("* Pullup" & vbCrLf)
			' G3 repeats the pull-up table for fixture 1, controlled by PWR_Plus1 minus OutA1, and
			' feeds N_IPU1 with R_pu2 as its 1-ohm return.
			Model_IBIS2Spice_TextBox.AppendText("G3 N_IPU1 0 PWR_Plus1 OutA1 table=(" & vbCrLf)


			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_PullUp(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_PullUp(i, k)


				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If

			Next k
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText(vbCrLf)

		Else
			Model_IBIS2Spice_TextBox.AppendText("*No Pullup" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText("G3 N_IPU1 0 PWR_Plus1 OutA1 0" & vbCrLf)
		End If

		Anzahl_Messpunkte = UBound(aktueller_Node_IBIS.Modelle_IBIS_PullDown, 2)
		If Anzahl_Messpunkte > 2 Then
			Model_IBIS2Spice_TextBox.AppendText("* PullDown" & vbCrLf)
			' G4 repeats the pull-down table for fixture 1, controlled by OutA1 against ground,
			' and feeds N_IPD1 with R_pd2 as its 1-ohm return.
			Model_IBIS2Spice_TextBox.AppendText("G4 N_IPD1 0 OutA1 0 table=(" & vbCrLf)
			For k = 0 To (Anzahl_Messpunkte)
				Spannung = aktueller_Node_IBIS.Modelle_IBIS_PullDown(0, k)
				Strom = aktueller_Node_IBIS.Modelle_IBIS_PullDown(i, k)


				If k = Anzahl_Messpunkte Then
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "" & vbCrLf)
				Else
					Model_IBIS2Spice_TextBox.AppendText("+ " & Spannung.ToString("E") & " " & Strom.ToString("E") & "," & vbCrLf)
				End If
			Next k
			Model_IBIS2Spice_TextBox.AppendText("+)" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Else
			Model_IBIS2Spice_TextBox.AppendText("*No PullDown" & vbCrLf)
			Model_IBIS2Spice_TextBox.AppendText("G4 N_IPD1 0 OutA1 0 0" & vbCrLf)

		End If
		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("*" & vbCrLf)
		' These are the remaining fixture-2 parts: V_pwr2, Cup and Cdown at OutA2, load R3 from
		' Out2 to ground, and the p_Down_Wave stimulus XU5.
		Model_IBIS2Spice_TextBox.AppendText("V_pwr2 PWR_Plus2 0 {Power}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("C1 PWR_Plus2 OutA2 {Cup}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("C2 OutA2 0 {Cdown}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("R_pu2 0 N_IPU1 1" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("R_pd2 0 N_IPD1 1" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("XU5 Out2 0 p_Down_Wave" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("R3 0 Out2 {RLoad}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("V_out2 OutB2 OutA2 0" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText("R1 KPD 0 1" & vbCrLf)
		' KPD mirrors KPU with the roles swapped. Fixture-2 currents are scaled by I(G3)/I(G1) to
		' cancel the pull-up share, and I(G4) minus I(G2)·I(G3)/I(G1) is the divisor.
		Model_IBIS2Spice_TextBox.AppendText("B1 KPD 0 V=((I(C3)-I(C4))-((I(C1)-I(C2))*I(G3)/I(G1))+I(R6)+(I(G3)/I(G1)*I(R3))) / (I(G4)-(I(G2)/I(G1)*I(G3)))" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		' .tran reads t_sim from the .param line below. SPICE parameters are global, so placing
		' them after the elements is fine.
		Model_IBIS2Spice_TextBox.AppendText(".tran {t_sim}" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param t_sim=" & Simulationszeit.ToString & vbCrLf)
		' Supply and load text are copied as typed into Power and RLoad, which are used by
		' V_pwr1/V_pwr2 and by R6/R3.
		Model_IBIS2Spice_TextBox.AppendText(".param Power=" & TextBox_IBIS_Modell_PWR_Supply.Text & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param RLoad=" & TextBox_IBIS_Modell_R_load.Text & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param Cup=" & C_up & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param Cdown=" & C_down & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param Rout=" & R_out & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param Cout=" & C_out & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param Lout=" & L_out & vbCrLf)

		Model_IBIS2Spice_TextBox.AppendText(".param Rpgk=1e-9" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param Cpgk=1e-21" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".param Lpgk=1e-21" & vbCrLf)
		' .save keeps only the KPD and KPU node voltages in the waveform output.
		Model_IBIS2Spice_TextBox.AppendText(".save KPD KPU" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".backanno" & vbCrLf)
		Model_IBIS2Spice_TextBox.AppendText(".end" & vbCrLf)

		' The text box content itself is what gets written to path_for_Lib.
		speicher_TxTBox_in_Datei(path_for_Lib, Model_IBIS2Spice_TextBox)

	End Sub


End Class
