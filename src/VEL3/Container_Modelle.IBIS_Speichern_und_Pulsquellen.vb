' Writes and reads IBIS files, and turns the selected IBIS model into Spice subcircuits. Saving
' rebuilds an .ibs file from two header tables plus the pin and model nodes found at a fixed path
' in TreeView_Modelle_parameter; opening passes the chosen path to Lese_IBIS_Daten. Every Spice
' generator uses Model_IBIS2Spice_TextBox as a text buffer: it clears the box, appends netlist
' lines and hands the box to speicher_TxTBox_in_Datei. The simple driver and the pulse-source
' builders both read the switching frequency box, and the pulse builders may overwrite that box
' first. The Spice button and the pulse builders read aktueller_Node_IBIS, so a model node must be
' selected before they run.
Imports System.Math
Imports System.Resources
Imports System.ComponentModel


Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region ".. IBIS .."

    ''' <summary>
    ''' Writes the file in a fixed order: header rows, component rows, the pin header with one line
    ''' per pin node, then each model node's title followed by its stored lines, and a closing
    ''' [End]. Only column 1 of each header table is written.
    ''' </summary>
    Public Sub Speicher_IBIS_Daten(spath As String)

        ' The status label and bar stay visible for the whole write. They are hidden only if the
        ' Finally block is left without an exception.
        Label_IBIS_Modelle_Status.Visible = True
        ProgressBar_IBIS_Modelle_Status.Visible = True

        Dim Zeile_Index As Integer

        ' FileMode.Create replaces an existing file, and FileShare.Read lets other readers open it
        ' during the write.
        Dim fs As New System.IO.FileStream(spath, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)
        Dim sw As New System.IO.StreamWriter(fs)
        Try
        Label_IBIS_Modelle_Status.Text = "save data to  : " & nur_FileName(spath)

        Dim aktNode As My_Modelle_Node
        'file Information HEADER
        For Zeile_Index = 0 To UBound(FILE_HEADER_INFORMATION, 1)
            sw.WriteLine(FILE_HEADER_INFORMATION(Zeile_Index, 1))
        Next Zeile_Index

        ' Stopping one row short drops the table's own [End], so the single [End] written after
        ' the models closes the file.
        For Zeile_Index = 0 To UBound(COMPONENT_DESCRIPTION, 1) - 1 ' last line is allway [End]; don´t need it anymore
            ' Row 2 is the [Pin] line, which heads the pin lines below.
            If Zeile_Index <> 2 Then sw.WriteLine(COMPONENT_DESCRIPTION(Zeile_Index, 1))
        Next
        'Component Description is fix: [pin] model setting

        sw.WriteLine(PIN_DESCRIPTION_HEADER)
        ' Nodes(7).Nodes(0).Nodes(1) holds the lines written under the pin header. Each node's
        ' Modelle_Fitting_Typ string is written, not its Text.
        For Each aktNode In TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(1).Nodes
            sw.WriteLine(aktNode.Modelle_Fitting_Typ)
        Next

        ' Each node under Nodes(2) is emitted as its Text line followed by every row of
        ' Modelle_Orginal_Daten, in stored order.
        For Each aktNode In TreeView_Modelle_parameter.Nodes(7).Nodes(0).Nodes(2).Nodes
            sw.WriteLine(aktNode.Text)
            For Zeile_Index = 0 To UBound(aktNode.Modelle_Orginal_Daten, 1)
                sw.WriteLine(aktNode.Modelle_Orginal_Daten(Zeile_Index))
            Next Zeile_Index
        Next
        sw.WriteLine("[End]")
        Finally
        ' Closing the writer flushes its buffered text into the stream before the stream itself is
        ' closed.
        sw.Close() : fs.Close()
        sw.Dispose()
        fs.Dispose()
        End Try
        Label_IBIS_Modelle_Status.Visible = False
        ProgressBar_IBIS_Modelle_Status.Visible = False
    End Sub

    Private Sub SaveIBISAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveIBISAsToolStripMenuItem.Click
        save_IBIS_File_Dialog()
    End Sub

    Public Sub save_IBIS_File_Dialog()

        ' The suggested file name is the parent node's text without its extension, so
        ' aktueller_Node_IBIS and its parent must both be set.
        SaveFileDialog1.FileName = System.IO.Path.GetFileNameWithoutExtension(aktueller_Node_IBIS.Parent.Text)
        SaveFileDialog1.Filter = "IBIS file (*.ibs)|*.ibs"
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If SaveFileDialog1.FileName <> "" Then
                Modelle__TextBox_Status.AppendText("Start save .." & Date.Now.ToShortTimeString & vbCrLf)
                Nachricht_short_text_Modelle = "Start save .." : Nachricht_full_text_Modelle = Nachricht_short_text_Modelle : Nachricht_symbol_Modelle = 2
                Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                Modelle__TextBox_Status.AppendText("save : " & SaveFileDialog1.FileName & vbCrLf)
                ' The status box brackets the write with start and end times.
                Speicher_IBIS_Daten(SaveFileDialog1.FileName)
                Modelle__TextBox_Status.AppendText("End save" & Date.Now.ToShortTimeString & vbCrLf)
                Nachricht_short_text_Modelle = "end save .." : Nachricht_full_text_Modelle = Nachricht_short_text_Modelle : Nachricht_symbol_Modelle = 2
            End If
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton_IBIS_File_open.Click
        open_IBIS_File_Dialog()
    End Sub

    Private Sub OpenIBISFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenIBISFileToolStripMenuItem.Click
        open_IBIS_File_Dialog()
    End Sub

    Public Sub open_IBIS_File_Dialog()

        ' An empty name and single selection mean exactly one path reaches Lese_IBIS_Daten.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "ibis files|*.ibs"
        OpenFileDialog1.RestoreDirectory = False
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If OpenFileDialog1.FileName IsNot Nothing AndAlso OpenFileDialog1.FileName <> "" Then
                Modelle__TextBox_Status.AppendText("Start " & Date.Now.ToShortTimeString & vbCrLf)
                Lese_IBIS_Daten(OpenFileDialog1.FileName)
                Modelle__TextBox_Status.AppendText("Ende " & Date.Now.ToShortTimeString & vbCrLf)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Builds the simple Spice driver model. It previews the package RLC drawing, finds the supply
    ''' voltage, redraws, and after a Yes saves through save_IBIS_2_Spiceeinfach. The C_comp box
    ''' text is placed into Spice_Rpkgcomp.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Dim save_and_open As Boolean = True


        Modelle__TextBox_Status.Clear()
        Modelle__TextBox_Status.AppendText("start spice model calc ..." & vbCrLf)

        Dim Spice_Rpkg As String = "--"
        Dim Spice_Lpkg As String = "--"
        Dim Spice_Cpkg As String = "--"
        Dim Spice_Rpkgcomp As String = "--"
        Dim Spice_Lpkgcomp As String = "--"
        Dim Spice_Cpkgcomp As String = "--"
        Dim Fehler_Spice_Cpkgcomp As String = "--"

        Dim spice_modelle_mapping(,) As String

        Spice_Rpkgcomp = Model_Info_C_comp_Typ_TXB.Text

        Spice_Rpkg = Pin_Info_R_Typ_TXB.Text
        Spice_Lpkg = Pin_Info_L_Typ_TXB.Text
        Spice_Cpkg = Pin_Info_C_Typ_TXB.Text

        ' Called here with True, and again with False once a numeric voltage exists; if no valid
        ' voltage is found, the second call never happens.
        IBIS_2_Spice_Zeichne_RLC_in_pBox(Spice_Rpkg, Spice_Lpkg, Spice_Cpkg, Spice_Rpkgcomp, Spice_Lpkgcomp, Spice_Cpkgcomp, Fehler_Spice_Cpkgcomp, True)

        Dim i As Integer

        'versuche hier die Levels / Transitiontime ... usw rein zu bekommen. und die [Voltage range] zu finden .. oder dann per hand um zu fragen
        If IsNothing(aktueller_Node_IBIS.Modelle_Orginal_Daten) Then
        End If
        '////////////////////////////////////////////////////
        '// hole spannung
        '/////////////////////////////////////////////////////
        Dim Spannungsversorgung As String = ""

        Dim separatoren() As String = {" ", vbTab}
        ' Scans the model's stored lines for one that starts with [Voltage range]
        ' (case-insensitive) and takes the first value after the keyword. Example: "[Voltage
        ' range] 3.3 3.0 3.6" splits on spaces and tabs into "[Voltage", "range]", "3.3", …, so
        ' values(2) is 3.3, the typical column.
        For i = 0 To UBound(aktueller_Node_IBIS.Modelle_Orginal_Daten)
            If InStr(1, aktueller_Node_IBIS.Modelle_Orginal_Daten(i), "[Voltage range]", CompareMethod.Text) = 1 Then
                Dim values As Object = aktueller_Node_IBIS.Modelle_Orginal_Daten(i).Split(separatoren, System.StringSplitOptions.RemoveEmptyEntries)
                If UBound(values) >= 2 AndAlso IsNumeric(wandle_text_mit_n_p_f_in_ENG(values(2))) Then
                    ' The Double is stored back into a String variable, so the checks below test
                    ' its text form.
                    Spannungsversorgung = CDbl(wandle_text_mit_n_p_f_in_ENG(values(2)))
                    Exit For
                End If
            End If
        Next i
        ' With no usable line, the user is asked and the box defaults to 5. A cancelled box
        ' returns an empty string, which fails the numeric check below and triggers the second
        ' prompt.
        If Spannungsversorgung = "" Then
            Spannungsversorgung = InputBox("no Voltage for power supply found !", "no Voltage range", "5")
        End If

        If Not (IsNumeric(Spannungsversorgung)) Then
            Spannungsversorgung = InputBox("no valid Voltage for power supply !", "no valid Voltage !! please check your input !", "5")
        End If

        ' After two failed prompts the method returns without redrawing or saving.
        If Not (IsNumeric(Spannungsversorgung)) Then
            MessageBox.Show("no valid Voltage for power supply ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim aktuelle_Versorgungsspannung As Double = CDbl(Spannungsversorgung)
        Dim Tristate_Spannung As Double = aktuelle_Versorgungsspannung / 2.0

        '////////////////////////////////////////////////////
        '// modell definieren und erzeugen
        '/////////////////////////////////////////////////////
        IBIS_2_Spice_Zeichne_RLC_in_pBox(Spice_Rpkg, Spice_Lpkg, Spice_Cpkg, Spice_Rpkgcomp, Spice_Lpkgcomp, Spice_Cpkgcomp, Fehler_Spice_Cpkgcomp, False)


        ' save_and_open is always True here, so the Yes/No question is always asked; No ends the
        ' method with nothing saved.
        If save_and_open Then
            Dim dialog = MessageBox.Show("save spice model", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dialog = System.Windows.Forms.DialogResult.Yes Then
                ' Only the package R, L and C strings are passed. C_comp, the edge times and the
                ' frequency are read from the form by the save method.
                save_IBIS_2_Spiceeinfach(Spice_Rpkg, Spice_Lpkg, Spice_Cpkg)
            Else : Exit Sub
            End If
        Else : save_IBIS_2_Spiceeinfach(Spice_Rpkg, Spice_Lpkg, Spice_Cpkg)
        End If

    End Sub

    ''' <summary>
    ''' Saves the simple Spice model as the other IBIS models are saved (.lib, and in LTspice mode a
    ''' .asy symbol): the driver is an ideal source that switches out between PWR_GND and PWR_Plus
    ''' with the ramp's edge times at the switching frequency, loaded by C_comp and joined to
    ''' Pin_out by the package R, L and C. Nothing happens if the save dialog is cancelled.
    ''' </summary>
    Public Sub save_IBIS_2_Spiceeinfach(RPkg, LPkg, CPkg)
        ' SaveFileDialog1 is shared with the IBIS save, so its filter, name and directory
        ' behaviour are reset here.
        SaveFileDialog1.Filter = "lib spice files (*.lib)|*.lib"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' The subcircuit takes the chosen file name without extension as its name.
        Dim Modell_Name As String = nur_FileName_ohne_Extension(SaveFileDialog1.FileName)
        ' A zero or non-numeric package value becomes a negligible element, as in the other models.
        Dim Wert = Function(v As String, klein As String) If(v <> "0" AndAlso IsNumeric(wandle_text_mit_n_p_f_in_ENG(v)), CStr(wandle_text_mit_n_p_f_in_ENG(v)), klein)
        ' The edge time is the text after the first "/" in the dV/dt box; for example, "1.2/0.8n"
        ' yields "0.8n". A box without "/" has no element 1 and throws here.
        Dim rise_time As Double = wandle_text_mit_n_p_f_in_ENG(Model_Info_dV_dt_rise_Typ_TXB_100.Text.Split("/")(1))
        Dim fall_time As Double = wandle_text_mit_n_p_f_in_ENG(Model_Info_dV_dt_fall_Typ_TXB_100.Text.Split("/")(1))
        ' f divides both the pulse width and the period below, so it must be nonzero.
        Dim f As Double = wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text)

        Model_IBIS2Spice_TextBox.Clear()
        Model_IBIS2Spice_TextBox.AppendText(".SUBCKT " & Modell_Name & " PWR_Plus PWR_GND Pin_out" & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("*Package" & vbCrLf)
        ' The package chain runs from out through L_pkg to N001, then through R_pkg to Pin_out,
        ' with C_pkg from Pin_out to PWR_GND.
        Model_IBIS2Spice_TextBox.AppendText("R_pkg N001 Pin_out " & Wert(RPkg, "1e-12") & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("L_pkg N001 out " & Wert(LPkg, "1e-21") & " Rser=1e-9" & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("C_pkg Pin_out PWR_GND " & Wert(CPkg, "1e-21") & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("*C_comp" & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("C_comp out PWR_GND " & Wert(Model_Info_C_comp_Typ_TXB.Text, "1e-21") & vbCrLf)
        ' V(out, PWR_GND) = V(PWR_Plus, PWR_GND) * V(in_H): POLY(2) with coefficients 0 0 0 0 1 is
        ' the product, and in_H pulses between 0 and 1 as V_pu of the pull-up/down model.
        Model_IBIS2Spice_TextBox.AppendText("*U Driver" & vbCrLf)
        ' The PULSE fields are V1 V2 TD TR TF PW PER. Example: at f = 10 MHz with a 1 ns fall, PW
        ' = 50 − 1 = 49 ns and PER = 100 ns.
        Model_IBIS2Spice_TextBox.AppendText("V_drv in_H 0 PULSE(0 1 0 " & rise_time.ToString & " " & fall_time.ToString & " " & (0.5 / f - fall_time).ToString & " " & (1 / f).ToString & ")" & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText("E_drv out PWR_GND POLY(2) (PWR_Plus,PWR_GND) (in_H,0) 0 0 0 0 1" & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(".ENDS")
        speicher_TxTBox_in_Datei(SaveFileDialog1.FileName, Model_IBIS2Spice_TextBox)
        Modelle__TextBox_Status.AppendText("save model *.lib" & vbCrLf)

        ' In LTspice mode (PSpice box unchecked), the .asy symbol is written beside the .lib with
        ' the same base name.
        If Not IBIS_Modell_PSpiceformatCheckBox1.Checked Then speicher_IBIS_2_Spice_Symbol(System.IO.Path.ChangeExtension(SaveFileDialog1.FileName, ".asy"))
        Model_IBIS2Spice_TextBox.Clear()
    End Sub

    ''' <summary>
    ''' Writes a subcircuit whose PWL source between PWR_Plus and PWR_GND repeats the node's
    ''' rising-down waveform and then its falling-down waveform once per switching period. "Show"
    ''' limits it to a short preview; any other value uses the simulation time box. Row 0 supplies
    ''' times and row Puls_pos supplies amplitudes.
    ''' </summary>
    Public Sub erzeuge_Pulsquelle_down(path_for_Lib As String, Show_or_Model As String)
        Dim z, t As Decimal
        Dim rise_spalte, fall_spalte As Integer
        Dim Schaltfrequenz As Double = CDbl(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text))
        Dim Schaltperiode As Double = 1.0 / Schaltfrequenz
        Dim Puls_pos As Integer = 1
        Dim Simulationszeit_max As Object
        Dim last_rise_time As Double
        Dim idx As Integer
        Dim rise_time, fall_time As Double
        '/////////////////////////////////////////
        ' achtung spalte beschreibt die Zeit ... zeile die Amplitude
        ' hier muß die pulsdatei erzeugt werden. 
        ' allso die Schaltperiode überprüfen und ggf. Anpassen
        '/0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
        'hole die maximalen abstände von den IBIS daten:
        '/////////////////////////////////////////
        idx = UBound(aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up, 2)
        ' The edge durations are the last time entries of the down waveforms, taken at the last
        ' column index of the corresponding up arrays.
        rise_time = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down(0, idx)
        idx = UBound(aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up, 2)
        fall_time = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down(0, idx)

        ' If half a period cannot hold the edge, the frequency box is rewritten to 1/(2·edge).
        ' Example: 200 MHz gives a 2.5 ns half period, so a 5 ns rise sets 100 MHz. Both checks
        ' use the original period, and the fall check runs last, so its value wins when both
        ' apply.
        If Schaltperiode / 2 <= rise_time Then
            TextBox_IBIS_Modell_Schaltfrequenz.Text = wandle_Zahl_in_m_u_n_p_neu(1.0 / (rise_time * 2))
            Modelle__TextBox_Status.AppendText("warning : rise time ist > Periode / 2, new freq is : " & TextBox_IBIS_Modell_Schaltfrequenz.Text & vbCrLf)
        End If

        If Schaltperiode / 2 <= fall_time Then
            Modelle__TextBox_Status.AppendText("warning : rise time ist > Periode / 2, new freq is : " & TextBox_IBIS_Modell_Schaltfrequenz.Text & vbCrLf)
            TextBox_IBIS_Modell_Schaltfrequenz.Text = wandle_Zahl_in_m_u_n_p_neu(1.0 / (fall_time * 2))
        End If
        ' Re-reading the box makes the period below reflect any change made above, and the new
        ' frequency stays in the box for later callers.
        Schaltfrequenz = CDbl(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text))

        Schaltperiode = 1.0 / Schaltfrequenz
        ' The loop runs idx 0 To the limit, so a limit of 1 gives two periods. Example for a
        ' model: 1 µs of simulation time with a 100 ns period gives 10 + 1 = 11, which is twelve
        ' periods.
        If Show_or_Model = "Show" Then
            Simulationszeit_max = 1
        Else
            If IBIS_Sim_Zeit_TextBox1.Text = "" Then
                Simulationszeit_max = 1
            Else
                Simulationszeit_max = Math.Round(CDbl(wandle_text_mit_n_p_f_in_ENG(IBIS_Sim_Zeit_TextBox1.Text)) / Schaltperiode) + 1 '// zeit in gekürzte Anzahl Schaltzyklen
            End If
        End If

        Model_IBIS2Spice_TextBox.Clear()
        Model_IBIS2Spice_TextBox.AppendText(".SUBCKT " & nur_FileName_ohne_Extension(path_for_Lib) & " PWR_Plus PWR_GND" & vbCrLf)
        ' Each point goes on its own "+ " continuation line and ends with a comma.
        Model_IBIS2Spice_TextBox.AppendText("V_R PWR_Plus PWR_GND PWL(" & vbCrLf)
        For idx = 0 To Simulationszeit_max
            rise_spalte = UBound(aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down, 2)
            For fall_spalte = 0 To rise_spalte
                'levels shift
                z = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down(0, fall_spalte) + Schaltperiode * idx
                t = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down(Puls_pos, fall_spalte)
                Model_IBIS2Spice_TextBox.AppendText("+ " & z.ToString("E") & " " & t.ToString("E") & "," & vbCrLf)
            Next fall_spalte
            last_rise_time = Schaltperiode / 2.0 + Convert.ToDouble(z) - rise_time
            last_rise_time = Convert.ToDouble(z) + Schaltperiode / 2.0 - rise_time

            ' The hold point keeps the last rising amplitude until half a period after the cycle
            ' began. Example: with a 100 ns period and a 2 ns rise_time, a last rising time of 2
            ' ns in cycle 0 gives 2 + 50 − 2 = 50 ns.
            z = last_rise_time

            t = t
            Model_IBIS2Spice_TextBox.AppendText("+ " & z.ToString("E") & " " & t.ToString("E") & "," & vbCrLf)

            For fall_spalte = 0 To UBound(aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down, 2)
                'levels shift
                z = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down(0, fall_spalte) + last_rise_time
                t = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down(Puls_pos, fall_spalte)
                Model_IBIS2Spice_TextBox.AppendText("+ " & z.ToString("E") & " " & t.ToString("E") & "," & vbCrLf)
            Next fall_spalte

        Next idx
        ' The closing parenthesis is also written as a continuation line.
        Model_IBIS2Spice_TextBox.AppendText(("+)") & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(".ends" & vbCrLf)
        ' The buffer is written to path_for_Lib, and the text box keeps its contents afterwards.
        speicher_TxTBox_in_Datei(path_for_Lib, Model_IBIS2Spice_TextBox)

    End Sub

    ''' <summary>
    ''' Builds the same construction as the down variant, but the samples come from the up
    ''' waveforms; the edge durations for the frequency check and hold point are still read from the
    ''' down arrays. Points are space-separated on the single PWL line rather than on continuation
    ''' lines.
    ''' </summary>
    Public Sub erzeuge_Pulsquelle_up(path_for_Lib As String, Show_or_Model As String)
        Dim z, t As Decimal
        Dim rise_spalte, fall_spalte As Integer
        Dim Schaltfrequenz As Double = CDbl(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text))
        Dim Schaltperiode As Double = 1.0 / Schaltfrequenz
        Dim Puls_pos As Integer = 1
        Dim Simulationszeit_max As Object
        Dim last_rise_time As Double
        Dim idx As Integer
        Dim rise_time, fall_time As Double
        '/////////////////////////////////////////
        ' achtung spalte beschreibt die Zeit ... zeile die Amplitude
        ' hier muß die pulsdatei erzeugt werden. 
        ' allso die Schaltperiode überprüfen und ggf. Anpassen
        '/0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
        'hole die maximalen abstände von den IBIS daten:
        '/////////////////////////////////////////
        idx = UBound(aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up, 2)
        rise_time = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_down(0, idx)
        idx = UBound(aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up, 2)
        fall_time = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_down(0, idx)

        If Schaltperiode / 2 <= rise_time Then
            TextBox_IBIS_Modell_Schaltfrequenz.Text = wandle_Zahl_in_m_u_n_p_neu(1.0 / (rise_time * 2))
            Modelle__TextBox_Status.AppendText("warning : rise time ist > Periode / 2, new freq is : " & TextBox_IBIS_Modell_Schaltfrequenz.Text & vbCrLf)
        End If

        If Schaltperiode / 2 <= fall_time Then
            Modelle__TextBox_Status.AppendText("warning : rise time ist > Periode / 2, new freq is : " & TextBox_IBIS_Modell_Schaltfrequenz.Text & vbCrLf)
            TextBox_IBIS_Modell_Schaltfrequenz.Text = wandle_Zahl_in_m_u_n_p_neu(1.0 / (fall_time * 2))
        End If
        Schaltfrequenz = CDbl(wandle_text_mit_n_p_f_in_ENG(TextBox_IBIS_Modell_Schaltfrequenz.Text))

        Schaltperiode = 1.0 / Schaltfrequenz
        If Show_or_Model = "Show" Then
            Simulationszeit_max = 1
        Else
            If IBIS_Sim_Zeit_TextBox1.Text = "" Then
                Simulationszeit_max = 1
            Else
                ' The cycle count works as in the down variant: rounded simulation time over
                ' period, plus one, with the loop starting at zero.
                Simulationszeit_max = Math.Round(CDbl(wandle_text_mit_n_p_f_in_ENG(IBIS_Sim_Zeit_TextBox1.Text)) / Schaltperiode) + 1 '// zeit in gekürzte Anzahl Schaltzyklen
            End If
        End If


        Model_IBIS2Spice_TextBox.Clear()
        Model_IBIS2Spice_TextBox.AppendText(".SUBCKT " & nur_FileName_ohne_Extension(path_for_Lib) & " PWR_Plus PWR_GND" & vbCrLf)
        ' No line break follows "PWL(", so every point lands on this one line, each pair followed
        ' by a space.
        Model_IBIS2Spice_TextBox.AppendText("V_R PWR_Plus PWR_GND PWL(")
        For idx = 0 To Simulationszeit_max
            rise_spalte = UBound(aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up, 2)
            For fall_spalte = 0 To rise_spalte
                'levels shift
                z = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up(0, fall_spalte) + Schaltperiode * idx
                t = aktueller_Node_IBIS.Modelle_IBIS_Rising_Waveform_up(Puls_pos, fall_spalte)
                Model_IBIS2Spice_TextBox.AppendText(z.ToString("E") & " " & t.ToString("E") & " ")
            Next fall_spalte
            ' The hold time is the last rising time plus half a period minus rise_time, which
            ' places the fall at mid-period.
            last_rise_time = Schaltperiode / 2.0 + Convert.ToDouble(z) - rise_time

            z = last_rise_time

            t = t
            Model_IBIS2Spice_TextBox.AppendText(z.ToString("E") & " " & t.ToString("E") & " ")

            For fall_spalte = 0 To UBound(aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up, 2)
                'levels shift
                z = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up(0, fall_spalte) + last_rise_time
                t = aktueller_Node_IBIS.Modelle_IBIS_Faling_Waveform_up(Puls_pos, fall_spalte)
                Model_IBIS2Spice_TextBox.AppendText(z.ToString("E") & " " & t.ToString("E") & " ")
            Next fall_spalte

        Next idx
        ' ")" closes the PWL list on the same line as its points.
        Model_IBIS2Spice_TextBox.AppendText((")") & vbCrLf)
        Model_IBIS2Spice_TextBox.AppendText(".ends" & vbCrLf)
        speicher_TxTBox_in_Datei(path_for_Lib, Model_IBIS2Spice_TextBox)

    End Sub

#End Region

End Class
