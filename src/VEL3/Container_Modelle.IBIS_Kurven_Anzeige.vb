' Displays the curve view for the selected IBIS model node and fills it from the node's stored
' model text lines. Zeige_IBIS_Kurven first lays out the panel. It pulls the clamp, pull-up and
' pull-down tables through Suche_in_IBIS_File_Daten_Kurven and scans for every rising and falling
' waveform header to fill the two combo boxes and their index arrays. It stores the first
' waveforms as up or down curves according to Rising_Fall_Data_up_oder_down, then reads Ramp and
' C_comp values into text boxes before redrawing through Zeichne_IBIS_Kurven_Selected_Index. The
' two legend picture boxes can be dragged with the left mouse button, and their handlers share the
' nStartPos and nDragPos fields.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Drawing


#End Region ' Imports

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "Zeige_IBIS_Kurven"

    ''' <summary>
    ''' Rebuilds the whole curve view for aktueller_Node_IBIS: layout first, then curve tables
    ''' written into the node, then combo box lists and text boxes, then a redraw if rising
    ''' waveforms were found.
    ''' </summary>
    Sub Zeige_IBIS_Kurven()

        '' Panel wieder sichtbar machen und nach vorne bringen
        PictureBox_Power_Clamp_Legende.Visible = False
        ' Only the GND clamp legend starts out visible; the power clamp legend stays hidden.
        PictureBox_GND_Clamp_Legende.Visible = True
        ' The data text box gets a fixed size and position but stays hidden; it is brought to the
        ' front so it lies above the other controls whenever it is made visible.
        TextBox_IBIS_Daten.Width = 500
        TextBox_IBIS_Daten.Height = 200
        TextBox_IBIS_Daten.Left = 10
        TextBox_IBIS_Daten.Top = 50
        TextBox_IBIS_Daten.Visible = False
        TextBox_IBIS_Daten.BringToFront()

        Panel_IBIS_Kurven.Left = 0
        Panel_IBIS_Kurven.Top = ToolStrip_IBIS_Modelle.Height
        ' Since Left is 0, the panel spans the host panel minus 5 pixels in width, and fills the
        ' height below the tool strip minus 5; for a 800x600 host with a 25 pixel tool strip that
        ' gives 795x570.
        Panel_IBIS_Kurven.Width = Modelle_IBIS_Panel.Width - 2 * Panel_IBIS_Kurven.Left - 5
        Panel_IBIS_Kurven.Height = Modelle_IBIS_Panel.Height - Panel_IBIS_Kurven.Top - 5
        Panel_IBIS_Kurven.Visible = True
        Panel_IBIS_Kurven.BringToFront()

        ' Docking with Fill makes the tab control follow the panel size set just above.
        TabControl_IBIS_Kurven.Dock = DockStyle.Fill
        TabControl_IBIS_Kurven.Visible = True
        TabControl_IBIS_Kurven.BringToFront()

        ' Without a selected node only the layout above is applied; all curve and text box updates
        ' below need a node.
        If Not (IsNothing(aktueller_Node_IBIS)) Then
            If Panel_IBIS_Kurven.Visible = True Then

                Panel_IBIS_Pin_Info.Visible = False

                ' These placeholders are replaced again by "--" further down; only the "--" value
                ' is what the per-100 conversion checks for.
                Model_Info_dV_dt_rise_Min_TXB.Text = "---"
                Model_Info_dV_dt_rise_Typ_TXB.Text = "---"
                Model_Info_dV_dt_rise_Max_TXB.Text = "---"
                Model_Info_dV_dt_fall_Min_TXB.Text = "---"
                Model_Info_dV_dt_fall_Typ_TXB.Text = "---"
                Model_Info_dV_dt_fall_Max_TXB.Text = "---"

                Model_Info_dV_dt_rise_Min_TXB_100.Text = "---"
                Model_Info_dV_dt_rise_Typ_TXB_100.Text = "---"
                Model_Info_dV_dt_rise_Max_TXB_100.Text = "---"
                Model_Info_dV_dt_fall_Min_TXB_100.Text = "---"
                Model_Info_dV_dt_fall_Typ_TXB_100.Text = "---"
                Model_Info_dV_dt_fall_Max_TXB_100.Text = "---"
                Model_Info_C_comp_Min_TXB.Text = "---"
                Model_Info_C_comp_Typ_TXB.Text = "---"
                Model_Info_C_comp_Max_TXB.Text = "---"


                '' Auslesen der Clamp Kurven
                Dim Kurven_Temp As Double(,)

                ' The one-element array is immediately replaced by the node's own array, so both
                ' names refer to the same lines.
                Dim Original_Daten(0) As String
                Original_Daten = aktueller_Node_IBIS.Modelle_Orginal_Daten

                ''''''''''''''''''''
                '' Power_clamp        
                ''''''''''''''''''''
                Kurven_Temp = Nothing
                '' Suche in IBIS File nach Kurve
                Suche_in_IBIS_File_Daten_Kurven("[POWER_clamp]", Kurven_Temp, Original_Daten, 3, 0)
                '' Kurve in das jeweilige Node einfügen
                If Not IsNothing(Kurven_Temp) Then
                    ' A curve is written to the node only when the search returned data; if the
                    ' keyword is missing, the node keeps whatever clamp curve it already held.
                    aktueller_Node_IBIS.Modelle_IBIS_Power_Clamp = Kurven_Temp
                End If

                '''''''''''''''''
                '' GND_clamp
                '''''''''''''''''
                Kurven_Temp = Nothing
                '' Suche in IBIS File nach Kurve
                Suche_in_IBIS_File_Daten_Kurven("[GND_clamp]", Kurven_Temp, Original_Daten, 3, 0)
                '' Kurve in das jeweilige Node einfügen
                If Not IsNothing(Kurven_Temp) Then
                    aktueller_Node_IBIS.Modelle_IBIS_GND_Clamp = Kurven_Temp
                End If


                '''''''''''
                '' Pullup
                '''''''''''
                Kurven_Temp = Nothing
                '' Suche in IBIS File nach Kurve
                Suche_in_IBIS_File_Daten_Kurven("[Pullup]", Kurven_Temp, Original_Daten, 3, 0)
                '' Kurve in das jeweilige Node einfügen
                If Not IsNothing(Kurven_Temp) Then
                    aktueller_Node_IBIS.Modelle_IBIS_PullUp = Kurven_Temp
                End If


                '''''''''''''
                '' Pulldown
                '''''''''''''
                Kurven_Temp = Nothing
                '' Suche in IBIS File nach Kurve
                Suche_in_IBIS_File_Daten_Kurven("[Pulldown]", Kurven_Temp, Original_Daten, 3, 0)
                '' Kurve in das jeweilige Node einfügen
                If Not IsNothing(Kurven_Temp) Then
                    aktueller_Node_IBIS.Modelle_IBIS_PullDown = Kurven_Temp
                End If


                '''''''''''''''''''''''''''''''''''
                '' Rising und Falling Waveform
                '''''''''''''''''''''''''''''''''''

                '''''''''''''''''
                ''   Rising Waveform
                '''''''''''''''''


                Dim Zeile_Temp As String

                ' Space and tab separate the columns of the Ramp and C_comp lines parsed further
                ' down.
                Dim trennzeichen_Leerzeichen() As String
                trennzeichen_Leerzeichen = {" ", vbTab}

                '' Infos aus Model nehmen
                Dim Waveform_Vergleicher(2) As String
                ' Fixture keywords used to read R_load and supply voltage, to build each
                ' waveform's combo box label and, passed on, to tell up from down waveforms.
                Waveform_Vergleicher(0) = "R_fixture"
                Waveform_Vergleicher(1) = "V_fixture"
                Waveform_Vergleicher(2) = "C_fixture"


                Dim Info_Vergleicher_Zeile_up As String
                Dim Info_Vergleicher_Zeile_down As String

                Dim Waveform_Zeile As String
                Waveform_Zeile = ""
                ComboBox_Rising.Items.Clear()
                ' Row 0 holds the line index of each waveform header, row 1 its label; the array
                ' always ends with one empty column that the next hit fills.
                ReDim ComboBox_Rising_Array(1, 0)
                Dim Variation_Hilfe As String
                Dim Schleifen_min_max_index As String

                Dim Rustzustandspannung As String

                '' Infos aus Model nehmen
                Schleifen_min_max_index = "[Rising Waveform]"
                If Not IsNothing(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then

                    ' Reset to "--" so that a model without fixture lines shows placeholders
                    ' rather than the values of the model shown before.
                    TextBox_IBIS_Modell_PWR_Supply.Text = "--"
                    TextBox_IBIS_Modell_R_load.Text = "--"

                    For nr_index As Integer = 0 To UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten)
                        Info_Vergleicher_Zeile_up = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index)
                        '' Das nächste Model gefunden??
                        If IsNothing(Info_Vergleicher_Zeile_up) Then
                            Exit For
                        ElseIf nr_index + 1 > UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
                            ' The last line is never treated as a header, since a header there
                            ' could have no body lines after it.
                            Exit For
                        End If
                        Variation_Hilfe = Schleifen_min_max_index
                        ' Escaping is needed because the brackets would otherwise form a regex
                        ' character class; the optional whitespace makes this a case-insensitive
                        ' match of the header anywhere in the line, so "[rising waveform]" also
                        ' counts.
                        If (System.Text.RegularExpressions.Regex.IsMatch(Info_Vergleicher_Zeile_up, "\s?" + Regex.Escape(Variation_Hilfe), System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                            '' jetzt muss ich alle weiteren Zeilen abarbeiten bis ein neues "[" erkannt wird
                            For nr_index_2 As Integer = nr_index + 1 To UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten)
                                ' A waveform's body runs until the array ends, an empty entry
                                ' appears or a line starts with "[" in its first column, which is
                                ' the next keyword section.
                                Info_Vergleicher_Zeile_down = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index_2)
                                If IsNothing(Info_Vergleicher_Zeile_down) Then
                                    Exit For
                                ElseIf InStr(Info_Vergleicher_Zeile_down, "[") = 1 Then
                                    Exit For
                                End If
                                '' R_fixture und V_fixture auslesen
                                If InStr(Info_Vergleicher_Zeile_down, Waveform_Vergleicher(0)) = 1 Then
                                    ' The keyword and every "=" are removed and the rest is
                                    ' normalised through CDbl when numeric; "R_fixture = 50"
                                    ' becomes " 50 " and then "50", while non-numeric text is
                                    ' shown as stripped.
                                    TextBox_IBIS_Modell_R_load.Text = Replace(Info_Vergleicher_Zeile_down, Waveform_Vergleicher(0), "")
                                    TextBox_IBIS_Modell_R_load.Text = Replace(TextBox_IBIS_Modell_R_load.Text, "=", "")
                                    If IsNumeric(TextBox_IBIS_Modell_R_load.Text) Then
                                        TextBox_IBIS_Modell_R_load.Text = CDbl(TextBox_IBIS_Modell_R_load.Text).ToString
                                    End If
                                End If

                                Dim Rustzustandspannung_berechnet As Boolean = False

                                ' Only supply voltages above 0.1 are shown, so "V_fixture = 3.3"
                                ' displays 3.3 while "V_fixture = 0.0" leaves the text box
                                ' unchanged.
                                If InStr(Info_Vergleicher_Zeile_down, Waveform_Vergleicher(1)) = 1 Then
                                    Rustzustandspannung = Replace(Info_Vergleicher_Zeile_down, Waveform_Vergleicher(1), "")
                                    Rustzustandspannung = Replace(Rustzustandspannung, "=", "")
                                    If IsNumeric(Rustzustandspannung) Then
                                        If CDbl(Rustzustandspannung) > 0.1 Then
                                            If Not Rustzustandspannung_berechnet Then
                                                TextBox_IBIS_Modell_PWR_Supply.Text = CDbl(Rustzustandspannung).ToString
                                                Rustzustandspannung_berechnet = True
                                            End If
                                        End If
                                    End If
                                End If

                                '' Schleife um alle Infos aus der Zeile raus zu suchen
                                For Waveform_Schleifen_nr As Integer = 0 To UBound(Waveform_Vergleicher)
                                    ' InStr returns 1 only for a match at the first character, so
                                    ' only lines that begin with a fixture keyword are collected;
                                    ' a line like "V_fixture_min = 3.0" counts too, while indented
                                    ' lines do not.
                                    If InStr(Info_Vergleicher_Zeile_down, Waveform_Vergleicher(Waveform_Schleifen_nr)) = 1 Then
                                        Waveform_Zeile = Waveform_Zeile + Info_Vergleicher_Zeile_down + "_"
                                    End If
                                Next
                            Next
                            ' The header line index is stored as the start position for later
                            ' curve lookups; the label is the fixture lines joined with "_" and
                            ' stripped of spaces, e.g. "R_fixture = 50" and "V_fixture = 0" give
                            ' "R_fixture=50_V_fixture=0_".
                            ComboBox_Rising_Array(0, UBound(ComboBox_Rising_Array, 2)) = nr_index
                            ComboBox_Rising_Array(1, UBound(ComboBox_Rising_Array, 2)) = Replace(Waveform_Zeile, " ", "")
                            ' ReDim Preserve can only resize the last dimension, which is why
                            ' entries are columns; each hit appends a fresh empty column.
                            ReDim Preserve ComboBox_Rising_Array(1, UBound(ComboBox_Rising_Array, 2) + 1)
                        End If
                        Waveform_Zeile = ""
                    Next
                End If

                '' jetzt alle gefunden Waveforms in die ComboBoxen einfügen
                For nr_index As Integer = 0 To UBound(ComboBox_Rising_Array, 2) - 1
                    ' The loop bound already skips the trailing empty column; this check also
                    ' stops at the first column without a line index.
                    If IsNothing(ComboBox_Rising_Array(0, nr_index)) Then
                        Exit For
                    End If
                    ComboBox_Rising.Items.Add(ComboBox_Rising_Array(1, nr_index))
                Next


                Dim Variation As String = ""

                '' die erste Waveform des Index 0 in die Pictures einlesen
                If Not IsNothing(ComboBox_Rising_Array(0, 0)) Then

                    ' Shows the label of the first rising waveform, matching the curve loaded just
                    ' below.
                    ComboBox_Rising.SelectedIndex = 0

                    ' Rising
                    Kurven_Temp = Nothing
                    '' Suche in IBIS File nach Kurve
                    Suche_in_IBIS_File_Daten_Kurven("[Rising Waveform]", Kurven_Temp, Original_Daten, 3, ComboBox_Rising_Array(0, 0))
                    ' The stored header line index tells the search which waveform table to read;
                    ' Rising_Fall_Data_up_oder_down then decides whether it is a "down" curve or
                    ' an up curve, and an empty result stores nothing for this first waveform.
                    Variation = Rising_Fall_Data_up_oder_down(Kurven_Temp, Original_Daten, 3, ComboBox_Rising_Array(0, 0), Waveform_Vergleicher)
                    If Variation <> "" Then
                        If Variation = "down" Then
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down = Kurven_Temp
                            End If
                        Else
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up = Kurven_Temp
                            End If
                        End If
                    End If


                    ' The second rising waveform comes from column 1; when only one waveform
                    ' exists, that column is the empty trailing one.
                    Kurven_Temp = Nothing
                    '' Suche in IBIS File nach Kurve
                    Suche_in_IBIS_File_Daten_Kurven("[Rising Waveform]", Kurven_Temp, Original_Daten, 3, ComboBox_Rising_Array(0, 1))
                    Variation = Rising_Fall_Data_up_oder_down(Kurven_Temp, Original_Daten, 3, ComboBox_Rising_Array(0, 1), Waveform_Vergleicher)
                    If Variation <> "" Then
                        If Variation = "down" Then
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down = Kurven_Temp
                            End If
                        Else
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up = Kurven_Temp
                            End If
                        End If
                    Else
                        ' When the second lookup yields no direction, the node's rising down curve
                        ' is cleared while its up curve stays.
                        aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down = Nothing
                    End If


                End If


                ''''''''''''''''''''''''
                '' Falling Waveform
                ''''''''''''''''''''''''


                '' Infos aus Model nehmen
                Waveform_Zeile = ""
                ' The falling list is rebuilt the same way as the rising one, but without reading
                ' R_load or supply voltage.
                ComboBox_Faling.Items.Clear()
                ReDim ComboBox_Faling_Array(1, 0)
                Schleifen_min_max_index = "[Falling Waveform]"
                If Not IsNothing(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
                    For nr_index As Integer = 0 To UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten)
                        Info_Vergleicher_Zeile_up = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index)
                        '' Das nächste Model gefunden??
                        If IsNothing(Info_Vergleicher_Zeile_up) Then
                            Exit For
                        ElseIf nr_index + 1 > UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
                            Exit For
                        End If
                        Variation_Hilfe = Schleifen_min_max_index
                        If (System.Text.RegularExpressions.Regex.IsMatch(Info_Vergleicher_Zeile_up, "\s?" + Regex.Escape(Variation_Hilfe), System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                            '' jetzt muss ich alle weiteren Zeilen abarbeiten bis ein neues "[" erkannt wird
                            For nr_index_2 As Integer = nr_index + 1 To UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten)
                                Info_Vergleicher_Zeile_down = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index_2)
                                If IsNothing(Info_Vergleicher_Zeile_down) Then
                                    Exit For
                                ElseIf InStr(Info_Vergleicher_Zeile_down, "[") = 1 Then
                                    Exit For
                                End If
                                '' Schleife um alle Infos aus der Zeile raus zu suchen
                                For Waveform_Schleifen_nr As Integer = 0 To UBound(Waveform_Vergleicher)
                                    If InStr(Info_Vergleicher_Zeile_down, Waveform_Vergleicher(Waveform_Schleifen_nr)) = 1 Then
                                        Waveform_Zeile = Waveform_Zeile + Info_Vergleicher_Zeile_down + "_"
                                    End If
                                Next
                            Next

                            ' Same layout as the rising array: header line index in row 0, joined
                            ' fixture label in row 1, empty column appended after each hit.
                            ComboBox_Faling_Array(0, UBound(ComboBox_Faling_Array, 2)) = nr_index
                            ComboBox_Faling_Array(1, UBound(ComboBox_Faling_Array, 2)) = Replace(Waveform_Zeile, " ", "")
                            ReDim Preserve ComboBox_Faling_Array(1, UBound(ComboBox_Faling_Array, 2) + 1)
                        End If
                        Waveform_Zeile = ""
                    Next
                End If

                '' jetzt alle gefunden Waveforms in die ComboBoxen einfügen
                For nr_index As Integer = 0 To UBound(ComboBox_Faling_Array, 2) - 1
                    ' Unlike the rising list there is no check for an empty index here; the bound
                    ' alone skips the trailing empty column.
                    ComboBox_Faling.Items.Add(ComboBox_Faling_Array(1, nr_index))
                Next

                '' die erste Waveform des Index 0 in die Pictures einlesen
                If Not IsNothing(ComboBox_Faling_Array(0, 0)) Then

                    ' Selects the first falling waveform label, matching the curve loaded just
                    ' below.
                    ComboBox_Faling.SelectedIndex = 0

                    ' Falling 
                    Kurven_Temp = Nothing
                    '' Suche in IBIS File nach Kurve
                    Suche_in_IBIS_File_Daten_Kurven("[Falling Waveform]", Kurven_Temp, Original_Daten, 3, ComboBox_Faling_Array(0, 0))
                    '' Kurve in das jeweilige Node einfügen
                    Variation = Rising_Fall_Data_up_oder_down(Kurven_Temp, Original_Daten, 3, ComboBox_Faling_Array(0, 0), Waveform_Vergleicher)
                    If Variation <> "" Then
                        If Variation = "down" Then
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down = Kurven_Temp
                            End If
                        Else
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up = Kurven_Temp
                            End If
                        End If
                    Else
                        ' Here even the first falling lookup clears the down curve when no
                        ' direction is found, which the first rising lookup does not do.
                        aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down = Nothing
                    End If

                    Kurven_Temp = Nothing
                    '' Suche in IBIS File nach Kurve
                    Suche_in_IBIS_File_Daten_Kurven("[Falling Waveform]", Kurven_Temp, Original_Daten, 3, ComboBox_Faling_Array(0, 1))
                    '' Kurve in das jeweilige Node einfügen
                    Variation = Rising_Fall_Data_up_oder_down(Kurven_Temp, Original_Daten, 3, ComboBox_Faling_Array(0, 1), Waveform_Vergleicher)
                    If Variation <> "" Then
                        If Variation = "down" Then
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down = Kurven_Temp
                            End If
                        Else
                            If Not IsNothing(Kurven_Temp) Then
                                aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up = Kurven_Temp
                            End If
                        End If
                    Else
                        aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down = Nothing
                    End If

                End If


                '''''''''''''''''''''
                '' dv/dt_r & f      
                '''''''''''''''''''''

                Model_Info_dV_dt_rise_Min_TXB.Text = "--"
                ' These "--" values are the markers tested before the per-100 values are computed.
                Model_Info_dV_dt_rise_Typ_TXB.Text = "--"
                Model_Info_dV_dt_rise_Max_TXB.Text = "--"
                Model_Info_dV_dt_fall_Min_TXB.Text = "--"
                Model_Info_dV_dt_fall_Typ_TXB.Text = "--"
                Model_Info_dV_dt_fall_Max_TXB.Text = "--"

                Model_Info_dV_dt_rise_Min_TXB_100.Text = "--"
                Model_Info_dV_dt_rise_Typ_TXB_100.Text = "--"
                Model_Info_dV_dt_rise_Max_TXB_100.Text = "--"
                Model_Info_dV_dt_fall_Min_TXB_100.Text = "--"
                Model_Info_dV_dt_fall_Typ_TXB_100.Text = "--"
                Model_Info_dV_dt_fall_Max_TXB_100.Text = "--"

                ' Becomes True once a "[Ramp]" section start is seen; before that, lines are only
                ' skipped.
                Dim Block_Info_erkannt As Boolean = False

                '' Infos aus Model nehmen
                If Not IsNothing(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
                    For nr_index As Integer = 0 To UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten)
                        Zeile_Temp = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index)
                        '' Das nächste Model gefunden??
                        If IsNothing(Zeile_Temp) Then
                            Exit For
                        ElseIf nr_index + 1 >= UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
                            Exit For
                        End If
                        ' The section start must be exactly "[Ramp]" in the first column, with
                        ' that case.
                        If InStr(Zeile_Temp, "[Ramp]") = 1 Then
                            Block_Info_erkannt = True
                        End If
                        ' The line parsed is always the one after the current index, so the
                        ' "[Ramp]" line itself is never parsed but the first line after it is.
                        Zeile_Temp = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index + 1)
                        If IsNothing(Zeile_Temp) Then
                            Exit For
                        ElseIf InStr(Zeile_Temp, "[") = 1 And Block_Info_erkannt = True Then
                            Exit For
                        End If

                        '' Infos aus der Zeile in die TextBoxen einschreiben
                        If InStr(Zeile_Temp, "|") = 0 And Block_Info_erkannt = True Then
                            If InStr(Zeile_Temp, "dV/dt_r") <> 0 Then
                                ' Unit letters are removed before splitting; the keyword itself
                                ' loses its V and becomes "d/dt_r", still token 0. Tokens 1, 2 and
                                ' 3 are typ, min and max, so a line with fewer than four tokens
                                ' throws an index error.
                                Zeile_Temp = Replace(Zeile_Temp, "A", "")
                                Zeile_Temp = Replace(Zeile_Temp, "V", "")
                                Zeile_Temp = Replace(Zeile_Temp, "S", "")
                                Zeile_Temp = Replace(Zeile_Temp, "s", "")
                                Dim Zeilen_Werte = Zeile_Temp.Split(trennzeichen_Leerzeichen, StringSplitOptions.RemoveEmptyEntries)
                                ' "dV/dt_r 1.2/0.5n 0.9/0.6n 1.5/0.4n" gives Typ 1.2/0.5n, Min
                                ' 0.9/0.6n and Max 1.5/0.4n.
                                Model_Info_dV_dt_rise_Min_TXB.Text = Zeilen_Werte(2)
                                Model_Info_dV_dt_rise_Typ_TXB.Text = Zeilen_Werte(1)
                                Model_Info_dV_dt_rise_Max_TXB.Text = Zeilen_Werte(3)
                            End If
                            If InStr(Zeile_Temp, "dV/dt_f") <> 0 Then
                                Zeile_Temp = Replace(Zeile_Temp, "A", "")
                                Zeile_Temp = Replace(Zeile_Temp, "V", "")
                                Zeile_Temp = Replace(Zeile_Temp, "S", "")
                                Zeile_Temp = Replace(Zeile_Temp, "s", "")
                                Dim Zeilen_Werte = Zeile_Temp.Split(trennzeichen_Leerzeichen, StringSplitOptions.RemoveEmptyEntries)
                                Model_Info_dV_dt_fall_Min_TXB.Text = Zeilen_Werte(2)
                                Model_Info_dV_dt_fall_Typ_TXB.Text = Zeilen_Werte(1)
                                Model_Info_dV_dt_fall_Max_TXB.Text = Zeilen_Werte(3)
                            End If
                        End If
                    Next
                End If
                ' Each per-100 box is filled only when its source box was changed from "--";
                ' otherwise it keeps the "--" set above.
                If Model_Info_dV_dt_rise_Min_TXB.Text <> "--" Then Model_Info_dV_dt_rise_Min_TXB_100.Text = Berechne_Ramp_Daten_100(Model_Info_dV_dt_rise_Min_TXB.Text)
                If Model_Info_dV_dt_rise_Typ_TXB.Text <> "--" Then Model_Info_dV_dt_rise_Typ_TXB_100.Text = Berechne_Ramp_Daten_100(Model_Info_dV_dt_rise_Typ_TXB.Text)
                If Model_Info_dV_dt_rise_Max_TXB.Text <> "--" Then Model_Info_dV_dt_rise_Max_TXB_100.Text = Berechne_Ramp_Daten_100(Model_Info_dV_dt_rise_Max_TXB.Text)
                If Model_Info_dV_dt_fall_Min_TXB.Text <> "--" Then Model_Info_dV_dt_fall_Min_TXB_100.Text = Berechne_Ramp_Daten_100(Model_Info_dV_dt_fall_Min_TXB.Text)
                If Model_Info_dV_dt_fall_Typ_TXB.Text <> "--" Then Model_Info_dV_dt_fall_Typ_TXB_100.Text = Berechne_Ramp_Daten_100(Model_Info_dV_dt_fall_Typ_TXB.Text)
                If Model_Info_dV_dt_fall_Max_TXB.Text <> "--" Then Model_Info_dV_dt_fall_Max_TXB_100.Text = Berechne_Ramp_Daten_100(Model_Info_dV_dt_fall_Max_TXB.Text)

                Model_Info_C_comp_Min_TXB.Text = "--"
                Model_Info_C_comp_Typ_TXB.Text = "--"
                Model_Info_C_comp_Max_TXB.Text = "--"

                ' For C_comp the flag starts True, so no section header is needed, and the scan
                ' ends at the first line that starts with "[".
                Block_Info_erkannt = True

                '' Infos aus Model nehmen
                If Not IsNothing(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
                    For nr_index As Integer = 0 To UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten)
                        Zeile_Temp = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index)
                        '' Das nächste Model gefunden??
                        If IsNothing(Zeile_Temp) Then
                            Exit For
                        ElseIf nr_index + 1 >= UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
                            Exit For
                        End If
                        ' Unlike the Ramp scan, the current line itself is checked and parsed
                        ' here, with no look-ahead.
                        Zeile_Temp = aktueller_Node_IBIS.Modelle_Orginal_Daten(nr_index)
                        If IsNothing(Zeile_Temp) Then
                            Exit For
                        ElseIf InStr(Zeile_Temp, "[") = 1 And Block_Info_erkannt = True Then
                            Exit For
                        End If
                        '' Infos aus der Zeile in die TextBoxen einschreiben
                        If InStr(Zeile_Temp, "|") = 0 And Block_Info_erkannt = True Then
                            If InStr(Zeile_Temp, "C_comp") <> 0 Then
                                ' The keyword has none of the removed letters, so "C_comp 5.0pF
                                ' 4.0pF 6.0pF" becomes "C_comp 5.0p 4.0p 6.0p", giving Typ 5.0p,
                                ' Min 4.0p and Max 6.0p; fewer than four tokens throws an index
                                ' error.
                                Zeile_Temp = Replace(Zeile_Temp, "A", "")
                                Zeile_Temp = Replace(Zeile_Temp, "V", "")
                                Zeile_Temp = Replace(Zeile_Temp, "S", "")
                                Zeile_Temp = Replace(Zeile_Temp, "F", "")
                                Dim Zeilen_Werte = Zeile_Temp.Split(trennzeichen_Leerzeichen, StringSplitOptions.RemoveEmptyEntries)
                                Model_Info_C_comp_Min_TXB.Text = Zeilen_Werte(2)
                                Model_Info_C_comp_Typ_TXB.Text = Zeilen_Werte(1)
                                Model_Info_C_comp_Max_TXB.Text = Zeilen_Werte(3)
                            End If
                        End If
                    Next
                End If
                ' The open view of a model with waveforms is drawn again now that all its values are
                ' read.
                If ComboBox_Rising.Items.Count > 0 Then Zeichne_IBIS_Kurven_Selected_Index()
            End If
        End If


    End Sub

#End Region ''' Zeige_IBIS_Kurven

#Region "ClampKurveMove"
    ''' <summary>
    ''' The left button starts a drag by recording where the legend sits and where the cursor is;
    ''' the move handler then moves the legend by the cursor offset.
    ''' </summary>
    Private Sub PictureBox_Power_Clamp_Legende_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Power_Clamp_Legende.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Point in Screencoordinaten umrechnen um Verschiebung zu erhalten
            nStartPos = PictureBox_Power_Clamp_Legende.Location
            ' Screen coordinates are used because the legend moves under the cursor during the
            ' drag, so control-relative positions would shift with it.
            nDragPos = PictureBox_Power_Clamp_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_Power_Clamp_Legende_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_Power_Clamp_Legende.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Point in Screencoordinaten umrechnen um Verschiebung zu erhalten
            Dim NewDragPos As Point = PictureBox_Power_Clamp_Legende.PointToScreen(New Point(e.X, e.Y))
            ' New location is the start location plus the cursor's screen offset: starting at
            ' (100,40) with the cursor going from (500,300) to (520,310) moves the legend to
            ' (120,50).
            PictureBox_Power_Clamp_Legende.Location = New Point(nStartPos.X + NewDragPos.X - nDragPos.X, nStartPos.Y + NewDragPos.Y - nDragPos.Y)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same nStartPos and nDragPos fields as the power clamp legend; each MouseDown
    ''' overwrites them, so only one drag is tracked at a time.
    ''' </summary>
    Private Sub PictureBox_GND_Clamp_Legende_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_GND_Clamp_Legende.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Point in Screencoordinaten umrechnen um Verschiebung zu erhalten
            nStartPos = PictureBox_GND_Clamp_Legende.Location
            nDragPos = PictureBox_GND_Clamp_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_GND_Clamp_Legende_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_GND_Clamp_Legende.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Point in Screencoordinaten umrechnen um Verschiebung zu erhalten
            Dim NewDragPos As Point = PictureBox_GND_Clamp_Legende.PointToScreen(New Point(e.X, e.Y))
            ' Same offset calculation as for the power clamp legend, relative to the values
            ' recorded in the GND legend's MouseDown.
            PictureBox_GND_Clamp_Legende.Location = New Point(nStartPos.X + NewDragPos.X - nDragPos.X, nStartPos.Y + NewDragPos.Y - nDragPos.Y)
        End If
    End Sub

#End Region ' ClampKurveMove


End Class
