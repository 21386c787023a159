' Loads parameter files into this form's tree view and handles key input, node highlighting and
' the property panel for its nodes. open_S_Parameter_Daten lets the user pick one or more files
' and clears all highlighting. It then hands each path to lese_sNp_file_neu, which reports failure
' through its ByRef error string; a message is posted for each file. lese_sNp_file_neu reads
' either a column text export whose first line contains "Freq." or a Touchstone-style file with
' "!" comments and "#" option lines. It normalises the rows and passes them, with port count,
' scale factor and formats, to Erstelle_S_Parameter_TreeviewNode_neu. Z_Parameter_in_S_Parameter
' rewrites a list of Z-parameter rows in place as S-parameter magnitude and phase rows, and all
' methods share the progress bar, its label and the Nachricht_*_dBuv message fields.
Imports VEL3.Modul_Datei_Operation

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    Private Sub TreeView_S_parameter_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeView_S_parameter.KeyDown
        ' Stores the Control modifier state in the form-wide flag as the string "True" or "False",
        ' not as a Boolean.
        STRG_press_S_Parameter = e.Control.ToString

    End Sub
    Private Sub TreeView_S_parameter_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeView_S_parameter.KeyUp
        STRG_press_S_Parameter = e.Control.ToString

        ' F2 renames the current node, but only when it has at least one child, so leaf data nodes
        ' cannot be renamed this way.
        If e.KeyCode = Keys.F2 Then

            If Not IsNothing(aktueller_Node) Then

                If (aktueller_Node.Nodes.Count >= 1) Then

                    ' LabelEdit must be switched on before BeginEdit, otherwise the TreeView
                    ' refuses to start the edit.
                    TreeView_S_parameter.LabelEdit = True

                    aktueller_Node.BeginEdit()

                End If

            End If

        End If

        If e.KeyCode = Keys.ControlKey Then


            ' Releasing the Ctrl key redraws all S-parameter curves in the magnitude picture box,
            ' with 0 passed as the second argument.
            alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, 0)

        End If

    End Sub
    ''' <summary>
    ''' Recursively resets every descendant of n to a white background and black text; n itself
    ''' keeps its colours, so callers reset top-level nodes separately.
    ''' </summary>
    Public Sub TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(ByRef n As TreeNode)

        Dim x As TreeNode

        '# all level nodes zugriff 
        For Each x In n.Nodes()


            x.BackColor = Color.White
            x.ForeColor = Color.Black

            TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(x)

        Next x


    End Sub

    ''' <summary>
    ''' Depth-first collection of selected leaf nodes into n_colect, used as a growing list whose
    ''' last slot is always empty: a match is written into the last slot and the array is then
    ''' enlarged by one. The caller must pass an array with at least one slot, and the final element
    ''' stays unfilled after the walk.
    ''' </summary>
    Public Sub Suche_alle_Selektierten_Knoten_S_Parameter(ByRef n As My_S_Parameter_Node, ByRef n_colect() As My_S_Parameter_Node)

        If n.GetNodeCount(True) = 0 Then

            ' A leaf counts as selected when it is painted with the selection background colour or
            ' is the tree's current selection; nodes with children are only searched through,
            ' never collected.
            If n.BackColor = Knoten_Selektiert_Back_Farbe Or n.IsSelected = True Then
                n_colect(UBound(n_colect)) = n
                ReDim Preserve n_colect(UBound(n_colect) + 1)
            End If
        End If

        For Each x As My_S_Parameter_Node In n.Nodes()
            Suche_alle_Selektierten_Knoten_S_Parameter(x, n_colect)

        Next x


    End Sub
    Public Sub Eigenschaften_eines_Knotens_Anzeigen(n As My_S_Parameter_Node)

        Knoten_Eigenschaften_Panel.Dock = DockStyle.Fill

        Lbl_Ausgewaehlter_Knoten.Text = "Eigenschaften für : " & n.Text
        Lbl_Ausgewaehlter_Knoten_Eigenschaften.Text = n.Name


        Label_Text_der_Linie.Text = n.Text
        Label_Pfad_der_Linie.Text = n.Text

        ' Colour, thickness and style are shown raw in the labels, then used below as a Win32
        ' colour value and as combo box indices.
        Label_Farbe_der_Linie.Text = n.S_param_data_Node_Strich_Farbe
        Label_Staerke_der_Linie.Text = n.S_param_data_Node_Strich_Dicke
        Label_Art_der_Linie.Text = n.S_param_data_Node_Strich_Art

        Label_Array_Size.Text = ""
        ' FromWin32 reads the stored number as a Win32 COLORREF with red in the low byte, not as
        ' an ARGB value.
        Panel_Linien_Farbe.BackColor = System.Drawing.ColorTranslator.FromWin32(n.S_param_data_Node_Strich_Farbe)

        ' Thickness and style go directly into SelectedIndex, so they must lie within the item
        ' ranges of the two combo boxes, otherwise setting the index throws.
        CbBox_Linien_Staerke.SelectedIndex = n.S_param_data_Node_Strich_Dicke
        CbBox_Linien_Art.SelectedIndex = n.S_param_data_Node_Strich_Art

        Knoten_Eigenschaften_Panel.Visible = True
    End Sub

    Public Sub open_S_Parameter_Daten()
        Dim x_insert_intex As Integer
        Dim Fehler As String
        Dim x As My_S_Parameter_Node
        Dim xxt As TreeNode


        TreeView_S_parameter.Focus()
        SplitContainer2.Focus()

        OpenFileDialog1.FileName = ""

        ' Several files can be chosen at once; the pattern *.s*p matches names such as .s2p or
        ' .s4p.
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "S-parameter files|*.s*p|Z-parameter files|*.z*p|Y-parameter files|*.y*p|LTSpice export|*.txt"


        OpenFileDialog1.RestoreDirectory = False


        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If OpenFileDialog1.FileName IsNot Nothing Then
                If Not OpenFileDialog1.FileName = "" Then


                    Fehler = ""


                    ' Last valid index into FileNames, so the loop below visits every chosen file,
                    ' including when only one was picked.
                    x_insert_intex = UBound(OpenFileDialog1.FileNames)

                    x = Nothing

                    ' Clears highlighting below each root node; the roots themselves are reset in
                    ' the following loop.
                    For Each x In TreeView_S_parameter.Nodes
                        xxt = x
                        TreeView_S_Parameter_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(xxt)


                        x = xxt
                    Next x

                    For Each x In TreeView_S_parameter.Nodes
                        x.BackColor = Color.White
                        x.ForeColor = Color.Black
                    Next x

                    ' Messages from the previous load are removed, so the list shows only the
                    ' results of this batch.
                    Nachrichten_ListView_S_Par.Items.Clear()


                    For r = 0 To x_insert_intex
                        ' Fehler is reset before each file because lese_sNp_file_neu writes it
                        ' only on failure; an empty string afterwards means the file was loaded.
                        Fehler = ""
                        lese_sNp_file_neu(OpenFileDialog1.FileNames(r), Fehler)

                        If Fehler = "" Then

                            Nachricht_short_text_dBuv = "open file : " & (nur_FileName(OpenFileDialog1.FileNames(r)))
                            Nachricht_full_text_dBuv = "open file : " & (nur_FileName((OpenFileDialog1.FileNames(r))))
                            ' Symbol 3 marks a successful load, symbol 5 below a failed one.
                            Nachricht_symbol_dBuv = 3
                            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Else
                            Nachricht_short_text_dBuv = "open not ok: " & (nur_FileName(OpenFileDialog1.FileNames(r)))
                            Nachricht_full_text_dBuv = "open not ok: " & (nur_FileName((OpenFileDialog1.FileNames(r))))
                            Nachricht_symbol_dBuv = 5
                            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                        End If
                        Threading.Thread.Sleep(100)

                    Next r

                    TreeView_S_parameter.SelectedNode = Nothing

                    ' When the tree holds only the "no data" placeholder, nothing was loaded, so
                    ' node selection and panel switching are skipped.
                    If TreeView_S_parameter.Nodes.Count = 1 Then
                        If TreeView_S_parameter.Nodes(0).Text = "no data" Then
                            Exit Sub
                        End If
                    End If


                    ' After loading, the last main node is selected and, of the panels listed,
                    ' only the filter display panel stays visible.
                    letzten_Hauptknoten_manuel_selektieren()

                    Knoten_Eigenschaften_Panel.Visible = False
                    RLC_Model_Eigenschaften_Panel.Visible = False
                    AC_Model_Eigenschaften_Panel.Visible = False
                    Impedance_Model_Eigenschaften_Panel.Visible = False
                    RLC_VektorFit_Settings_Panel.Visible = False
                    S_Parameter_Filter_Show_Panel.Visible = True
                    Filter_Data_Panel.Visible = False


                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Reads one file and adds its data to the tree; a file that cannot be read or has no lines
    ''' sets Fehler to "Error" and leaves the tree unchanged.
    ''' </summary>
    Public Sub lese_sNp_file_neu(path As String, ByRef Fehler As String)


        Dim _sNp_meta() As String = New String(0) {}


        Dim _sNp_data_2 As ArrayList = New ArrayList
        Dim _sNp_meta_2 As ArrayList = New ArrayList

        Dim r As Integer

        Dim Port_Anzahl As Integer

        Dim _txt_array_Daten() As String = Nothing

        Dim _sNp_Seperators() As String

        Try
            ' Any read exception is turned into Nothing, so the single check below handles both
            ' unreadable and empty files.
            _txt_array_Daten = IO.File.ReadAllLines(path)

        Catch ex As Exception

            _txt_array_Daten = Nothing

        End Try

        If IsNothing(_txt_array_Daten) OrElse _txt_array_Daten.Length = 0 Then
            Fehler = "Error"
            Exit Sub
        End If

        ReDim _sNp_meta(0)
        _sNp_Seperators = New String() {" ", vbTab}


        lbl_Fortschritt_S_Parameter.Text = "lese Daten in Array"
        ProgressBar_S_Parameter.Minimum = 0
        ' The bar runs over line indices, so Maximum is the last index rather than the line count.
        ProgressBar_S_Parameter.Maximum = UBound(_txt_array_Daten)
        ProgressBar_S_Parameter.Value = 0

        lbl_Fortschritt_S_Parameter.Visible = True
        ProgressBar_S_Parameter.Visible = True


        ' Defaults for scale factor, parameter kind, number format and reference impedance; each
        ' branch below sets its own values.
        Dim _S_fakor As Double = 1000

        Dim _Mess_format As String = "S"
        Dim _Daten_format As String = "MA"
        Dim _Impedanz As String = "50"

        ' A first line containing "Freq." selects the column text format; everything else is
        ' parsed as Touchstone-style data.
        If InStr(_txt_array_Daten(0), "Freq.") <> 0 Then

            ' The port count follows from the token count of the first data line: 2 tokens (UBound
            ' 1) give one port, 5 tokens (UBound 4) give two ports, and any other count aborts
            ' with an error message.
            Select Case UBound(_txt_array_Daten(1).Split(_sNp_Seperators, StringSplitOptions.RemoveEmptyEntries))
                Case 1
                    Port_Anzahl = 1
                Case 4
                    Port_Anzahl = 2

                    Dim Kopfzeilen_Felder As Object = _txt_array_Daten(0).Split(New String() {" ", vbTab}, StringSplitOptions.RemoveEmptyEntries)
                    Dim S_Parameter_Namen As String = ""
                    ' Each header column's name is the text before its "(" (the even-indexed
                    ' pieces of the split); the names joined with trailing spaces must read
                    ' exactly "S11 S12 S21 S22 ", otherwise the file is rejected.
                    For r = 1 To UBound(Kopfzeilen_Felder)
                        Dim s_p_name As Object = Split(Kopfzeilen_Felder(r), "(")
                        For j = 0 To UBound(s_p_name) Step 2
                            S_Parameter_Namen = S_Parameter_Namen & s_p_name(j) & " "
                        Next j

                    Next r
                    If S_Parameter_Namen <> "S11 S12 S21 S22 " Then
                        Nachricht_short_text_dBuv = "The order is wrong, S11 S12 S21 S22 is needed !"
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        TreeView_S_parameter.SelectedNode = Nothing
                        ProgressBar_S_Parameter.Visible = False
                        Fehler = "Error"
                        Exit Sub
                    End If

                Case Else
                    Nachricht_short_text_dBuv = "no n^2-port found !"
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                    Nachricht_symbol_dBuv = 5
                    Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    TreeView_S_parameter.SelectedNode = Nothing
                    ProgressBar_S_Parameter.Visible = False
                    Fehler = "Error"
                    Exit Sub

            End Select


            ' The second text line decides the number format: if it contains "dB" the data is dB
            ' with phase, otherwise real and imaginary parts; both cases use factor 0.000001 and
            ' 50 ohm.
            If InStr(_txt_array_Daten(1), "dB") > 0 Then
                _S_fakor = 0.000001
                _Mess_format = "S"
                _Daten_format = "DB"
                _Impedanz = "50"
            Else

                _S_fakor = 0.000001
                _Mess_format = "S"
                _Daten_format = "RI"
                _Impedanz = "50"

            End If

            ProgressBar_S_Parameter.Value = 0

            ' The header at index 0 is skipped; every following line is normalised and stored.
            For r = 1 To UBound(_txt_array_Daten)

                My.Application.DoEvents()
                ProgressBar_S_Parameter.Value = r
                ' Brackets, the "dB," marker, the closing sequence and spaces all become tabs, so
                ' later splitting sees plain numbers separated by whitespace.
                _txt_array_Daten(r) = Replace(_txt_array_Daten(r), "(", vbTab)
                _txt_array_Daten(r) = Replace(_txt_array_Daten(r), "dB,", vbTab)
                _txt_array_Daten(r) = Replace(_txt_array_Daten(r), "�)", vbTab)

                _txt_array_Daten(r) = Replace(_txt_array_Daten(r), " ", vbTab)
                ' LTspice gives S11 S12 S21 S22; the node builder reads the Touchstone order S11 S21 S12 S22.
                If Port_Anzahl = 2 Then
                    Dim w() As String = _txt_array_Daten(r).Split(_sNp_Seperators, StringSplitOptions.RemoveEmptyEntries)
                    ' With tokens 0 as frequency, 1-2 S11, 3-4 S12, 5-6 S21 and 7-8 S22, the row
                    ' is rebuilt as frequency, S11, S21, S12, S22; a row with fewer than nine
                    ' tokens throws here.
                    _txt_array_Daten(r) = String.Join(vbTab, w(0), w(1), w(2), w(5), w(6), w(3), w(4), w(7), w(8))
                End If

                _sNp_data_2.Add(_txt_array_Daten(r))

            Next

            Erstelle_S_Parameter_TreeviewNode_neu(Port_Anzahl, _sNp_data_2, _S_fakor, _Mess_format, _Daten_format, _Impedanz, path)

        Else

            'einspeisen der daten zeilen mit ! und #

            For r = 0 To UBound(_txt_array_Daten)

                ProgressBar_S_Parameter.Value = r
                Application.DoEvents()

                ' Lines starting with "!" are dropped; lines starting with "#" are kept as option
                ' lines for Analysiere_S_Parameter_File_neu.
                If InStr(_txt_array_Daten(r), "!") = 1 Then

                ElseIf InStr(_txt_array_Daten(r), "#") = 1 Then
                    _sNp_meta_2.Add(_txt_array_Daten(r))

                Else
                    If _txt_array_Daten(r).Length = 0 Then
                    Else
                        ' A line with an odd token count (frequency plus value pairs) starts a new
                        ' record, and an even count is a continuation appended to the previous
                        ' record. For four ports the first line has 9 tokens and three
                        ' continuation lines have 8 each, giving one record of 33 tokens.
                        If (UBound(_txt_array_Daten(r).Split(_sNp_Seperators, StringSplitOptions.RemoveEmptyEntries)) + 1) Mod 2 = 1 Then
                            ' The record goes into the always-empty last slot before the array
                            ' grows by one, so UBound - 1 is the last filled record.
                            _sNp_meta(UBound(_sNp_meta)) = _txt_array_Daten(r)
                            ReDim Preserve _sNp_meta(UBound(_sNp_meta) + 1)

                        Else
                            _sNp_meta(UBound(_sNp_meta) - 1) = _sNp_meta(UBound(_sNp_meta) - 1) & " " & _txt_array_Daten(r)
                        End If
                    End If


                End If
            Next

            ' Removes the trailing empty slot left by this growth scheme.
            ReDim Preserve _sNp_meta(UBound(_sNp_meta) - 1)

            For r = 0 To UBound(_sNp_meta)
                If _sNp_meta(r).Length >= 1 Then
                    _sNp_data_2.Add(_sNp_meta(r))
                End If

            Next


            ProgressBar_S_Parameter.Value = 0

            _S_fakor = 1000


            _Mess_format = "S"
            _Daten_format = "MA"
            _Impedanz = "50"
            ' The option lines may overwrite the factor, parameter kind, number format and
            ' impedance, which are all passed ByRef.
            Analysiere_S_Parameter_File_neu(_sNp_meta_2, _S_fakor, _Mess_format, _Daten_format, _Impedanz)

            ' For S data with a reference impedance other than 50, only a warning (symbol 4) is
            ' posted and loading continues.
            If _Impedanz <> 50 Then
                If _Mess_format = "S" Then
                    Nachricht_short_text_dBuv = "target impedance is not 50 ohm !"
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                    Nachricht_symbol_dBuv = 4
                    Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                End If
            End If

            Dim _s_Param_name_Colect = _sNp_data_2.Item(0).Split(_sNp_Seperators, StringSplitOptions.RemoveEmptyEntries)

            ' With P ports a record has 1 + 2·P² tokens, so UBound is 2·P², and (2·P² - 1) / 2 is
            ' a half value that Integer assignment rounds to even. P = 2 gives 3.5 → 4 and √4 = 2;
            ' P = 3 gives 8.5 → 8 and √8 ≈ 2.83 rounds to 3; P = 4 gives 15.5 → 16 and 4.
            Port_Anzahl = ((UBound(_s_Param_name_Colect) - 1) / 2)

            Port_Anzahl = Math.Sqrt(Port_Anzahl)


            ' For one port (UBound 2) the formula gives 0.5 → 0, so that case is set explicitly.
            If UBound(_s_Param_name_Colect) = 2 Then
                Port_Anzahl = 1
            End If

            Erstelle_S_Parameter_TreeviewNode_neu(Port_Anzahl, _sNp_data_2, _S_fakor, _Mess_format, _Daten_format, _Impedanz, path)

            TreeView_S_parameter.SelectedNode = Nothing
            ProgressBar_S_Parameter.Visible = False
            TreeView_S_parameter.Focus()

        End If

        TreeView_S_parameter.SelectedNode = Nothing
        ProgressBar_S_Parameter.Visible = False
        TreeView_S_parameter.Focus()
    End Sub

    ''' <summary>
    ''' Converts rows of Z-parameters into S-parameter rows in place. Each row holds a frequency
    ''' followed by P² value pairs in MA, DB or real/imaginary form; afterwards each entry is the
    ''' frequency followed by magnitude and phase pairs.
    ''' </summary>
    Public Sub Z_Parameter_in_S_Parameter(Port_Anzahl As Integer, ByRef Daten_zeilen As ArrayList, ByRef SI_Frequenz As String, ByRef SI_Format As String, ByRef SI_Impedanz As String)

        Dim Z_Impedanz As Double = SI_Impedanz
        Dim Daten_Format As String = SI_Format.ToUpper
        Dim Anzahl_Werte As Integer = Port_Anzahl ^ 2
        Dim Letzte_Zeile As Integer = Daten_zeilen.Count - 1
        Dim Matrix_Zeile, Matrix_Spalte, Zeilen_Nr, Wert_Nr As Integer
        ' Third index 0 holds the real part and 1 the imaginary part; the second index is the
        ' value number within the row.
        Dim S_Werte(Letzte_Zeile, Anzahl_Werte - 1, 1) As Decimal
        Dim Z_Werte(Letzte_Zeile, Anzahl_Werte - 1, 1) As Decimal
        Dim Frequenzen(Letzte_Zeile) As Decimal
        Anzahl_Werte = 0
        Dim Werte() As Object
        Dim Seperators() As String = New String() {" ", vbTab}
        Dim Z_Matrix As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        Dim Eins As System.Numerics.Complex
        Dim Einheits_Matrix As MathNet.Numerics.LinearAlgebra.Complex32.Matrix
        Dim S_Matrix As Object
        Dim Zeile As String

        For Zeilen_Nr = 0 To Letzte_Zeile
            Werte = Daten_zeilen(Zeilen_Nr).Split(Seperators, StringSplitOptions.RemoveEmptyEntries)
            Frequenzen(Zeilen_Nr) = Werte(0)

            ' Wert_Nr steps over value pairs: tokens 1-2 go to value 0, tokens 3-4 to value 1, and
            ' so on.
            For Wert_Nr = 1 To UBound(Werte) Step 2
                If Daten_Format = "MA" Then
                    ' The conversion helpers take both numbers of a pair joined by "i" as a single
                    ' string.
                    Z_Werte(Zeilen_Nr, (Wert_Nr - 1) \ 2, 0) = Mag_lin_Phase_in_re_complex(Werte(Wert_Nr).ToString & "i" & Werte(Wert_Nr + 1).ToString)
                    Z_Werte(Zeilen_Nr, (Wert_Nr - 1) \ 2, 1) = Mag_lin_Phase_in_im_complex(Werte(Wert_Nr).ToString & "i" & Werte(Wert_Nr + 1).ToString)
                ElseIf Daten_Format = "DB" Then
                    Z_Werte(Zeilen_Nr, (Wert_Nr - 1) \ 2, 0) = Mag_dB_Phase_in_re_complex(Werte(Wert_Nr).ToString & "i" & Werte(Wert_Nr + 1).ToString)
                    Z_Werte(Zeilen_Nr, (Wert_Nr - 1) \ 2, 1) = Mag_dB_Phase_in_im_complex(Werte(Wert_Nr).ToString & "i" & Werte(Wert_Nr + 1).ToString)
                Else
                    ' Any format other than MA and DB is treated as real and imaginary parts given
                    ' directly.
                    Z_Werte(Zeilen_Nr, (Wert_Nr - 1) \ 2, 0) = Werte(Wert_Nr)
                    Z_Werte(Zeilen_Nr, (Wert_Nr - 1) \ 2, 1) = Werte(Wert_Nr + 1)
                End If
            Next Wert_Nr
        Next Zeilen_Nr

        ' The random matrix only provides a P×P matrix of the right size; every entry is
        ' overwritten for each row before use.
        Z_Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.Random(Port_Anzahl, Port_Anzahl)
        Eins = New System.Numerics.Complex(1, 0)
        Einheits_Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of MathNet.Numerics.Complex32).Build.DenseDiagonal(Port_Anzahl, Port_Anzahl, CType(Eins, MathNet.Numerics.Complex32))

        ProgressBar_S_Parameter.Minimum = 0
        ProgressBar_S_Parameter.Maximum = UBound(Z_Werte, 1)

        For Zeilen_Nr = 0 To Letzte_Zeile
            My.Application.DoEvents()

            Matrix_Zeile = 0
            Matrix_Spalte = 0
            ' Values are placed column by column, with value k going to row k mod P and column k \
            ' P; for P = 2 the input order 11, 21, 12, 22 fills (0,0), (1,0), (0,1), (1,1).
            For Wert_Nr = 0 To UBound(Z_Werte, 2)
                Dim Z_Wert As System.Numerics.Complex = New System.Numerics.Complex(Convert.ToDouble(Z_Werte(Zeilen_Nr, Wert_Nr, 0)), Convert.ToDouble(Z_Werte(Zeilen_Nr, Wert_Nr, 1)))
                Z_Matrix(Matrix_Zeile, Matrix_Spalte) = CType(Z_Wert, MathNet.Numerics.Complex32)
                If (Wert_Nr + 1) Mod Port_Anzahl = 0 Then
                    Matrix_Zeile = 0
                    Matrix_Spalte = Matrix_Spalte + 1
                Else
                    Matrix_Zeile = Matrix_Zeile + 1
                End If
            Next Wert_Nr

            S_Matrix = (CType(1 / Z_Impedanz, MathNet.Numerics.Complex32) * Z_Matrix - Einheits_Matrix) * (CType(1 / Z_Impedanz, MathNet.Numerics.Complex32) * Z_Matrix + Einheits_Matrix).Inverse()

            Matrix_Zeile = 0
            Matrix_Spalte = 0
            Try
                For Wert_Nr = 0 To UBound(S_Werte, 2)
                    ' S_Matrix is declared as Object, so its entries are read late-bound.
                    Dim S_Wert As System.Numerics.Complex = New System.Numerics.Complex(S_Matrix(Matrix_Zeile, Matrix_Spalte).Real, S_Matrix(Matrix_Zeile, Matrix_Spalte).Imaginary)
                    ' The complex value is passed as real and imaginary parts joined by "i";
                    ' nur_Mag and nur_phase take the magnitude and phase from the converted
                    ' result.
                    S_Werte(Zeilen_Nr, Wert_Nr, 0) = nur_Mag(re_im_nach_Mag_dB_Phase_Complex(S_Wert.Real.ToString & "i" & S_Wert.Imaginary.ToString))
                    S_Werte(Zeilen_Nr, Wert_Nr, 1) = nur_phase(re_im_nach_Mag_dB_Phase_Complex(S_Wert.Real.ToString & "i" & S_Wert.Imaginary.ToString))
                    If (Wert_Nr + 1) Mod Port_Anzahl = 0 Then
                        Matrix_Zeile = 0
                        Matrix_Spalte = Matrix_Spalte + 1
                    Else
                        Matrix_Zeile = Matrix_Zeile + 1
                    End If
                Next Wert_Nr
            Catch ex As Exception
                ' If reading a row out of the S matrix fails, the row repeats the previous row's
                ' values and a warning with the row number is posted.
                For Wert_Nr = 0 To UBound(S_Werte, 2)
                    S_Werte(Zeilen_Nr, Wert_Nr, 0) = S_Werte(Zeilen_Nr - 1, Wert_Nr, 0)
                    S_Werte(Zeilen_Nr, Wert_Nr, 1) = S_Werte(Zeilen_Nr - 1, Wert_Nr, 1)
                    If (Wert_Nr + 1) Mod Port_Anzahl = 0 Then
                        Matrix_Zeile = 0
                        Matrix_Spalte = Matrix_Spalte + 1
                    Else
                        Matrix_Zeile = Matrix_Zeile + 1
                    End If
                Next Wert_Nr

                Nachricht_short_text_dBuv = "division durch null in line  ! " & Zeilen_Nr
                Nachricht_full_text_dBuv = "division durch null in line  ! " & Zeilen_Nr
                Nachricht_symbol_dBuv = 4
                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try

            ProgressBar_S_Parameter.Value = Zeilen_Nr
            ProgressBar_S_Parameter.Refresh()
        Next Zeilen_Nr

        ' Short pauses keep the final progress text visible before the bar and label are hidden.
        Threading.Thread.Sleep(50)
        lbl_Fortschritt_S_Parameter.Text = "berechne S- Parameter ende..."
        lbl_Fortschritt_S_Parameter.Refresh()
        Threading.Thread.Sleep(750)
        ProgressBar_S_Parameter.Visible = False
        lbl_Fortschritt_S_Parameter.Visible = False

        Nachrichten_ListView_S_Par.Items.Clear()

        ' Each caller row is replaced by the frequency followed by space-separated magnitude and
        ' phase for every value, in the same column order as the input.
        For Zeilen_Nr = 0 To UBound(Frequenzen)
            Zeile = Frequenzen(Zeilen_Nr)
            For Wert_Nr = 0 To UBound(S_Werte, 2)
                Zeile = Zeile & " " & S_Werte(Zeilen_Nr, Wert_Nr, 0) & " " & S_Werte(Zeilen_Nr, Wert_Nr, 1)
            Next Wert_Nr
            Daten_zeilen(Zeilen_Nr) = Zeile
        Next Zeilen_Nr

    End Sub
End Class
