' Turns a selected frequency sweep of complex impedance into a SPICE netlist and an LTspice symbol
' describing a multi-wire inductor. The one method finds the sweep node beside the tree-view
' selection and dumps its raw points to a scratch folder. It converts each point to a resistance
' and an inductance, and takes the absolute differences between neighbouring points as the R and L
' of one ladder cell. It then writes one ladder per wire in LTspice or Spice3 syntax, couples
' matching cells of different wires magnetically, and can add a chain of controlled sources whose
' output tracks the resistive loss. The model is saved as a .lib file beside a matching .asy
' symbol whose pin order follows the subcircuit's port list, and every error is reported through
' Meine_Nachricht_Modelle and ends the run before the model is written.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Does nothing when SpeicherOrt is empty; otherwise SpeicherOrt's folder and base name decide
    ''' where the .lib and .asy files go. The clicked tree node, the wire-count and coupling text
    ''' boxes, the syntax radio button and the power-loss check box are all read during the run, so
    ''' they must hold their final values before it is called.
    ''' </summary>
    Sub Induktor_berechne_RL_Daten_aus_NueDaten(Optional SpeicherOrt As String = "")

        If SpeicherOrt <> "" Then

            preview_Frequency()

            Dim aktueller_Daten_Node_HFSS(0) As My_Modelle_Node
            ' The sweep is looked for among the siblings of the clicked node, so a node must have
            ' been clicked first; Parent is used without a check, so the clicked node must not be
            ' a root.
            If IsNothing(aktueller_Node_nach_Maus_click_auf_TreeView) Then
                Nachricht_short_text_Modelle = "error, no valid data found !"
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                Nachricht_symbol_Modelle = 5
                Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                Exit Sub
            Else
                Dim aktueller_Node As My_Modelle_Node
                Dim aktueller_Node_Impedance As My_Modelle_Node = Nothing
                ' The first sibling whose Tag contains "PreView_FrequencyPoints" wins and later
                ' matches are ignored; its x_data_Node holds the frequencies and y_data_Node_RE /
                ' y_data_Node_IM the real and imaginary parts at the same indices.
                For Each aktueller_Node In aktueller_Node_nach_Maus_click_auf_TreeView.Parent.Nodes
                    If InStr(aktueller_Node.Tag, "PreView_FrequencyPoints") >= 1 Then
                        aktueller_Node_Impedance = aktueller_Node
                        Exit For
                    End If
                Next
                ' Without such a sibling the run stops before any file or folder is touched.
                If IsNothing(aktueller_Node_Impedance) Then
                    Nachricht_short_text_Modelle = "error, no valid impedance data found !"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 5
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                    Exit Sub
                End If

                Dim i As Integer
                ' The sweep node's text, passed through CleanFilename, names the scratch dump
                ' file.
                Dim clean_filename_node As String = CleanFilename(aktueller_Node_Impedance.Text, "")

                Dim meine_App_path As String = Application.StartupPath
                ' The scratch folder tmp_Imp under the program folder is recreated empty on each
                ' run, so only the current sweep's dump remains in it; the fixed 500 ms pause
                ' separates the delete from the recreate.
                If ist_Folder_vorhanden(meine_App_path & "\tmp_Imp") = False Then
                    erstelle_dir(meine_App_path & "\tmp_Imp")
                Else
                    delete_folder(meine_App_path & "\tmp_Imp")
                    System.Threading.Thread.Sleep(500)
                    erstelle_dir(meine_App_path & "\tmp_Imp")
                End If
                Dim Speicher_Start_FloderOhneExtension As String = meine_App_path & "\tmp_Imp"

                ' A hidden TextBox serves as a text buffer: lines are appended and
                ' speicher_TxTBox_in_Datei writes its whole contents to a file. The dump has a
                ' header, then one space-separated row of frequency, real part and imaginary part
                ' per point.
                Dim A_Feld_TextBox_1 As New TextBox
                A_Feld_TextBox_1.Visible = False
                A_Feld_TextBox_1.AppendText("Freq           RE              IM" & vbNewLine)
                For i = 0 To UBound(aktueller_Node_Impedance.x_data_Node, 1) - 1
                    A_Feld_TextBox_1.AppendText(aktueller_Node_Impedance.x_data_Node(i).ToString & " " & aktueller_Node_Impedance.y_data_Node_RE(i).ToString & " " & aktueller_Node_Impedance.y_data_Node_IM(i).ToString & vbNewLine)
                Next
                ' The dump is written before the wire count and coupling factor are checked, so it
                ' exists even when the run stops later.
                speicher_TxTBox_in_Datei(Speicher_Start_FloderOhneExtension & "\" & clean_filename_node & ".txt", A_Feld_TextBox_1)


                ' Both arrays have one entry per sweep point, indices 0 to UBound inclusive.
                Dim Inductor_R_Werte(UBound(aktueller_Node_Impedance.x_data_Node, 1)) As Double
                Dim Inductor_L_Werte(UBound(aktueller_Node_Impedance.x_data_Node, 1)) As Double

                Dim A_Feld_TextBox As New TextBox
                A_Feld_TextBox.Visible = False
                ' L = X / (2π·f) with f = x·1e6, so x values are read as MHz and L comes out in
                ' henries when X is in ohms; e.g. IM = 62.83 at x = 10 gives 62.83 / (2π·10·1e6) ≈
                ' 1e-6. The real part is taken unchanged as the resistance.
                For i = 0 To UBound(aktueller_Node_Impedance.x_data_Node, 1)

                    'munge calculation - Inductance
                    Inductor_L_Werte(i) = aktueller_Node_Impedance.y_data_Node_IM(i) / (2 * Math.PI * aktueller_Node_Impedance.x_data_Node(i) * 1000000.0)

                    Inductor_R_Werte(i) = aktueller_Node_Impedance.y_data_Node_RE(i)
                    A_Feld_TextBox.AppendText(aktueller_Node_Impedance.x_data_Node(i).ToString & "  " & Inductor_R_Werte(i) & "  " & Inductor_L_Werte(i) & vbNewLine)
                Next
                ' R and L have one entry fewer than the sweep: entry i is the cell between point i
                ' and point i + 1, so N + 1 points give N ladder cells per wire, N being UBound of
                ' x_data_Node.
                Dim R As Double() = New Double(UBound(aktueller_Node_Impedance.x_data_Node, 1) - 1) {}
                Dim L As Double() = New Double(UBound(aktueller_Node_Impedance.x_data_Node, 1) - 1) {}


                ' The wire count must be numeric and at least 1; CInt rounds a fractional entry to
                ' the nearest integer, with .5 going to the even neighbour, so "2.6" becomes 3
                ' wires.
                If IsNumeric(Induktor_number_of_Wire_TextBox_1.Text) = False Then
                    Nachricht_short_text_Modelle = "error, no valid wire number !"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 5
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                    Exit Sub
                End If

                Dim wire_anzahl As Integer = CInt(Induktor_number_of_Wire_TextBox_1.Text)

                If wire_anzahl < 1 Then
                    Nachricht_short_text_Modelle = "error, wire number < 1 !"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 5
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                    Exit Sub
                End If

                ' Each cell's resistance is the absolute change of R between neighbouring points
                ' times the wire count, and its inductance is the absolute change of L; e.g. R
                ' values of 0.10 and 0.15 ohm with 2 wires give R(0) = 0.05 · 2 = 0.10.
                For i = 0 To UBound(aktueller_Node_Impedance.x_data_Node, 1) - 1
                    'munge calculation - R L same distance - must be done first
                    R(i) = (Math.Abs(Inductor_R_Werte(i + 1) - Inductor_R_Werte(i))) * wire_anzahl
                    ' A zero step is raised to 1e-9 so that no cell resistor is written with the
                    ' value 0.
                    If R(i) = 0 Then
                        R(i) = 0.000000001
                    End If
                    L(i) = Math.Abs(Inductor_L_Werte(i + 1) - Inductor_L_Werte(i))
                Next

                ' The subcircuit name joins the cleaned text of the sweep's parent node with the
                ' wire count, e.g. group text Coil and 3 wires give "Coil_VEL_Inductor_3_wire".
                Dim clean_filename_Gruppe As String = CleanFilename(aktueller_Node_Impedance.Parent.Text, "")

                Dim FormTextBox As New TextBox
                FormTextBox.Visible = False
                Dim SUBCKKT_Name As String = clean_filename_Gruppe & "_VEL_Inductor_" & wire_anzahl & "_wire"
                ' anzahl_segmente and elements both equal the wire count: a "segment" in the loops
                ' below is one wire, while the cells along a wire are indexed by j or pri.
                Dim anzahl_segmente = wire_anzahl
                Dim port As Integer = 1
                Dim wire_Index As Integer
                'generate the subktkt line
                Dim Inductor_SubCirKuitln_In As String()
                ReDim Inductor_SubCirKuitln_In(0)

                Dim elements As Integer = anzahl_segmente

                ' The header lists two ports per wire, numbered consecutively, so 2 wires give
                ' ".SUBCKT name port1 port2 port3 port4"; wire k owns port(2k-1) and port(2k), the
                ' order in which the ladders below consume them.
                Dim Inductor_SubCirKuitln_ausgabe As String = ".SUBCKT " & SUBCKKT_Name

                For wire_Index = 0 To elements - 1
                    Inductor_SubCirKuitln_ausgabe = Inductor_SubCirKuitln_ausgabe & " port" & port
                    port = port + 1
                    Inductor_SubCirKuitln_ausgabe = Inductor_SubCirKuitln_ausgabe & " port" & port
                    port = port + 1
                Next

                ' Syntax_Typ only labels the header; the branch actually written is chosen again
                ' from the radio button further down.
                Dim Syntax_Typ As String = "Spice3"
                If RadioButton_Syntax_LTSpice.Checked = True Then
                    Syntax_Typ = "LTSpice"
                End If

                ' With power loss on, PowerLoss is appended as the last terminal after all wire
                ' ports, and the .asy symbol gives its pin the next SpiceOrder number to match.
                If power_loss_CheckBox.Checked = True Then
                    Inductor_SubCirKuitln_ausgabe = Inductor_SubCirKuitln_ausgabe & " " & "PowerLoss "
                End If


                ' The header consists of SPICE comment lines starting with "*", which simulators
                ' ignore; "number of cell" is UBound of the sweep, the count of ladder cells per
                ' wire.
                FormTextBox.Clear()
                FormTextBox.AppendText("****************" & "start model !" & vbNewLine)
                FormTextBox.AppendText("* create : " & DateTime.Now & vbNewLine)
                FormTextBox.AppendText("*number of cell: " & UBound(aktueller_Node_Impedance.x_data_Node, 1) & vbNewLine)
                FormTextBox.AppendText("*number of wire: " & elements & vbNewLine)
                FormTextBox.AppendText("*wire style : circle" & vbNewLine)
                FormTextBox.AppendText("*wire width : ---" & vbNewLine)
                FormTextBox.AppendText("*wire height : ---" & vbNewLine)
                FormTextBox.AppendText("*wire lenght : ---" & vbNewLine)
                FormTextBox.AppendText("*" & vbNewLine)
                FormTextBox.AppendText("*Sub Cir Name : " & SUBCKKT_Name & vbNewLine)
                FormTextBox.AppendText("****************" & vbNewLine)
                FormTextBox.AppendText("*Solver from 03.10.2022" & vbNewLine)
                FormTextBox.AppendText("****************" & vbNewLine)
                FormTextBox.AppendText("*algo is : " & Inductor_Label_info.Text & vbNewLine)
                FormTextBox.AppendText("****************" & vbNewLine)
                FormTextBox.AppendText("*syntax : " & Syntax_Typ & vbNewLine)
                FormTextBox.AppendText("****************" & vbNewLine)
                FormTextBox.AppendText(Inductor_SubCirKuitln_ausgabe & vbNewLine)
                ' port restarts at 1 because the ladders below number their end ports in the same
                ' sequence as the .SUBCKT line.
                port = 1

                ' Steurparameter is indexed (wire, cell) from 1, which is why its bounds are the
                ' wire count and N rather than one less.
                Dim Steurparameter As String(,)
                ReDim Steurparameter(anzahl_segmente, UBound(aktueller_Node_Impedance.x_data_Node, 1))

                Dim K_Faktor As Double
                Dim K_Text As String
                K_Faktor = 0.9985 'mutual coupling coefficient K
                K_Text = ""

                ' A comma decimal separator is replaced by a point and the corrected text is
                ' written back into the box; a non-numeric value stops the run, so the 0.9985
                ' default is always replaced before use.
                TextBox_K_Faktor.Text = Replace(TextBox_K_Faktor.Text, ",", ".")
                If IsNumeric(TextBox_K_Faktor.Text) = True Then
                    K_Faktor = CDbl(TextBox_K_Faktor.Text)
                Else
                    Nachricht_short_text_Modelle = "error, no valid mutual coupling coefficient !"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 5
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                    Exit Sub
                End If


                ' With power loss on, these collect in ladder order the zero-volt source name and
                ' the resistance of every cell. Each store fills the last slot and then grows both
                ' arrays by one, so they always end with one unused slot, which is trimmed later.
                Dim Cpax_name As String()
                ReDim Cpax_name(0)
                Dim Cpax_value As String()
                ReDim Cpax_value(0)

                ' Each wire k becomes a chain of N cells: the first cell starts at port(2k-1), the
                ' last ends at port(2k), and the inner cells link nodes named "Knoten" & cell &
                ' wire.
                If RadioButton_Syntax_LTSpice.Checked = True Then

                    ' Without power loss each cell is a resistor in parallel with an inductor
                    ' across the same two nodes, and LTspice's Rser=0 sets the inductor's series
                    ' resistance explicitly to zero. Element names here put the wire index before
                    ' the cell index.
                    If power_loss_CheckBox.Checked = False Then

                        '###########################################
                        'Innercircuit erstelle LTSPICE

                        For k = 1 To anzahl_segmente
                            For j = 1 To UBound(aktueller_Node_Impedance.x_data_Node, 1)
                                Select Case j
                                    Case 1    'first
                                        ' Example for wire 2 of a 3-cell sweep: R21 runs from
                                        ' port3 to Knoten22, R22 from Knoten22 to Knoten32 and R23
                                        ' from Knoten32 to port4, each with an inductor across the
                                        ' same nodes.
                                        FormTextBox.AppendText("R" & k & j & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("L" & k & j & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & " Rser=0" & vbNewLine)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case UBound(aktueller_Node_Impedance.x_data_Node, 1)    'second
                                        FormTextBox.AppendText("R" & k & j & "   " & "Knoten" & j & k & "   " & "port" & port & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("L" & k & j & "   " & "Knoten" & j & k & "   " & "port" & port & "  " & L(j - 1) & " Rser=0" & vbNewLine)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case Else
                                        FormTextBox.AppendText("R" & k & j & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("L" & k & j & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & " Rser=0" & vbNewLine)
                                        Inductor_SubCirKuitln_In(UBound(Inductor_SubCirKuitln_In)) = "L" & j & k & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & " Rser=0"
                                        Steurparameter(k, j) = "L" & j & k

                                End Select
                            Next
                        Next

                    Else

                        ' With power loss each cell is the inductor in parallel with a series
                        ' path: the resistor to an intermediate node ending in "a", then a
                        ' zero-volt source V on to the cell's far node. The source drops no
                        ' voltage but lets the H elements below sense the current through that
                        ' resistor; names here put the cell index before the wire index.
                        For k = 1 To anzahl_segmente

                            For j = 1 To UBound(aktueller_Node_Impedance.x_data_Node, 1)

                                Select Case j
                                    Case 1    'first
                                        FormTextBox.AppendText("R" & j & k & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "a" & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("V" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "     " & "Knoten" & j + 1 & k & "  " & "0" & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & vbNewLine)
                                        ' The source name and the cell resistance are recorded
                                        ' together so that the loss chain can emit one H source
                                        ' per resistor, in the same order.
                                        Cpax_name(UBound(Cpax_name)) = "V" & j & k
                                        Cpax_value(UBound(Cpax_value)) = CStr(R(j - 1))
                                        ReDim Preserve Cpax_name(UBound(Cpax_name) + 1)
                                        ReDim Preserve Cpax_value(UBound(Cpax_value) + 1)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case UBound(aktueller_Node_Impedance.x_data_Node, 1)    'second
                                        FormTextBox.AppendText("R" & j & k & "   " & "Knoten" & j & k & "  " & "Knoten" & j + 1 & k & "a" & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("V" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "     " & "port" & port & "  0" & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "Knoten" & j & k & "   " & "port" & port & "  " & L(j - 1) & vbNewLine)
                                        Cpax_name(UBound(Cpax_name)) = "V" & j & k
                                        Cpax_value(UBound(Cpax_value)) = CStr(R(j - 1))
                                        ReDim Preserve Cpax_name(UBound(Cpax_name) + 1)
                                        ReDim Preserve Cpax_value(UBound(Cpax_value) + 1)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case Else
                                        FormTextBox.AppendText("R" & j & k & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("V" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "   " & "Knoten" & j + 1 & k & "  " & "0" & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & vbNewLine)
                                        Inductor_SubCirKuitln_In(UBound(Inductor_SubCirKuitln_In)) = "L" & j & k & "    " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1)
                                        Cpax_name(UBound(Cpax_name)) = "V" & j & k
                                        Cpax_value(UBound(Cpax_value)) = CStr(R(j - 1))
                                        ReDim Preserve Cpax_name(UBound(Cpax_name) + 1)
                                        ReDim Preserve Cpax_value(UBound(Cpax_value) + 1)
                                        Steurparameter(k, j) = "L" & j & k
                                End Select
                            Next
                        Next

                    End If


                    '###########################################
                    'K generieren 

                    If anzahl_segmente >= 2 Then

                        ' Coupling needs two or more wires. An LTspice K statement may list many
                        ' inductors, so each cell gets one K line that couples that cell's
                        ' inductor on every wire through the shared parameter K_Fac.
                        Dim finish As Integer
                        finish = UBound(aktueller_Node_Impedance.x_data_Node, 1)

                        Dim Knummer As Integer = 0
                        K_Text = ""

                        TextBox_K_Faktor.Text = Replace(TextBox_K_Faktor.Text, ",", ".")
                        ' The coupling text was already validated and normalised above, so this
                        ' re-read yields the same K_Faktor.
                        K_Faktor = CDbl(TextBox_K_Faktor.Text)

                        FormTextBox.AppendText(".param K_Fac=" & K_Faktor & vbNewLine)
                        ' Example for 3 wires without power loss: cell 2 gives "K2  L12  L22  L32
                        ' {K_Fac}".
                        For pri = 1 To finish

                            Knummer = Knummer + 1
                            K_Text = "K" & Knummer.ToString & " "

                            For k = 1 To anzahl_segmente

                                ' Names here follow the order each LTspice ladder uses for its
                                ' elements: "L" & wire & segment without power loss, and
                                ' "L" & segment & wire with power loss.
                                If power_loss_CheckBox.Checked = True Then
                                    K_Text = K_Text & " L" & pri.ToString() & k.ToString & " "
                                Else
                                    K_Text = K_Text & " L" & k.ToString & pri.ToString() & " "
                                End If

                            Next

                            FormTextBox.AppendText(K_Text & " {K_Fac}" & vbNewLine)
                        Next

                    End If


                Else

                    '###########################################
                    'Innercircuit erstelle Spice3

                    If power_loss_CheckBox.Checked = False Then

                        ' Spice3 cells are the same parallel R and L as in LTspice, without Rser
                        ' and with cell-first names, e.g. L21 is cell 2 of wire 1.
                        For k = 1 To anzahl_segmente
                            For j = 1 To UBound(aktueller_Node_Impedance.x_data_Node, 1)
                                Select Case j
                                    Case 1    'first
                                        FormTextBox.AppendText("R" & j & k & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & vbNewLine)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case UBound(aktueller_Node_Impedance.x_data_Node, 1)    'second
                                        FormTextBox.AppendText("R" & j & k & "   " & "Knoten" & j & k & "   " & "port" & port & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "Knoten" & j & k & "   " & "port" & port & "  " & L(j - 1) & vbNewLine)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case Else
                                        FormTextBox.AppendText("R" & j & k & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & vbNewLine)
                                        Inductor_SubCirKuitln_In(UBound(Inductor_SubCirKuitln_In)) = "L" & j & k & "    " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1)
                                        Steurparameter(k, j) = "L" & j & k
                                End Select
                            Next
                        Next

                    Else

                        ' Same cell layout and names as the LTspice power-loss ladder, again
                        ' recording each sense source and resistance for the loss chain.
                        For k = 1 To anzahl_segmente
                            For j = 1 To UBound(aktueller_Node_Impedance.x_data_Node, 1)

                                Select Case j
                                    Case 1    'first
                                        FormTextBox.AppendText("R" & j & k & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "a" & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("V" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "     " & "Knoten" & j + 1 & k & "  " & "0" & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "port" & port & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & vbNewLine)
                                        Cpax_name(UBound(Cpax_name)) = "V" & j & k
                                        Cpax_value(UBound(Cpax_value)) = CStr(R(j - 1))
                                        ReDim Preserve Cpax_name(UBound(Cpax_name) + 1)
                                        ReDim Preserve Cpax_value(UBound(Cpax_value) + 1)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case UBound(aktueller_Node_Impedance.x_data_Node, 1)    'second
                                        FormTextBox.AppendText("R" & j & k & "   " & "Knoten" & j & k & "  " & "Knoten" & j + 1 & k & "a" & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("V" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "     " & "port" & port & "  0" & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "Knoten" & j & k & "   " & "port" & port & "  " & L(j - 1) & vbNewLine)
                                        Cpax_name(UBound(Cpax_name)) = "V" & j & k
                                        Cpax_value(UBound(Cpax_value)) = CStr(R(j - 1))
                                        ReDim Preserve Cpax_name(UBound(Cpax_name) + 1)
                                        ReDim Preserve Cpax_value(UBound(Cpax_value) + 1)
                                        Steurparameter(k, j) = "L" & j & k
                                        port = port + 1
                                    Case Else
                                        FormTextBox.AppendText("R" & j & k & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "  " & R(j - 1) & vbNewLine)
                                        FormTextBox.AppendText("V" & j & k & "   " & "Knoten" & j + 1 & k & "a" & "   " & "Knoten" & j + 1 & k & "  " & "0" & vbNewLine)
                                        FormTextBox.AppendText("L" & j & k & "   " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1) & vbNewLine)
                                        Inductor_SubCirKuitln_In(UBound(Inductor_SubCirKuitln_In)) = "L" & j & k & "    " & "Knoten" & j & k & "   " & "Knoten" & j + 1 & k & "  " & L(j - 1)
                                        Cpax_name(UBound(Cpax_name)) = "V" & j & k
                                        Cpax_value(UBound(Cpax_value)) = CStr(R(j - 1))
                                        ReDim Preserve Cpax_name(UBound(Cpax_name) + 1)
                                        ReDim Preserve Cpax_value(UBound(Cpax_value) + 1)
                                        Steurparameter(k, j) = "L" & j & k
                                End Select
                            Next
                        Next

                    End If

                    ' Here each K statement couples exactly two inductors, so each cell gets one
                    ' statement per pair of wires, numbered consecutively across all cells.
                    If anzahl_segmente >= 2 Then

                        Dim finish As Integer
                        finish = UBound(aktueller_Node_Impedance.x_data_Node, 1)
                        Dim Knummer As Integer = 0
                        Dim mal As Integer = 1
                        K_Text = ""

                        FormTextBox.AppendText(".param K_Fac=" & K_Faktor & vbNewLine)
                        For pri = 1 To UBound(aktueller_Node_Impedance.x_data_Node, 1)

                            For k = 1 To anzahl_segmente
                                ' mal rises with k, so sek starts at k and the k = sek case is
                                ' skipped, which yields each unordered pair once: 3 wires give
                                ' (1,2), (1,3) and (2,3) per cell, w·(w−1)/2 lines per cell. mal
                                ' is reset to 1 before the next cell.
                                For sek = mal To anzahl_segmente
                                    If k = sek Then
                                    Else
                                        Knummer = Knummer + 1
                                        ' Inductor names are "L" & cell & wire, as both Spice3
                                        ' ladders write them, e.g. "K1 L11 L12" couples cell 1 of
                                        ' wires 1 and 2.
                                        K_Text = "K" & Knummer & " L" & pri.ToString() & k.ToString() & " L" & pri.ToString() & sek.ToString() & " "
                                        FormTextBox.AppendText(K_Text & " {K_Fac}" & vbNewLine)
                                    End If
                                Next
                                mal = mal + 1
                            Next
                            mal = 1
                        Next

                    End If
                End If

                If power_loss_CheckBox.Checked = True Then
                    ' Dropping the trailing empty slot leaves exactly one entry per cell and wire.
                    ReDim Preserve Cpax_name(UBound(Cpax_name) - 1)
                    ReDim Preserve Cpax_value(UBound(Cpax_value) - 1)

                    Dim last_node As String = ""

                    For j As Integer = 0 To UBound(Cpax_name)

                        Select Case j
                            Case 0
                                FormTextBox.AppendText("H" & j + 1 & " " & "KnotenP" & j & " 0" & " " & " poly(1) " & Cpax_name(j) & " " & "0" & " " & "0" & " " & Cpax_value(j) & vbNewLine)
                                last_node = "KnotenP" & j
                            Case UBound(aktueller_Node_Impedance.x_data_Node, 1)
                                FormTextBox.AppendText("H" & j + 1 & " " & "KnotenP" & j & " " & last_node & " poly(1) " & Cpax_name(j) & " " & "0" & " " & "0" & " " & Cpax_value(j) & vbNewLine)
                                last_node = "KnotenP" & j
                            Case Else
                                FormTextBox.AppendText("H" & j + 1 & " " & "KnotenP" & j & " " & last_node & " poly(1) " & Cpax_name(j) & " " & "0" & " " & "0" & " " & Cpax_value(j) & vbNewLine)
                                last_node = "KnotenP" & j
                        End Select

                    Next

                    ' A 1e-6 ohm resistor ties the summed loss voltage to the PowerLoss terminal,
                    ' so that pin follows the total loss.
                    FormTextBox.AppendText("Rpow1 " & last_node & " " & "PowerLoss 1e-6" & vbNewLine)

                End If

                ' .ENDS closes the subcircuit under the same name as its .SUBCKT line.
                FormTextBox.AppendText(".ENDS " & SUBCKKT_Name)

                ' The .lib is saved to the folder part of SpeicherOrt followed by the base name
                ' and ".lib", and the symbol later uses the same base name with ".asy".
                Dim SpeicherOrt_ohneExtension As String = nur_FileName_ohne_Extension(SpeicherOrt)
                Dim Speicher_Pfad_Ohne_datei = nur_Pfad(SpeicherOrt)

                Dim SpeicherOrt_Modell As String = SpeicherOrt_ohneExtension & ".lib"
                speicher_TxTBox_in_Datei(Speicher_Pfad_Ohne_datei & SpeicherOrt_Modell, FormTextBox)

                ' The success message (symbol 0) is posted once the .lib is written, before the
                ' symbol is generated.
                Nachricht_short_text_Modelle = "save t : " & SpeicherOrt_Modell
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                Nachricht_symbol_Modelle = 0
                Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)


                ' The .asy text is an LTspice block symbol: Prefix X makes each placement a
                ' subcircuit call, Value names the subcircuit and ModelFile carries
                ' SpeicherOrt_Modell without the folder prefix.
                Dim FormTextBox_asy As New TextBox
                FormTextBox_asy.Visible = False
                FormTextBox_asy.AppendText("Version 4" & vbNewLine)
                FormTextBox_asy.AppendText("SymbolType BLOCK" & vbNewLine)

                ' In symbol grid units, wire k's pins sit at y = 32·k, with the left pin at x = 0
                ' and the right one at x = 256. The lower edge y1 is 32·w + 32 + 48, so 2 wires
                ' give 96 and y1 = 144, and the window for attribute 3 is placed at 96 − 176 =
                ' −80.
                Dim common_faktor As Integer = 32
                Dim My_Schmatic_Start_y As Integer = common_faktor * anzahl_segmente + common_faktor
                Dim Kreis_Durchmesser As Integer = 256
                FormTextBox_asy.AppendText("WINDOW 0 " & Kreis_Durchmesser / 2 & " " & "-128" & " Bottom 2" & vbNewLine)
                FormTextBox_asy.AppendText("WINDOW 3 " & Kreis_Durchmesser / 2 & " " & My_Schmatic_Start_y - 176 & " Top 2" & vbNewLine)
                FormTextBox_asy.AppendText("SYMATTR Prefix X" & vbNewLine)
                FormTextBox_asy.AppendText("SYMATTR Value " & SUBCKKT_Name & vbNewLine)
                FormTextBox_asy.AppendText("SYMATTR ModelFile " & SpeicherOrt_Modell & vbNewLine)

                port = 1
                Dim x As Integer = 112
                Dim y As Integer = -48
                Dim x1 As Integer = x + 32
                Dim y1 As Integer = My_Schmatic_Start_y + 48
                ' Three outlines spanning x 112 to 144, shifted by −4, 0 and +4 and reaching from
                ' y −48 to y1, are drawn across all the wire lines.
                FormTextBox_asy.AppendText("CIRCLE Normal " & x & " " & y & " " & x1 & " " & y1 & vbNewLine)
                FormTextBox_asy.AppendText("CIRCLE Normal " & x - 4 & " " & y & " " & x1 - 4 & " " & y1 & vbNewLine)
                FormTextBox_asy.AppendText("CIRCLE Normal " & x + 4 & " " & y & " " & x1 + 4 & " " & y1 & vbNewLine)
                ' Pins are numbered in the same sequence as the .SUBCKT port list, so SpiceOrder n
                ' connects to port n; a line from x 96 to 160 marks each wire.
                For k = 1 To anzahl_segmente
                    FormTextBox_asy.AppendText("PIN 0 " & common_faktor * k & " LEFT 8 " & vbNewLine)
                    FormTextBox_asy.AppendText("PINATTR PinName port" & port & " " & vbNewLine)
                    FormTextBox_asy.AppendText("PINATTR SpiceOrder " & port & " " & vbNewLine)
                    port = port + 1
                    FormTextBox_asy.AppendText("PIN " & Kreis_Durchmesser & " " & common_faktor * k & " RIGHT 8 " & vbNewLine)
                    FormTextBox_asy.AppendText("PINATTR PinName port" & port & " " & vbNewLine)
                    FormTextBox_asy.AppendText("PINATTR SpiceOrder " & port & " " & vbNewLine)
                    port = port + 1
                    FormTextBox_asy.AppendText("LINE Normal  96 " & common_faktor * k & " " & Kreis_Durchmesser - 96 & " " & common_faktor * k & vbNewLine)
                Next
                ' After the loop, port equals 2·w + 1, which is the PowerLoss terminal's position
                ' in the .SUBCKT line, so its pin at the bottom centre gets that SpiceOrder.
                If power_loss_CheckBox.Checked = True Then
                    FormTextBox_asy.AppendText("PIN " & Kreis_Durchmesser / 2 & " " & y1 & " BOTTOM 8 " & vbNewLine)
                    FormTextBox_asy.AppendText("PINATTR PinName PowerLoss " & vbNewLine)
                    FormTextBox_asy.AppendText("PINATTR SpiceOrder " & port & " " & vbNewLine)
                End If

                FormTextBox_asy.AppendText("LINE Normal 170 -21 164 -21" & vbNewLine)
                FormTextBox_asy.AppendText("LINE Normal 170 -21 170 1" & vbNewLine)
                FormTextBox_asy.AppendText("LINE Normal 170 1 176 -31" & vbNewLine)
                FormTextBox_asy.AppendText("LINE Normal 176 -31 198 -31" & vbNewLine)

                FormTextBox_asy.AppendText("TEXT " & Kreis_Durchmesser / 2 & " " & y1 + 16 & " Center 2 Output: voltage source" & vbNewLine)

                ' The symbol is saved in the same folder as the .lib, under the same base name
                ' with the .asy extension.
                Dim SpeicherOrt_Asy_Datei As String = SpeicherOrt_ohneExtension & ".asy"
                speicher_TxTBox_in_Datei(Speicher_Pfad_Ohne_datei & SpeicherOrt_Asy_Datei, FormTextBox_asy)

            End If
        End If

    End Sub


End Class
