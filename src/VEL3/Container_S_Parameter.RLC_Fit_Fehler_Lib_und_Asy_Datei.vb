' Builds LTspice files for comparing a measured S-parameter model with a fitted RLC network, and
' turns the simulation result into impedance and error curves for each frequency. The error
' routine writes three files in order into the data folder: the S-parameter library, the RLC
' library, and a netlist that loads both by bare file name. It then starts LTspice and reads the
' raw result back. The form's text box TBox_RLC_ASY_File is the shared scratch buffer: each writer
' clears it, appends lines and saves it to a file, so these calls must not interleave. Further
' routines write a standalone RLC library and a matching symbol file, and add a root node for fit
' results to the tree view.
Imports System.Numerics

Partial Public Class Container_S_Parameter
    Inherits Form

    ''' <summary>
    ''' Setzt den Fehler nach Fortran vector fit bei############################################################################################################################################################
    ''' </summary>
    Public Sub Berechne_den_Fehler_nach_Fortran_Fit(Knoten_mit_orginal_Daten As My_S_Parameter_Node, _
                                                    Modell_Knoten As My_S_Parameter_Node, _
                                                    Daten_Pfad As String, _
                                                    Anzahl_der_Pole As Integer, _
                                                    ByRef F_Punkte() As Decimal, _
                                                    ByRef RLC_Z_Mag_Log() As Decimal, _
                                                    ByRef RLC_Z_phase() As Decimal, _
                                                    ByRef RLC_Z_Mag_Lin() As Decimal, _
                                                    ByRef RLC_Z_RE() As Decimal, _
                                                    ByRef RLC_Z_IM() As Decimal, _
                                                    ByRef Fehler_Mag_Log() As Decimal, _
                                                    ByRef Fehler_phase() As Decimal, _
                                                    ByRef Fehler_Mag_Lin() As Decimal, _
                                                    ByRef Fehler_RE() As Decimal, _
                                                    ByRef Fehler_IM() As Decimal, _
                                                    ByRef Error_Status As String, _
                                                    f_start As Double, _
                                                    f_ende As Double)

        Dim Anzahl_der_Frequenz_punkte As Integer = UBound(CType(Knoten_mit_orginal_Daten.Nodes.Item(0), My_S_Parameter_Node).x_data_Node, 1)

        'Erzeuge die S parameter Ltspice Datei und die *.asy Datei
        Dim S_lib_Pfad_File As String = Daten_Pfad & "\" & Knoten_mit_orginal_Daten.Text & ".lib"
        ' Writes the S-parameter library at the path built above. The text box is handed over here
        ' and is cleared and reused for the RLC library afterwards, so this call has to come
        ' first.
        Modul_S_parameter.erstelle_Lib_und_Asy_neu(Knoten_mit_orginal_Daten, S_lib_Pfad_File, Me.TBox_RLC_ASY_File, f_start, f_ende)


        'Erzeuge die RLC Ltspice Datei

        'Erzeuge das LTspice modell des RLC netzwerkes

        Dim arraylist_Info_Text As Array
        Dim Info_Text() As String
        ' Indices 0 to 5 take the fixed comment header, and index 6 is the free slot for the first
        ' copied line. The array is always kept one slot larger than its filled part, so the later
        ' loops stop at UBound - 1.
        ReDim Info_Text(6)
        Dim i As Integer

        Info_Text(0) = "****************"
        Info_Text(1) = "*VEL3 fitting"
        Info_Text(2) = "*" & Date.Now
        Info_Text(3) = "*number pole:" & Anzahl_der_Pole
        Info_Text(4) = "*Ver.Key Jane 20.01.2019"
        Info_Text(5) = "****************"

        arraylist_Info_Text = Modell_Knoten.Info_Text_Node

        ' Copies lines from the model node's text into the current free slot, then grows the array
        ' by one so the last slot stays empty. For example, with two copied lines the array ends
        ' at index 8: the lines sit at 6 and 7, and 8 stays unset.
        For i = 0 To UBound(arraylist_Info_Text) - 1 Step 1
            If InStr("*", arraylist_Info_Text(i)) = 0 Then
                Info_Text(UBound(Info_Text)) = arraylist_Info_Text(i)
                ReDim Preserve Info_Text(UBound(Info_Text) + 1)           'Ein Index mehr in der Rückgabe Matrix
            End If
        Next i

        For i = 0 To UBound(Info_Text) - 1
            ' A line that starts with .subckt gets its placeholder name replaced by RLC_ plus the
            ' parent node's text. This is the name the netlist below instantiates as XU2, and the
            ' RLC library file is saved under the same name.
            If Info_Text(i).IndexOf(".subckt") = 0 Then      'Sucht nach dem Schlüsselwort
                Info_Text(i) = Replace(Info_Text(i), "impedance_model", "RLC_" & Modell_Knoten.Parent.Text)
            End If
            ' Only lines beginning with an upper-case L, the inductor elements in SPICE syntax,
            ' get the series resistance appended. IndexOf is case-sensitive, so a line starting
            ' with a lower-case l is left as it is.
            If Info_Text(i).IndexOf("L") = 0 Then
                Info_Text(i) = Info_Text(i) & vbTab & "Rser = 0.000000001"   'Setze die Reihen widerstand auf einen sehr kleinen Wert damit kein fehler auftritt
            End If
        Next i

        ' Rebuilds the buffer from the collected lines, closes the subcircuit with .ends, and then
        ' saves it as the RLC library.
        Me.TBox_RLC_ASY_File.Clear()
        For i = 0 To UBound(Info_Text) - 1
            Me.TBox_RLC_ASY_File.AppendText(Info_Text(i) & vbNewLine)
        Next i
        Me.TBox_RLC_ASY_File.AppendText(".ends" & vbNewLine)


        ' This file name must stay in step with the .lib line of the netlist, which loads it by
        ' bare name from the netlist's folder.
        Dim RLC_netzwerk_lib As String = Daten_Pfad & "\" & "RLC_" & Modell_Knoten.Parent.Text & ".lib"
        Modul_Datei_Operation.speicher_TxTBox_in_Datei(RLC_netzwerk_lib, Me.TBox_RLC_ASY_File)

        'RLC mit LT spice Simulieren mit Strom Quelle 1Ampere und Messen des Fehlers zwischen S parameter model und RLC Netzwerk


        'erzeuge die *.net lTspice datei

        Me.TBox_RLC_ASY_File.Clear()
        ' Each model is driven by its own AC current source of magnitude 1 from ground into its
        ' node. The AC node voltage therefore equals the impedance, since V = Z · 1 A.
        Me.TBox_RLC_ASY_File.AppendText("* VEL3 RLC Error calc" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText("IA1 0 Z_E_Source AC 1" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText("IB2 0 Z_RLC_Calc AC 1" & vbNewLine)
        ' XU1 uses the subcircuit named after the original data node, from the S-parameter library
        ' written first. XU2 uses the renamed RLC subcircuit.
        Me.TBox_RLC_ASY_File.AppendText("XU1 Z_E_Source 0 " & Knoten_mit_orginal_Daten.Text & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText("XU2 Z_RLC_Calc 0 RLC_" & Modell_Knoten.Parent.Text & vbNewLine)
        ' Sweeps logarithmically with 201 points per decade. With f_start = 1 and f_ende = 1000
        ' (MHz), the line reads .ac dec 201 1000000 1000000000.
        Me.TBox_RLC_ASY_File.AppendText(".ac dec 201 " & f_start * 1000000 & " " & f_ende * 1000000 & vbNewLine)      'MHz in Hz
        Me.TBox_RLC_ASY_File.AppendText(".lib " & Knoten_mit_orginal_Daten.Text & ".lib" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText(".lib RLC_" & Modell_Knoten.Parent.Text & ".lib" & vbNewLine)
        ' Only the two node voltages are saved, which limits the raw file to the quantities
        ' compared below.
        Me.TBox_RLC_ASY_File.AppendText(".save V(z_e_source)" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText(".save V(z_rlc_calc)" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText(".end" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText(vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText(vbNewLine)

        ' The netlist is written to the same folder as both libraries, so its bare .lib names
        ' resolve. LTspice writes error_sim.raw next to it, and that file is read back below.
        Dim ET_Fitfehler_Net_File As String = Daten_Pfad & "\" & "error_sim.net"
        Modul_Datei_Operation.speicher_TxTBox_in_Datei(ET_Fitfehler_Net_File, Me.TBox_RLC_ASY_File)

        ' Without a known LTspice path, the routine returns after writing the three files and
        ' leaves every ByRef output array as the caller passed it.
        If Module_Vars.LTSpice_Path = "" Then        'Ltspice.exe nicht gefunden
            Exit Sub
        End If

        'Simulieren des RLC Modells
        Analog_Simulation.Start_LTSpice(ET_Fitfehler_Net_File)

        'Lesen den Error_sim.raw
        Dim Error_Raw_File As String = Daten_Pfad & "\" & "error_sim.raw"
        ' F_Punkte is cleared so the reader fills it.
        F_Punkte = Nothing
        ' The reader fills these four arrays together with F_Punkte. The loop below takes Z_E with
        ' Z_E_IM, and Z_RLC with Z_RLC_IM, as real and imaginary parts at the same index as
        ' F_Punkte.
        Dim Z_E() As Double = Nothing
        Dim Z_E_IM() As Double = Nothing
        Dim Z_RLC() As Double = Nothing
        Dim Z_RLC_IM() As Double = Nothing
        Analog_Simulation.lese_LT_Daten_nach_Vektor_Fit_Fortran(Error_Raw_File, F_Punkte, Z_E, Z_E_IM, Z_RLC, Z_RLC_IM)

        'Fehler ermitteln  -> Differenz der Kurven berechnen Z_E / Z_RLC 
        Dim fehler_Komplex_Operator As Complex
        Dim RLC_Z_Komplex_Operator As Complex
        Dim E_Z_Komplex_Operator As Complex


        ' All ten output arrays are sized to F_Punkte, so each index refers to one frequency point
        ' across every array.
        ReDim RLC_Z_Mag_Log(UBound(F_Punkte))
        ReDim RLC_Z_phase(UBound(F_Punkte))
        ReDim RLC_Z_Mag_Lin(UBound(F_Punkte))
        ReDim RLC_Z_RE(UBound(F_Punkte))
        ReDim RLC_Z_IM(UBound(F_Punkte))


        ReDim Fehler_Mag_Log(UBound(F_Punkte))
        ReDim Fehler_phase(UBound(F_Punkte))
        ReDim Fehler_Mag_Lin(UBound(F_Punkte))
        ReDim Fehler_RE(UBound(F_Punkte))
        ReDim Fehler_IM(UBound(F_Punkte))
        For i = 0 To UBound(F_Punkte)
            E_Z_Komplex_Operator = New Complex(Z_E(i), Z_E_IM(i))
            RLC_Z_Komplex_Operator = New Complex(Z_RLC(i), Z_RLC_IM(i))
            'RLC_Z

            RLC_Z_Mag_Log(i) = 20 * Math.Log10(RLC_Z_Komplex_Operator.Magnitude)
            ' Complex.Phase returns radians in (-π, π], and the next line scales this to degrees,
            ' so π/2 becomes 90.
            RLC_Z_phase(i) = RLC_Z_Komplex_Operator.Phase
            RLC_Z_phase(i) = 180 / Math.PI * RLC_Z_phase(i)
            ' Mag_Lin holds |Z| directly, while the log value above is 20·log10|Z|. So |Z| = 10
            ' gives 20, and |Z| = 0 gives negative infinity, which the Decimal element cannot hold
            ' and which throws an OverflowException.
            RLC_Z_Mag_Lin(i) = RLC_Z_Komplex_Operator.Magnitude
            RLC_Z_RE(i) = RLC_Z_Komplex_Operator.Real
            RLC_Z_IM(i) = RLC_Z_Komplex_Operator.Imaginary

            'Fehler
            fehler_Komplex_Operator = ((E_Z_Komplex_Operator - RLC_Z_Komplex_Operator) / E_Z_Komplex_Operator) * 100     'Fehler in Prozent

            ' The error is relative to the S-parameter impedance, in percent. With E = 10 and RLC
            ' = 9 the quotient is (1/10)·100 = 10, so Mag_Lin is 10 and Mag_Log is 20. Phase, real
            ' and imaginary parts describe the complex deviation, and a zero E makes the quotient
            ' non-finite, which the Decimal assignment cannot hold.
            Fehler_Mag_Log(i) = 20 * Math.Log10(fehler_Komplex_Operator.Magnitude)
            Fehler_phase(i) = fehler_Komplex_Operator.Phase
            Fehler_phase(i) = 180 / Math.PI * Fehler_phase(i)
            Fehler_Mag_Lin(i) = fehler_Komplex_Operator.Magnitude
            Fehler_RE(i) = fehler_Komplex_Operator.Real
            Fehler_IM(i) = fehler_Komplex_Operator.Imaginary
        Next i


    End Sub
    ''' <summary>
    ''' erzeuge die lib datei mit rlc Schaltung aus fortran vector Fit
    ''' </summary>
    Public Sub erzeuge_Lib_File_nach_RLC_fit_in_Fortran(Speicherpfad As String, _
                                                         RLC_Lib_Name As String, _
                                                         RLC_Subcir_Name As String, _
                                                         Modell_Knoten As My_S_Parameter_Node, _
                                                         Anzahl_der_Pole As Integer, _
                                                         Simulation_Settings As String)



        'Info Text
        Dim arraylist_Info_Text As Array
        ' Builds the same RLC library text as the error routine, with the same header slots, copy
        ' rule and renaming. The differences are that the subcircuit is named RLC_Subcir_Name,
        ' Simulation_Settings is recorded in the header, and the result is saved to Speicherpfad.
        Dim Info_Text() As String
        ReDim Info_Text(6)
        Dim i As Integer

        Info_Text(0) = "****************"
        Info_Text(1) = "*VEL3 fitting"
        Info_Text(2) = "*" & Date.Now
        Info_Text(3) = "*settings " & Simulation_Settings
        Info_Text(4) = "*Ver.Key J.D.20.01.2019"
        Info_Text(5) = "****************"

        arraylist_Info_Text = Modell_Knoten.Info_Text_Node

        For i = 0 To UBound(arraylist_Info_Text) - 1 Step 1
            If InStr("*", arraylist_Info_Text(i)) = 0 Then
                Info_Text(UBound(Info_Text)) = arraylist_Info_Text(i)
                ReDim Preserve Info_Text(UBound(Info_Text) + 1)           'Ein Index mehr in der Rückgabe Matrix
            End If
        Next i

        For i = 0 To UBound(Info_Text) - 1
            If Info_Text(i).IndexOf(".subckt") = 0 Then      'Sucht nach dem Schlüsselwort .subckt um den namen des RLC Netzwerkes zu ändern
                Info_Text(i) = Replace(Info_Text(i), "impedance_model", RLC_Subcir_Name)
            End If
            If Info_Text(i).IndexOf("L") = 0 Then
                Info_Text(i) = Info_Text(i) & vbTab & "Rser = 0.000000001"   'Setze die Reihen widerstand auf einen sehr kleine Wert um Fehler zu verhindern
            End If
        Next i

        Me.TBox_RLC_ASY_File.Clear()
        For i = 0 To UBound(Info_Text) - 1
            Me.TBox_RLC_ASY_File.AppendText(Info_Text(i) & vbNewLine)
        Next i
        Me.TBox_RLC_ASY_File.AppendText(".ends" & vbNewLine)

        ' After saving, the library text is left in the text box, unlike the symbol writer, which
        ' clears the box.
        Modul_Datei_Operation.speicher_TxTBox_in_Datei(Speicherpfad, Me.TBox_RLC_ASY_File)

    End Sub

    ''' <summary>
    ''' erzeugt eine *.asy file für die RLC Lib 
    ''' </summary>
    Public Sub erzeuge_Asy_File_nach_RLC_Fit_in_Fortran(Speicherpfad As String, RLC_Lib_Name As String, RLC_Subcir_Name As String)

        'erstelle die *.asy Datei für die Lib Datei
        Dim Anzahl_der_Pins As Integer = 1

        ' Writes an LTspice symbol file for a one-port block: a rectangle, a left and a right pin
        ' for each port, and a fixed set of drawing lines. It then saves the buffer and clears it.
        Me.TBox_RLC_ASY_File.Clear()

        Me.TBox_RLC_ASY_File.AppendText("Version 4" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText("SymbolType BLOCK" & vbNewLine)
        ' The rectangle height grows by 80 for each extra port. With one pin pair the bottom edge
        ' is 80·0 + 40 = 40, giving a box from (-160, -40) to (160, 40).
        Me.TBox_RLC_ASY_File.AppendText("RECTANGLE Normal -160 -40 160 " & 80 * (Anzahl_der_Pins - 1) + 40 & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText("WINDOW 3 4 -60 Center 2" & vbNewLine)
        Me.TBox_RLC_ASY_File.AppendText("SYMATTR Prefix X" & vbNewLine)

        Me.TBox_RLC_ASY_File.AppendText("SYMATTR Value " & RLC_Subcir_Name & vbNewLine)        'RLC Name
        ' ModelFile and Value tie the symbol to the library file and the subcircuit name, so both
        ' must match what the library writer produced.
        Me.TBox_RLC_ASY_File.AppendText("SYMATTR ModelFile " & RLC_Lib_Name & vbNewLine)

        'aufsteigende Pin Nummerierung
        Dim SPICE_Order_ID As Integer = 1

        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer
        Dim Geometrie_line As String

        ' Each port gets a left pin _p and a right pin _m at the same height, with ports spaced 80
        ' units apart. SpiceOrder counts up across both pins, so port 1 becomes 1 and 2, which
        ' sets the order in which the pins are passed to the subcircuit.
        For i As Integer = 1 To Anzahl_der_Pins Step 1
            'Positive Pins
            Me.TBox_RLC_ASY_File.AppendText("PIN -160 " & 80 * (i - 1) & " LEFT 8" & vbNewLine)
            Me.TBox_RLC_ASY_File.AppendText("PINATTR PinName Port_" & i & "_p" & vbNewLine)
            Me.TBox_RLC_ASY_File.AppendText("PINATTR SpiceOrder " & SPICE_Order_ID & vbNewLine)
            SPICE_Order_ID = SPICE_Order_ID + 1

            'Negative Pins
            Me.TBox_RLC_ASY_File.AppendText("PIN 160 " & 80 * (i - 1) & " RIGHT 8" & vbNewLine)
            Me.TBox_RLC_ASY_File.AppendText("PINATTR PinName Port_" & i & "_m" & vbNewLine)
            Me.TBox_RLC_ASY_File.AppendText("PINATTR SpiceOrder " & SPICE_Order_ID & vbNewLine)
            SPICE_Order_ID = SPICE_Order_ID + 1
        Next i

        Geometrie_line = ""

        Geometrie_line = "-32 -22 -38 -22"
        ' The helper fills x1, x2, y1 and y2 from the coordinate string, and the LINE record is
        ' written as x1 y1 x2 y2. The following blocks repeat this for a fixed glyph inside the
        ' rectangle, roughly between x -38 and 13 and y -32 and 17.
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-32 -22 -32 -16"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-32 -16 -26 -32"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-26 -32 -16 -32"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-9 -21 -14 -21"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "13 -21 8 -21"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-9 -17 -9 -25"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "8 -17 -9 -17"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "8 -25 8 -17"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-9 -25 8 -25"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-3 1 -3 -9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "1 1 1 -9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-3 -4 -8 -4"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "6 -4 1 -4"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-9 13 -14 13"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "13 13 8 13"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-9 17 -9 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "8 17 -9 17"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "8 9 8 17"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-9 9 8 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-7 17 -7 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-5 17 -5 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-3 17 -3 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "-1 17 -1 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "1 17 1 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "3 17 3 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "5 17 5 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        Geometrie_line = "7 17 7 9"
        zerlege_Line_aus_Asy_in_x_y(Geometrie_line, x1, x2, y1, y2)
        Me.TBox_RLC_ASY_File.AppendText("LINE Normal " & x1 & " " & y1 & " " & x2 & " " & y2 & " " & vbNewLine)

        ' Saves the symbol, then empties the buffer so the next writer starts from a blank box.
        Modul_Datei_Operation.speicher_TxTBox_in_Datei(Speicherpfad, Me.TBox_RLC_ASY_File)
        Me.TBox_RLC_ASY_File.Clear()
    End Sub

    ''' <summary>
    ''' Erzeuge einen Hauptknoten mit Informationen zum Vektor Fit und RLC
    ''' </summary>
    Public Sub Erzeuge_einen_Hauptknoten_fuer_informationen_zum_Vektor_Fit_und_RLC_Modell(pfad_der_Datei As String, Anzahl_der_Pole As String, Knoten_ID_Nummer As Integer, SI_Parameter As String)

        ' Clears the current selection list before a new root node for fit results is added.
        Welche_Daten_wurden_Selektiert.Clear()

        Dim New_Node As New My_S_Parameter_Node
        New_Node.Knoten_ID_Nummer = Knoten_ID_Nummer
        New_Node.Text = pfad_der_Datei & "_Pole_Nr_" & Anzahl_der_Pole
        New_Node.Text = pfad_der_Datei
        New_Node.Knoten_Menue_Anzeige = "Hauptknoten_RLC_Fit"
        ' Text and Name both end up as the file path, and the simulation type string is stored
        ' both in S_param_Daten_Typ and in Tag.
        New_Node.Name = pfad_der_Datei
        New_Node.S_param_Daten_Typ = SI_Parameter                            'Keine S Parameter daten welche im Hauptknoten gespeichert sind
        New_Node.Tag = SI_Parameter                         'YX = order der Simulation
        New_Node.S_param_data_Node_Kopfzeilen = Nothing                      'In diesen Daten wird sonst die größe beschrieben welche sich bei Dateien ändern können "Megahertz" = "Frequenz" 
        ' The node is shown in the selected colours and with image 0 for both states,
        ' independently of the tree view's own selection.
        New_Node.BackColor = Knoten_Selektiert_Back_Farbe
        New_Node.ForeColor = Knoten_Selektiert_Fore_Farbe
        New_Node.SelectedImageIndex = 0
        New_Node.ImageIndex = 0


        ' The node is added at the root level of the tree view. SelectedNode is then set to
        ' Nothing, so no node is active in the control afterwards.
        Me.TreeView_S_parameter.Nodes.Add(New_Node)
        Me.TreeView_S_parameter.SelectedNode = Nothing


    End Sub


End Class
