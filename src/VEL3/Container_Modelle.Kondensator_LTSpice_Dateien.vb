' Builds LTSpice capacitor models from the selected fitted data node and runs the fits that
' produce them. The save handler asks for a target path. It then fills four throwaway TextBoxes,
' one per output file: a .lib subcircuit, an .asy symbol, a test-bench .asc schematic and a .plt
' plot setup. Each buffer is written to disk with speicher_TxTBox_in_Datei. It relies on
' aktueller_Node_Kondensator already holding a fitting string and fitting type, which it copies
' verbatim. The solver handler checks the tree selection, optionally mirrors the data and
' dispatches to one of four fit routines by combo index.
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes all four LTSpice files for the current capacitor node. The status label and marquee
    ''' bar are shown while it runs and hidden again on both the cancel path and the normal end.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        ' Symbol 2 is used for progress and success messages in this file and symbol 5 for errors,
        ' both through Meine_Nachricht_Modelle.
        Nachrichten_ListView_Modelle.Items.Clear()
        Nachricht_short_text_Modelle = "capacitor model start .... "
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 2
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
        Label_Modelle_Status.Text = "save your model.. wait"

        ProgressBar_Modelle_Status.Style = ProgressBarStyle.Marquee
        Label_Modelle_Status.Visible = True
        ProgressBar_Modelle_Status.Visible = True
        Threading.Thread.Sleep(100)

        ' Placeholder names, replaced by the cleaned file stem after the dialog succeeds and
        ' before any generator reads them.
        Dim Kondensator_Erkennung_Name As String = "Konsensator_Teldaza"
        Dim Kondensator_LTSPICE_Lib_Name As String = "Konsensator_Teldaza"
        ' Each TextBox serves only as an in-memory text buffer that a generator appends to. It
        ' starts empty and is disposed once the files are written.
        Dim Kondensator_Test_Bench_Setup As New TextBox
        Kondensator_Test_Bench_Setup.AppendText("")
        Dim Kondensator_LTSPICE_lib As New TextBox
        Kondensator_LTSPICE_lib.AppendText("")
        Dim Kondensator_LTSPICE_Symbol As New TextBox
        Kondensator_LTSPICE_Symbol.AppendText("")
        Dim Kondensator_Plot_Setup As New TextBox
        Kondensator_Plot_Setup.AppendText("")

        Dim Kondensator_Übertragungs_Funktion As String

        ' The fit result is inserted unchanged into the .lib. It becomes the C1 value in the plain
        ' subcircuit, or the TABLE pair list in the current-controlled one.
        Kondensator_Übertragungs_Funktion = aktueller_Node_Kondensator.Modelle_Fitting_String_Kondensator

        Dim Kondensator_Lib_Dateiname As String
        Dim Kondensator_Lib_Datei_Disk As String
        Dim Kondensator_Lib_Puffer_Name As String = ""
        Dim Kondensator_Plot_Datei_Sim_Disk As String
        Dim Kondensator_Datei_Ext As String = ""
        Dim Kondensator_Test_Bench_Name As String
        Dim Kondensator_Symbol_Name As String
        Dim Kondensator_Lib_Name As String
        Dim Kondensator_Datei_Path As String

        ' The dialog is prefilled with the parent node's text. Only the directory and the base
        ' name of the chosen path are used; no file with exactly that name is written.
        SaveFileDialog1.FileName = aktueller_Node_Kondensator.Parent.Text
        SaveFileDialog1.Filter = "LT Spice files (*.asc)|*.asc"
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Only this branch assigns Kondensator_Datei_Path. The else branch exits, so every
            ' path built below has a directory.
            Kondensator_Datei_Path = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
            Kondensator_Datei_Ext = System.IO.Path.GetExtension(SaveFileDialog1.FileName)
            Kondensator_Lib_Puffer_Name = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
            ' The cleaned stem names every output file and becomes the model and symbol name.
            Kondensator_Lib_Puffer_Name = CleanFilename(Kondensator_Lib_Puffer_Name, "")
        Else
            ' Cancel path: Kondensator_Lib_Puffer_Name is still empty here, so the error message
            ' ends with a bare colon.
            Label_Modelle_Status.Text = "error.... for save data...."
            ProgressBar_Modelle_Status.Style = ProgressBarStyle.Marquee
            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Nachricht_short_text_Modelle = "error.... for save data capacitor :" & Kondensator_Lib_Puffer_Name
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If

        Replace(Kondensator_Lib_Puffer_Name, Kondensator_Datei_Ext, ".plt")

        ' Example: choosing C:\m\Cap1.asc yields C:\m\Test_Bench_Cap1.asc,
        ' C:\m\Test_Bench_Cap1.plt, C:\m\Cap1.lib and C:\m\Cap1.asy, joined with a backslash.
        Kondensator_Test_Bench_Name = Kondensator_Datei_Path & "\Test_Bench_" & Kondensator_Lib_Puffer_Name & ".asc"
        Kondensator_Plot_Datei_Sim_Disk = Kondensator_Datei_Path & "\Test_Bench_" & Kondensator_Lib_Puffer_Name & ".plt"
        Kondensator_Lib_Dateiname = Kondensator_Datei_Path & "\" & Kondensator_Lib_Puffer_Name & ".lib"
        ' Only the bare .lib name goes into the symbol's ModelFile attribute. Symbol and library
        ' are always written to the same directory.
        Kondensator_Lib_Name = Kondensator_Lib_Puffer_Name & ".lib"
        Kondensator_Symbol_Name = Kondensator_Datei_Path & "\" & Kondensator_Lib_Puffer_Name & ".asy"
        Kondensator_Erkennung_Name = Kondensator_Lib_Puffer_Name
        Kondensator_LTSPICE_Lib_Name = Kondensator_Lib_Puffer_Name


        '#####################################################
        '###############    für Kondensator_Fit_Typ
        '#####################################################

        Dim Kondensator_Umax As Double
        Dim Kondensator_Umin As Double
        Dim Kondensator_Schrittweite As Double

        ' The sweep maximum is the last element of the node's x array. The sweep is made symmetric
        ' by negating it, so Umax = 50 gives U_DC from -50 to 50.
        Kondensator_Umax = aktueller_Node_Kondensator.Modelle_x_data_Node(UBound(aktueller_Node_Kondensator.Modelle_x_data_Node))
        Dim Kondensator_Umax_LTSpice_Text As String = Kondensator_Umax
        Dim Kondensator_Umin_LTSpice_Text As String = Kondensator_Umax * -1
        Dim Kondensator_Schrittweite_LTSpice_Text As String
        Kondensator_Schrittweite_LTSpice_Text = "0.1"

        Dim Kondensator_Schritte As Double
        ' Counts how many 0.1 steps span the full -Umax..+Umax range. The step is then chosen from
        ' that count, e.g. Umax = 50 gives 2*50/0.1 = 1000.
        Kondensator_Schritte = 2 * CDbl(Kondensator_Umax_LTSpice_Text) / CDbl(Kondensator_Schrittweite_LTSpice_Text)
        ' Steps scale by decade so mid-range sweeps keep between about 100 and 1000 points. Umax =
        ' 50 (1000) picks 1 for 100 points; Umax = 500 (10000) picks 10 for 100 points; Umax = 3
        ' (60) keeps 0.1 for 60 points; Umax = 0.2 (4) picks 1.
        If Kondensator_Schritte >= 1000000 Then
            Kondensator_Schrittweite_LTSpice_Text = 1000
        ElseIf Kondensator_Schritte >= 100000 Then
            Kondensator_Schrittweite_LTSpice_Text = 100
        ElseIf Kondensator_Schritte >= 10000 Then
            Kondensator_Schrittweite_LTSpice_Text = 10
        ElseIf Kondensator_Schritte >= 1000 Then
            Kondensator_Schrittweite_LTSpice_Text = 1
        ElseIf Kondensator_Schritte >= 100 Then
            Kondensator_Schrittweite_LTSpice_Text = 0.1
        ElseIf Kondensator_Schritte >= 10 Then
            Kondensator_Schrittweite_LTSpice_Text = 0.1
        Else
            Kondensator_Schrittweite_LTSpice_Text = 1
        End If

        ' Stays True only when the node's fitting type is one of the four known strings. An empty
        ' or unknown type writes no files, even though the dialog was already accepted.
        Dim Modell_gespeichert As Boolean = True
        Select Case aktueller_Node_Kondensator.Modelle_Fitting_Typ
            Case "PEDA Fit"
                Label_Modelle_Status.Text = "crate capacitor and test bench .... start"
                Threading.Thread.Sleep(100)
                ' Must precede the symbol step. The name is passed ByRef and the lib generator
                ' prefixes it with Kondensator_, so the symbol's Value then matches the .SUBCKT
                ' name, e.g. Kondensator_Cap1.
                Kondensator_Erstelle_LIB_Datei(Kondensator_LTSPICE_lib, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Dateiname, Kondensator_Übertragungs_Funktion)
                speicher_TxTBox_in_Datei(Kondensator_Lib_Dateiname, Kondensator_LTSPICE_lib)
                Kondensator_Erstelle_Symbol_LTSpice(Kondensator_LTSPICE_Symbol, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Name)
                speicher_TxTBox_in_Datei(Kondensator_Symbol_Name, Kondensator_LTSPICE_Symbol)
                ' The test bench refers to the symbol by the unprefixed stem, matching the .asy
                ' file name. It sweeps the DC offset with the Umin/Umax/step texts computed above.
                Kondensator_Erstelle_Test_Setup(Kondensator_Test_Bench_Setup, Kondensator_Erkennung_Name, Kondensator_Umax_LTSpice_Text, Kondensator_Umin_LTSpice_Text, Kondensator_Schrittweite_LTSpice_Text)
                speicher_TxTBox_in_Datei(Kondensator_Test_Bench_Name, Kondensator_Test_Bench_Setup)
                Kondensator_Erstelle_PLT_Datei(Kondensator_Plot_Setup)
                speicher_TxTBox_in_Datei(Kondensator_Plot_Datei_Sim_Disk, Kondensator_Plot_Setup)
                Label_Modelle_Status.Text = "crate capacitor and test bench .... end"
                Threading.Thread.Sleep(100)
            Case "Poly Fit"
                Label_Modelle_Status.Text = "crate capacitor and test bench .... start"
                Threading.Thread.Sleep(100)
                ' Same four-file sequence as the PEDA case; the fit type only decides which fit
                ' string arrives in Kondensator_Übertragungs_Funktion.
                Kondensator_Erstelle_LIB_Datei(Kondensator_LTSPICE_lib, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Dateiname, Kondensator_Übertragungs_Funktion)
                speicher_TxTBox_in_Datei(Kondensator_Lib_Dateiname, Kondensator_LTSPICE_lib)
                Kondensator_Erstelle_Symbol_LTSpice(Kondensator_LTSPICE_Symbol, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Name)
                speicher_TxTBox_in_Datei(Kondensator_Symbol_Name, Kondensator_LTSPICE_Symbol)
                Kondensator_Erstelle_Test_Setup(Kondensator_Test_Bench_Setup, Kondensator_Erkennung_Name, Kondensator_Umax_LTSpice_Text, Kondensator_Umin_LTSpice_Text, Kondensator_Schrittweite_LTSpice_Text)
                speicher_TxTBox_in_Datei(Kondensator_Test_Bench_Name, Kondensator_Test_Bench_Setup)
                Kondensator_Erstelle_PLT_Datei(Kondensator_Plot_Setup)
                speicher_TxTBox_in_Datei(Kondensator_Plot_Datei_Sim_Disk, Kondensator_Plot_Setup)
                Label_Modelle_Status.Text = "crate capacitor and test bench .... end"
                Threading.Thread.Sleep(100)
            Case "Look up"
                Label_Modelle_Status.Text = "crate capacitor and test bench .... start"
                Threading.Thread.Sleep(100)
                Kondensator_Erstelle_LIB_Datei(Kondensator_LTSPICE_lib, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Dateiname, Kondensator_Übertragungs_Funktion)
                speicher_TxTBox_in_Datei(Kondensator_Lib_Dateiname, Kondensator_LTSPICE_lib)
                Kondensator_Erstelle_Symbol_LTSpice(Kondensator_LTSPICE_Symbol, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Name)
                speicher_TxTBox_in_Datei(Kondensator_Symbol_Name, Kondensator_LTSPICE_Symbol)
                Kondensator_Erstelle_Test_Setup(Kondensator_Test_Bench_Setup, Kondensator_Erkennung_Name, Kondensator_Umax_LTSpice_Text, Kondensator_Umin_LTSpice_Text, Kondensator_Schrittweite_LTSpice_Text)
                speicher_TxTBox_in_Datei(Kondensator_Test_Bench_Name, Kondensator_Test_Bench_Setup)
                Kondensator_Erstelle_PLT_Datei(Kondensator_Plot_Setup)
                speicher_TxTBox_in_Datei(Kondensator_Plot_Datei_Sim_Disk, Kondensator_Plot_Setup)
                Label_Modelle_Status.Text = "crate capacitor and test bench .... end"
                Threading.Thread.Sleep(100)
            Case "Look up current control"
                Label_Modelle_Status.Text = "crate capacitor and test bench .... start"
                Threading.Thread.Sleep(100)
                ' The only case that differs. It emits the behavioral subcircuit that reads the
                ' fit string as a voltage-to-capacitance table, while symbol, bench and plot stay
                ' identical.
                Kondensator_Erstelle_LIB_Datei_mit_Stromquelle(Kondensator_LTSPICE_lib, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Dateiname, Kondensator_Übertragungs_Funktion)
                speicher_TxTBox_in_Datei(Kondensator_Lib_Dateiname, Kondensator_LTSPICE_lib)
                Kondensator_Erstelle_Symbol_LTSpice(Kondensator_LTSPICE_Symbol, Kondensator_Erkennung_Name, Kondensator_LTSPICE_Lib_Name, Kondensator_Lib_Name)
                speicher_TxTBox_in_Datei(Kondensator_Symbol_Name, Kondensator_LTSPICE_Symbol)
                Kondensator_Erstelle_Test_Setup(Kondensator_Test_Bench_Setup, Kondensator_Erkennung_Name, Kondensator_Umax_LTSpice_Text, Kondensator_Umin_LTSpice_Text, Kondensator_Schrittweite_LTSpice_Text)
                speicher_TxTBox_in_Datei(Kondensator_Test_Bench_Name, Kondensator_Test_Bench_Setup)
                Kondensator_Erstelle_PLT_Datei(Kondensator_Plot_Setup)
                speicher_TxTBox_in_Datei(Kondensator_Plot_Datei_Sim_Disk, Kondensator_Plot_Setup)
                Label_Modelle_Status.Text = "crate capacitor and test bench .... end"
                Threading.Thread.Sleep(100)
            Case Else
                ' No generator runs, so the success message below is replaced by an error naming
                ' the stem.
                Modell_gespeichert = False
        End Select

        If Modell_gespeichert Then
            ' Reports the bare stem, not the directory, e.g. Cap1.
            Nachricht_short_text_Modelle = "capacitor model is saved in: " & Kondensator_Erkennung_Name
            Nachricht_symbol_Modelle = 2
        Else
            Nachricht_short_text_Modelle = "error.... for save data capacitor :" & Kondensator_Lib_Puffer_Name
            Nachricht_symbol_Modelle = 5
        End If
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
        ' Buffers are released only after every file in the chosen case has been written from
        ' them.
        Kondensator_Test_Bench_Setup.Dispose()
        Kondensator_LTSPICE_Symbol.Dispose()
        Kondensator_LTSPICE_lib.Dispose()
        Kondensator_Plot_Setup.Dispose()
        Threading.Thread.Sleep(100)
        Label_Modelle_Status.Text = "save your model.. end"

        ProgressBar_Modelle_Status.Style = ProgressBarStyle.Marquee
        Label_Modelle_Status.Visible = False
        ProgressBar_Modelle_Status.Visible = False
    End Sub

    ''' <summary>
    ''' Emits an LTSpice schematic: V1 drives node U_MESS, a 1 ohm resistor R1 feeds node U_C, and
    ''' the generated capacitor runs from U_C to ground. V1 is a DC offset {U_DC} with an AC
    ''' amplitude of 100e-3. The .step line repeats a single-point .ac at 100 Hz for each offset, so
    ''' every step yields one small-signal capacitance sample at that bias voltage.
    ''' </summary>
    Public Sub Kondensator_Erstelle_Test_Setup(ByRef Test_Setup As TextBox, Kondensator_Name As String, Umax_LTSpice As String, Umin_LTSpice As String, Schrittweite As String, Optional Kondensator_Settings As String = "-----")
        Test_Setup.AppendText("Version 4" & vbCrLf)
        Test_Setup.AppendText("SHEET 1 2044 680" & vbCrLf)
        ' Arguments go in as text in Umin, Umax, step order, e.g. .step param U_DC -50 50 1.
        Test_Setup.AppendText("TEXT 16 -184 Left 2 !.step param U_DC " & Umin_LTSpice & " " & Umax_LTSpice & " " & Schrittweite & vbCrLf)
        ' lin 1 100 100 requests exactly one frequency point, 100 Hz. The plot expression's
        ' 2*PI*100 depends on this value.
        Test_Setup.AppendText("TEXT 16 -144 Left 2 !.ac lin 1 100 100" & vbCrLf)
        Test_Setup.AppendText("TEXT 16 -344 Left 2 ;Test Setup for: " & Kondensator_Name & vbCrLf)
        Test_Setup.AppendText("TEXT 16 -312 Left 2 ;from VEL, date : " & Date.Now & vbCrLf)
        Test_Setup.AppendText("TEXT 16 -232 Left 2 ;Settings:" & vbCrLf)
        Test_Setup.AppendText("RECTANGLE Normal 704 320 -32 -48 2" & vbCrLf)
        Test_Setup.AppendText("RECTANGLE Normal 704 -48 -32 -400 2" & vbCrLf)
        Test_Setup.AppendText("RECTANGLE Normal 688 -272 -16 -384 2" & vbCrLf)
        Test_Setup.AppendText("RECTANGLE Normal 688 -64 -16 -256 2" & vbCrLf)
        Test_Setup.AppendText("WIRE 320 32 48 32" & vbCrLf)
        Test_Setup.AppendText("WIRE 448 32 320 32" & vbCrLf)
        Test_Setup.AppendText("WIRE 48 128 48 32" & vbCrLf)
        Test_Setup.AppendText("WIRE 320 128 320 112" & vbCrLf)
        Test_Setup.AppendText("WIRE 448 128 320 128" & vbCrLf)
        Test_Setup.AppendText("WIRE 320 144 320 128" & vbCrLf)
        Test_Setup.AppendText("WIRE 48 240 48 208" & vbCrLf)
        Test_Setup.AppendText("WIRE 192 240 48 240" & vbCrLf)
        Test_Setup.AppendText("WIRE 320 240 320 208" & vbCrLf)
        Test_Setup.AppendText("WIRE 320 240 192 240" & vbCrLf)
        Test_Setup.AppendText("WIRE 192 272 192 240" & vbCrLf)
        Test_Setup.AppendText("FLAG 192 272 0" & vbCrLf)
        ' These labels name the nodes that the .plt trace reads. Renaming them here breaks the
        ' plot expression.
        Test_Setup.AppendText("FLAG 448 128 U_C" & vbCrLf)
        Test_Setup.AppendText("IOPIN 448 128 Out" & vbCrLf)
        Test_Setup.AppendText("FLAG 448 32 U_MESS" & vbCrLf)
        Test_Setup.AppendText("IOPIN 448 32 Out" & vbCrLf)
        ' Together with the wires above, the source pins land at 48,128 and 48,208. The DUT pins
        ' fall at 320,144 and 320,208 because of the symbol's PIN offsets of 0,-32 and 0,32.
        Test_Setup.AppendText("SYMBOL voltage 48 112 R0" & vbCrLf)
        Test_Setup.AppendText("WINDOW 3 59 36 Left 2" & vbCrLf)
        Test_Setup.AppendText("WINDOW 123 56 68 Left 2" & vbCrLf)
        Test_Setup.AppendText("WINDOW 39 0 0 Left 2" & vbCrLf)
        Test_Setup.AppendText("SYMATTR Value SINE({U_DC})" & vbCrLf)
        Test_Setup.AppendText("SYMATTR Value2 AC 100e-3" & vbCrLf)
        Test_Setup.AppendText("SYMATTR InstName V1" & vbCrLf)
        Test_Setup.AppendText("SYMBOL res 304 16 R0" & vbCrLf)
        Test_Setup.AppendText("SYMATTR InstName R1" & vbCrLf)
        Test_Setup.AppendText("SYMATTR Value 1" & vbCrLf)
        ' The instance is placed by symbol name, so this string must equal the stem of the .asy
        ' file written next to the schematic.
        Test_Setup.AppendText("SYMBOL " & Kondensator_Name & " 320 176 R0" & vbCrLf)
        Test_Setup.AppendText("SYMATTR InstName U1" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Draws a two-pin block shaped like a capacitor, with doubled plate lines at plus and minus 7
    ''' and 8. Prefix X makes each instance a subcircuit call to the model named in Value. The pin
    ''' SpiceOrder 1 and 2 map to the .SUBCKT nodes 1 2 in the generated .lib.
    ''' </summary>
    Public Sub Kondensator_Erstelle_Symbol_LTSpice(ByRef Kondensator_Symobol As TextBox, Kondensator_Name As String, Kondensator_Name_in_LIB As String, Kondensator_Name_LIB_Datei As String)
        Kondensator_Symobol.AppendText("Version 4" & vbCrLf)
        Kondensator_Symobol.AppendText("SymbolType BLOCK" & vbCrLf)
        Kondensator_Symobol.AppendText("LINE Normal 32 -8 -32 -8" & vbCrLf)
        Kondensator_Symobol.AppendText("LINE Normal 32 8 -32 8" & vbCrLf)
        Kondensator_Symobol.AppendText("LINE Normal 0 -32 0 -8" & vbCrLf)
        Kondensator_Symobol.AppendText("LINE Normal 0 8 0 32" & vbCrLf)
        Kondensator_Symobol.AppendText("LINE Normal 32 -7 -32 -7" & vbCrLf)
        Kondensator_Symobol.AppendText("LINE Normal 32 7 -32 7" & vbCrLf)
        Kondensator_Symobol.AppendText("SYMATTR Prefix X" & vbCrLf)
        Kondensator_Symobol.AppendText("SYMATTR Value " & Kondensator_Name_in_LIB & vbCrLf)
        Kondensator_Symobol.AppendText("SYMATTR ModelFile " & Kondensator_Name_LIB_Datei & vbCrLf)
        Kondensator_Symobol.AppendText("TEXT 48 0 Left 2 C " & Kondensator_Name & vbCrLf)
        Kondensator_Symobol.AppendText("PIN 0 -32 LEFT 8" & vbCrLf)
        Kondensator_Symobol.AppendText("PINATTR PinName 1" & vbCrLf)
        Kondensator_Symobol.AppendText("PINATTR SpiceOrder 1" & vbCrLf)
        Kondensator_Symobol.AppendText("PIN 0 32 LEFT 8" & vbCrLf)
        Kondensator_Symobol.AppendText("PINATTR PinName 2" & vbCrLf)
        Kondensator_Symobol.AppendText("PINATTR SpiceOrder 2" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Writes a comment header and a two-node subcircuit whose single capacitor C1 takes the fit
    ''' string as its value. Kondensator_Name_in_LIB is ByRef and is rewritten with the Kondensator_
    ''' prefix, which the caller relies on for the symbol step. Each call prefixes once more, so the
    ''' variable must hold the unprefixed stem on entry.
    ''' </summary>
    Public Sub Kondensator_Erstelle_LIB_Datei(ByRef Kondensator_Lib_Datei As TextBox, ByRef Kondensator_Name As String, ByRef Kondensator_Name_in_LIB As String, ByRef Kondensator_Name_LIB_Datei As String, Kondensator_Berechnung As String, Optional Kondensator_Settings As String = "-----")
        Kondensator_Lib_Datei.AppendText("****************" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*VEL3 fitting" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*" & Date.Now & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*settings " & Kondensator_Settings & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*Ver.Key K.L.08.09.2023" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("****************" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("" & vbCrLf)
        Kondensator_Name_in_LIB = "Kondensator_" & Kondensator_Name_in_LIB
        Kondensator_Lib_Datei.AppendText(".SUBCKT " & Kondensator_Name_in_LIB & " 1 2" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("C1 1 2 " & Kondensator_Berechnung & vbCrLf)
        ' The .ends label reuses the prefixed name, so .SUBCKT and .ends always agree.
        Kondensator_Lib_Datei.AppendText(".ends " & Kondensator_Name_in_LIB & vbCrLf)
    End Sub

    ''' <summary>
    ''' Builds a current-controlled capacitor. E1 copies V(1,2) onto node i_xy. A 1 F capacitor to a
    ''' 0 V source turns that into I(V1) = 1 * dV(1,2)/dt. E2 maps V(i_xy) through the fit TABLE to
    ''' a capacitance. G1 drives C(V) * dV/dt between pins 1 and 2. Example: a table value of 10e-6
    ''' at the present voltage and dV/dt of 1000 V/s give 10e-3 A.
    ''' </summary>
    Public Sub Kondensator_Erstelle_LIB_Datei_mit_Stromquelle(ByRef Kondensator_Lib_Datei As TextBox, ByRef Kondensator_Name As String, ByRef Kondensator_Name_in_LIB As String, ByRef Kondensator_Name_LIB_Datei As String, Kondensator_Berechnung As String, Optional Kondensator_Settings As String = "-----")
        Kondensator_Lib_Datei.AppendText("****************" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*VEL3 fitting" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*" & Date.Now & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*settings " & Kondensator_Settings & vbCrLf)
        Kondensator_Lib_Datei.AppendText("*Ver.Key K.L.08.09.2023" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("****************" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("" & vbCrLf)
        Kondensator_Name_in_LIB = "Kondensator_" & Kondensator_Name_in_LIB
        Kondensator_Lib_Datei.AppendText(".SUBCKT " & Kondensator_Name_in_LIB & " 1 2" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("Cbase1 i_xy N10 1" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("V1 N10 0 0" & vbCrLf)
        Kondensator_Lib_Datei.AppendText("E1 i_xy 0 1 2 1" & vbCrLf)
        ' The fit string is appended right after TABLE {V(i_xy)}, so it must be a list of
        ' voltage,capacitance pairs in LTSpice table syntax.
        Kondensator_Lib_Datei.AppendText("E2 table_xy 0 TABLE {V(i_xy)} " & Kondensator_Berechnung & vbCrLf)
        Kondensator_Lib_Datei.AppendText("G1 1 2 VALUE={V(table_xy,0)*I(V1)}" & vbCrLf)
        Kondensator_Lib_Datei.AppendText(".ends " & Kondensator_Name_in_LIB & vbCrLf)
    End Sub

    ''' <summary>
    ''' The plot settings share the test bench's Test_Bench_ stem. They show one pane with one trace
    ''' that converts the measured node voltages into capacitance.
    ''' </summary>
    Public Sub Kondensator_Erstelle_PLT_Datei(ByRef PLT_Setup As TextBox)
        PLT_Setup.AppendText("[AC Analysis]" & vbCrLf)
        PLT_Setup.AppendText("{" & vbCrLf)
        PLT_Setup.AppendText("   Npanes:   1" & vbCrLf)
        PLT_Setup.AppendText("   {" & vbCrLf)
        ' R1 is 1 ohm, so V(U_MESS,U_C) equals the current through the DUT and V(U_C) divided by
        ' it is the impedance. 1/(Z*2*pi*100) then gives C at the 100 Hz analysis point, e.g. |Z|
        ' = 1591.5 ohm gives about 1e-6 F.
        PLT_Setup.AppendText("      traces: 1 {2,0,""1/(V(U_C)/V(U_MESS,U_C)*2*PI*100)""}" & vbCrLf)
        PLT_Setup.AppendText("      X: (' ',0,-1200,5,1200)" & vbCrLf)
        PLT_Setup.AppendText("      Y[0]: ('u',0,0,0,100e-6)" & vbCrLf)
        PLT_Setup.AppendText("      Y[1]: (' ',4,89.9988,0.0002,90.0012)" & vbCrLf)
        PLT_Setup.AppendText("      Log: 0 0 0" & vbCrLf)
        PLT_Setup.AppendText("      GridStyle: 1" & vbCrLf)
        PLT_Setup.AppendText("      PltMag: 1" & vbCrLf)
        PLT_Setup.AppendText("   }" & vbCrLf)
        PLT_Setup.AppendText("}" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Checks that exactly one original capacitor data node is selected. It then runs the fit
    ''' chosen in Modelle_Kondensator_welche_Art_neu and finally hides the capacitor panel.
    ''' </summary>
    Private Sub Kondensator_Spice_Model_Erstellen_Click_1(sender As Object, e As EventArgs) Handles Kondensator_Spice_Model_Erstellen.Click
        Dim File_Fehler As String
        Dim Kondensator_Name_zur_Speicherung As String
        Dim Kondensator_Name_MENU_zur_Speicherung As String
        Dim Kondensator_Name_LTSpice_zur_Speicherung As String
        Dim Kondensator_Name_Fitting_Type As String

        delete_Modelle_Nachrichtenfenster()

        Dim aktuellen_Node As My_Modelle_Node = aktueller_Node_Kondensator
        aktuellen_Node = aktueller_Node_Kondensator
        File_Fehler = ""

        ' InStr returns a position, and any nonzero value counts as True. The node must contain
        ' Capacitor in its data type, sit at tree level 2 and carry the text orginal Daten.
        If InStr(aktuellen_Node.Modelle_Daten_Typ, "Capacitor") Then
            If aktuellen_Node.Level = 2 Then
                If aktuellen_Node.Text = "orginal Daten" Then
                    ' alles ok 
                    File_Fehler = ""
                Else
                    ' z.B. die geglättet Kurve... Filter .. werden nicht berechnet ..
                    File_Fehler = "please, select orinial data for capacitor !"
                End If

            Else
                ' Fehlermeldung erzeugen 
                File_Fehler = "no data for capacitor select !"
            End If
        Else
            ' fehler !!
            File_Fehler = "no data for capacitor select !"
        End If

        ' Any validation failure shows the same generic message. The specific File_Fehler text is
        ' not displayed.
        If File_Fehler <> "" Then
            Nachricht_short_text_Modelle = "error, please select data for solver"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If

        ' oll nun geprüft werden, ob data  nur eine kurve vorhanden ist 
        'Array festlegen
        Dim Gewählte_Modell_Node_ARRAY(0) As My_Modelle_Node
        ' Slot 0 remains Nothing when the search over the first root's children finds no selected
        ' node. That case is reported as no data selected.
        Gewählte_Modell_Node_ARRAY(0) = Nothing
        'TreeView auslesen
        If TreeView_Modelle_parameter.Nodes(0).Nodes.Count >= 1 Then
            For Each knoten As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(0).Nodes
                Suche_alle_Selektierten_Knoten_Modelle(knoten, Gewählte_Modell_Node_ARRAY)
            Next
        End If

        If Gewählte_Modell_Node_ARRAY(0) Is Nothing Then
            Nachricht_short_text_Modelle = "no data selected"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If

        ' An upper bound of 0 or 1 passes, and anything larger is rejected as a multiselect.
        If UBound(Gewählte_Modell_Node_ARRAY) > 1 Then
            Nachricht_short_text_Modelle = "please select one data for solver, no multiselect !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If

        Dim für_array As Integer

        ' ob negative x werte da sind ... 
        Dim gibts_negative_x_werte As Boolean = False
        Dim Modelle_Datagrid_knoten_PLOT_NETZWERKEInfo As My_Modelle_Node = aktuellen_Node
        Dim x_Datensatz() As Decimal

        x_Datensatz = Modelle_Datagrid_knoten_PLOT_NETZWERKEInfo.Modelle_x_data_Node

        ' Scans x values from index 0 up to UBound-1 and stops at the first negative one.
        For für_array = 0 To UBound(x_Datensatz) - 1
            If x_Datensatz(für_array) < 0 Then
                gibts_negative_x_werte = True
                Exit For
            End If
        Next

        ' Negative x values disable the mirror checkbox and uncheck it. Without them it is only
        ' re-enabled, and its checked state is left as the user set it.
        If gibts_negative_x_werte Then
            Kondensator_Fit_CheckBox1.Enabled = False
            Kondensator_Fit_CheckBox1.Checked = False
        Else
            Kondensator_Fit_CheckBox1.Enabled = True
        End If

        ' es muss ein orginal-daten selektiert sein ...

        If aktuellen_Node.Text <> "orginal Daten" Then
            Nachricht_short_text_Modelle = "please select orginal data for solver !"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If

        '  -----Bringt Benn Bescheid, welcher Solver gestartet werden soll 
        Dim welch_Kondensator_Fit_Typ_Vault As Integer
        ' SelectedIndex is -1 when nothing is chosen. That matches no case, so no solver runs but
        ' the panel is still hidden below.
        welch_Kondensator_Fit_Typ_Vault = Modelle_Kondensator_welche_Art_neu.SelectedIndex

        Dim Marc_Zuweisung As Decimal

        Select Case welch_Kondensator_Fit_Typ_Vault
            Case 0
                Modelle__TextBox_Status.Clear()
                Kondensator_Fit__TextBox_Daten_out.Clear()
                Modelle_Kondensator_TextBox12.Clear()

                Marc_Zuweisung = Modelle_Datagrid_knoten_PLOT_NETZWERKEInfo.Modelle_x_data_Node(UBound(Modelle_Datagrid_knoten_PLOT_NETZWERKEInfo.Modelle_x_data_Node))

                ' Copies each point as x, tab, y on its own line. The x and y arrays are read with
                ' the same index up to the x array's upper bound.
                For Mach_Kopie = 0 To UBound(Modelle_Datagrid_knoten_PLOT_NETZWERKEInfo.Modelle_x_data_Node)
                    Modelle_Kondensator_TextBox12.AppendText(Modelle_Datagrid_knoten_PLOT_NETZWERKEInfo.Modelle_x_data_Node(Mach_Kopie).ToString & vbTab & Modelle_Datagrid_knoten_PLOT_NETZWERKEInfo.Modelle_y1_data_Node(Mach_Kopie).ToString & vbCrLf)
                Next

                Kondensator_Fit__TextBox_Daten_out.Text = Modelle_Kondensator_TextBox12.Text

                Threading.Thread.Sleep(200)

                If Kondensator_Fit_CheckBox1.Checked Then
                    Nachricht_short_text_Modelle = "mirror data .. ok"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 2
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                    Modelle__TextBox_Status.AppendText("Daten wurden gespiegelt...." & vbCrLf)

                    ' With mirroring on, the output box gets the mirrored text instead of the
                    ' plain copy.
                    Kondensator_Fit__TextBox_Daten_out.Text = Spiegel_Daten_aus_Textbox(Modelle_Kondensator_TextBox12)

                Else

                    Nachricht_short_text_Modelle = "mirror data .. not ok"
                    Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
                    Nachricht_symbol_Modelle = 2
                    Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                    Modelle__TextBox_Status.AppendText("Daten wurden nicht gespiegelt...." & vbCrLf)

                    Kondensator_Fit__TextBox_Daten_out.Text = Modelle_Kondensator_TextBox12.Text

                End If

                ' The failure flag is a form field read after PEDA_Fit returns. Clearing it first
                ' keeps a previous run's failure from aborting this one.
                Kondensator_Fit_Solver_Fehler_wurde_ausgelöst = False
                PEDA_Fit(aktuellen_Node)

                If Kondensator_Fit_Solver_Fehler_wurde_ausgelöst Then
                    Label_Modelle_Status.Visible = False
                    ProgressBar_Modelle_Status.Visible = False
                    Exit Sub
                End If
            Case 1
                ' The polynomial fit always runs with mirroring switched off, whatever the
                ' negative-value scan allowed.
                Kondensator_Fit_CheckBox1.Enabled = False
                Kondensator_Fit_CheckBox1.Checked = False
                Suche_Funktion_Polynom(aktuellen_Node)
            Case 2
                Suche_Funktion_Look_up_table(aktuellen_Node)
            Case 3
                Suche_Funktion_Look_up_table_mit_Stromquelle(aktuellen_Node)

        End Select

        ' Reached after every solver case that did not exit early. The panel is hidden and focus
        ' moves to Modelle_Kondensator_TextBox1.
        Kondensator_Panel.Visible = False
        Modelle_Kondensator_TextBox1.Select()
    End Sub

End Class
