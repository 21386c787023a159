' Handles the menu and toolbar events of the S-parameter form. It saves an RLC fit as a .lib and
' .asy pair, reads fit output files into frequency, magnitude, phase, real and imaginary arrays,
' switches the plot mode, and copies the chart with its legend to the clipboard. It also turns a
' text file of separator-delimited frequency blocks into tree nodes. The handlers share
' aktueller_Node, the display mode string, and the Nachricht_*_dBuv fields, which they fill before
' each Meine_Nachricht_S_Par call. The import must run in order: open_file_only_for_view reads the
' file, the main node is built and added to the tree, and only then does
' just_for_view_und_Erzeuge_Unterknoten hang the child nodes under the tree's last root node.
Imports System.Threading

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Asks for a target file, derives the .lib and .asy names from it and hands both to the
    ''' generators. The pole number comes from the current node's text and the RLC type from its
    ''' Simulation_Setting.
    ''' </summary>
    Private Sub SpeicherRLCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeicherRLCToolStripMenuItem.Click
        Dim data_node As My_S_Parameter_Node = aktueller_Node
        Dim Programm_Pfad = Application.StartupPath
        Dim asy_FileName = ""
        Dim model_name_volls As String = Programm_Pfad & "\tmp_S_Par\" & aktueller_Node.Text & ".lib"
        Dim param_node As My_S_Parameter_Node
        Dim Fit_file_name As String
        Dim asy_file_name As String
        Dim lib_file_Name As String
        Dim hauptknotenname, model_name As String
        Dim Hauptknoten_Nummer As Integer
        Dim RLC_Typ As String
        RLC_Typ = aktueller_Node.Simulation_Setting
        hauptknotenname = data_node.Parent.Text
        ' The node text is RLC_calc_<pole number>, or RLC_calc (automatic mode, which gives 0).
        Hauptknoten_Nummer = Val(Replace(aktueller_Node.Text, "RLC_calc_", ""))
        ' The suggested name is based on the parent node's text with spaces turned into
        ' underscores; for example, a parent named "Port 1" gives RLC_Port_1.
        SaveFileDialog1.FileName = "RLC_" & Replace(hauptknotenname, " ", "_")
        SaveFileDialog1.Filter = "RLC model (*.lib)|*.lib"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Fit_file_name = SaveFileDialog1.FileName


            ' InStr finds ".lib" anywhere in the path, not only at the end, so a name that already
            ' contains it elsewhere gets no extension added.
            If InStr(Fit_file_name, ".lib") = 0 Then
                Fit_file_name = Fit_file_name & ".lib"
            End If

            ' Every "lib" in the file name is replaced, not only the extension, and the folder is
            ' kept. D:\x\RLC_a.lib gives D:\x\RLC_a.asy.
            asy_FileName = IO.Path.Combine(IO.Path.GetDirectoryName(Fit_file_name), Replace(IO.Path.GetFileName(Fit_file_name), "lib", "asy"))
            lib_file_Name = nur_FileName(Fit_file_name)


            model_name = data_node.Parent.Text
            ' The model name comes from the chosen file name, not from the parent node, with
            ' ".lib" taken out of lib_file_Name; RLC_a.lib gives RLC_a.
            model_name = Replace(lib_file_Name, ".lib", "")

            ' Both generators get the same model_name, so the symbol file names the same model as
            ' the library file.
            erzeuge_Lib_File_nach_RLC_fit_in_Fortran(Fit_file_name, lib_file_Name, model_name, data_node, Hauptknoten_Nummer, RLC_Typ)

            erzeuge_Asy_File_nach_RLC_Fit_in_Fortran(asy_FileName, lib_file_Name, model_name)

            Nachricht_short_text_dBuv = "RLC model save to :" & nur_FileName_ohne_Extension(lib_file_Name)
            Nachricht_full_text_dBuv = "RLC model save to :" & nur_FileName_ohne_Extension(lib_file_Name)
            Nachricht_symbol_dBuv = 3
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If

    End Sub

    ''' <summary>
    ''' Empties the message list that Meine_Nachricht_S_Par fills.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Nachrichten_ListView_S_Par.Items.Clear()
    End Sub

    ''' <summary>
    ''' Reads a whitespace-separated fit output file into six parallel arrays, one entry per data
    ''' row. It first counts the rows to size the arrays, then parses each row. If the file can't be
    ''' read, the ByRef arrays are left as the caller passed them.
    ''' </summary>
    Public Sub lese_f_data_out(path As String, ByRef Fit_F_Punkte() As Decimal, ByRef Fit_Z_Mag_Log() As Decimal, ByRef FIT_Z_phase() As Decimal, ByRef FIT_Z_Mag_Lin() As Decimal, ByRef FIT_Z_RE() As Decimal, ByRef FIT_Z_IM() As Decimal)
        Dim Datei_Inhalt As String() = Nothing
        Dim Z As Integer
        Dim MySeparator(1) As String
        Dim data(), side_data(), Z_array_Teil() As String
        Dim Z_Teil As Numerics.Complex
        Dim Anzahl_Daten, i As Integer

        Try
            Datei_Inhalt = IO.File.ReadAllLines(path)
        Catch ex As Exception
            Datei_Inhalt = Nothing
        End Try


        If Not IsNothing(Datei_Inhalt) Then

            MySeparator(0) = " "
            MySeparator(1) = vbTab


            Anzahl_Daten = 0
            ' Indexes 0 and 1 are skipped as header lines, and counting stops at the first line of
            ' zero or one character or at the end of the file.
            For i = 2 To UBound(Datei_Inhalt)
                If Datei_Inhalt(i).Length <= 1 Then
                    Exit For
                End If
                Anzahl_Daten += 1

            Next

            Anzahl_Daten -= 1
            ReDim Fit_F_Punkte(Anzahl_Daten)
            ReDim Fit_Z_Mag_Log(Anzahl_Daten)
            ReDim FIT_Z_phase(Anzahl_Daten)
            ReDim FIT_Z_Mag_Lin(Anzahl_Daten)
            ReDim FIT_Z_RE(Anzahl_Daten)
            ReDim FIT_Z_IM(Anzahl_Daten)

            Anzahl_Daten = 0
            For i = 2 To UBound(Datei_Inhalt)

                If Datei_Inhalt(i).Length <= 1 Then
                    Exit For
                End If

                ' Spaces and tabs both separate columns, and runs of them count as one because
                ' empty entries are dropped. A row needs at least six columns.
                side_data = Datei_Inhalt(i).Split(MySeparator, StringSplitOptions.RemoveEmptyEntries)

                ' Columns 4 and 5 are the real and imaginary parts of Z; the strings are converted
                ' implicitly to Double.
                Z_Teil = New Numerics.Complex(side_data(4), side_data(5))

                ' Column 0 is in Hz and is stored in MHz: 2500000 becomes 2.5.
                Fit_F_Punkte(Anzahl_Daten) = CType(side_data(0), Decimal) / 10 ^ 6

                ' With Z = 3+4j the magnitude is 5, which gives about 13.98 dB here and 5 in
                ' FIT_Z_Mag_Lin.
                Fit_Z_Mag_Log(Anzahl_Daten) = 20 * Math.Log10(Z_Teil.Magnitude)

                ' Complex.Phase is in radians between -pi and pi, so the stored phase lies between
                ' -180 and 180 degrees; 3+4j gives about 53.13.
                FIT_Z_phase(Anzahl_Daten) = Z_Teil.Phase * (360 / (2 * Math.PI))

                FIT_Z_Mag_Lin(Anzahl_Daten) = Z_Teil.Magnitude

                FIT_Z_RE(Anzahl_Daten) = Z_Teil.Real
                FIT_Z_IM(Anzahl_Daten) = Z_Teil.Imaginary


                Anzahl_Daten += 1

            Next
        End If


    End Sub
    ''' <summary>
    ''' Returns every line of the file, or Nothing when reading fails, so callers must test for
    ''' Nothing before using the array.
    ''' </summary>
    Public Sub lese_Vfit_coe(ByVal path As String, ByRef file_inhalt() As String)
        file_inhalt = Nothing
        Try
            file_inhalt = IO.File.ReadAllLines(path)
        Catch ex As Exception
            file_inhalt = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Writes each Info_Text_Node entry of the current node as one line and shows the text modally.
    ''' </summary>
    Private Sub ShowVecFitDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowVecFitDataToolStripMenuItem.Click
        S_parameter_Zeige_Information.S_parameter_Zeige_Information_TextBox.Text = ""
        S_parameter_Zeige_Information.S_parameter_Zeige_Information_TextBox.Clear()
        For i As Integer = 0 To UBound(aktueller_Node.Info_Text_Node)
            S_parameter_Zeige_Information.S_parameter_Zeige_Information_TextBox.AppendText(aktueller_Node.Info_Text_Node(i) & vbCrLf)
        Next

        S_parameter_Zeige_Information.ShowDialog()

    End Sub

    ''' <summary>
    ''' Shows the filter panel so that it covers the whole client area.
    ''' </summary>
    Private Sub ToolStripMenuItem_Filter_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Filter.Click
        Filter_Data_Panel.Dock = DockStyle.Fill
        Filter_Data_Panel.Visible = True


    End Sub

    ''' <summary>
    ''' Gathers the top-level tree nodes marked with the selection back colour. Child nodes are not
    ''' checked.
    ''' </summary>
    Private Sub start_Filter_Daten_Button_Click(sender As Object, e As EventArgs) Handles start_Filter_Daten_Button.Click
        Dim Bearbeitungs_Nodes(0) As My_S_Parameter_Node
        For Each Phys_Node As My_S_Parameter_Node In TreeView_S_parameter.Nodes
            If Phys_Node.BackColor = Knoten_Selektiert_Back_Farbe Then
                Bearbeitungs_Nodes(UBound(Bearbeitungs_Nodes)) = Phys_Node
                ' The array grows after each hit, so it always ends with one empty slot, and an
                ' empty slot 0 means no node was marked.
                ReDim Preserve Bearbeitungs_Nodes(UBound(Bearbeitungs_Nodes) + 1)
            End If
        Next
        If Bearbeitungs_Nodes(0) Is Nothing Then
            Nachricht_short_text_dBuv = "no data node found!"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Fills the frequency range fields from the first and last x value of the current node's first
    ''' child, so the current node must have at least one child with data.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim data_Node As My_S_Parameter_Node = aktueller_Node.FirstNode
        Label_F_min.Text = data_Node.x_data_Node(0)
        Label_F_max.Text = data_Node.x_data_Node(UBound(data_Node.x_data_Node))
        TextBox_F_Start.Text = data_Node.x_data_Node(0).ToString
        TextBox_F_Ende.Text = data_Node.x_data_Node(UBound(data_Node.x_data_Node)).ToString
    End Sub

    ''' <summary>
    ''' The Lin and Log clicks make the same redraw call.
    ''' </summary>
    Private Sub RadioButton_X_Achse_Lin_S_Parameter_MouseClick(sender As Object, e As MouseEventArgs) Handles RadioButton_X_Achse_Lin_S_Parameter.MouseClick
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub

    Private Sub RadioButton_X_Achse_Log_S_Parameter_MouseClick(sender As Object, e As MouseEventArgs) Handles RadioButton_X_Achse_Log_S_Parameter.MouseClick
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub

    Private Sub Panel_Linien_Farbe_Paint(sender As Object, e As PaintEventArgs) Handles Panel_Linien_Farbe.Paint

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        Nachricht_short_text_dBuv = "blub"
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        open_S_Parameter_Daten()
    End Sub

    ''' <summary>
    ''' When the window is already showing it is raised and kept on top. Otherwise its result panel
    ''' is set up and the window is shown modelessly. TopMost stays set once it has been turned on.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If S_parameter_Melde_Fenster.Visible = True Then
            S_parameter_Melde_Fenster.BringToFront()
            S_parameter_Melde_Fenster.TopMost = True
            S_parameter_Melde_Fenster.TopLevel = True
        Else
            S_parameter_Melde_Fenster.S_Parameter_clip_board_results_GroupBox.Visible = True
            S_parameter_Melde_Fenster.Settings_Ergebniss_Panel1.Visible = True
            S_parameter_Melde_Fenster.Settings_Ergebniss_Panel1.Dock = DockStyle.Fill
            S_parameter_Melde_Fenster.S_Parameter_clip_board_results_GroupBox.Visible = True
            S_parameter_Melde_Fenster.Text = " settings result signal"
            S_parameter_Melde_Fenster.Visible = True
            S_parameter_Melde_Fenster.Activate()
        End If

    End Sub

    ''' <summary>
    ''' Copies the magnitude chart with its legend, drawn at the size set in S_parameter_Melde_Fenster
    ''' (ini\S_Parameter_all.ini): legend at the place chosen there ("user define") or centred below.
    ''' </summary>
    Private Sub CopyToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        ' The ini settings are reloaded first so that the size text boxes hold current values.
        ' Those texts are converted implicitly to pixel sizes, so text that isn't a number raises
        ' an exception.
        S_parameter_Melde_Fenster.Lade_ini_File_S_Parameter_settings()
        PictureBox_S_Parameter_clipboard.Height = S_parameter_Melde_Fenster.S_Parameter_clipboard_size_y_TextBox.Text
        PictureBox_S_Parameter_clipboard.Width = S_parameter_Melde_Fenster.S_Parameter_clipboard_size_x_TextBox.Text
        Me.Cursor = Cursors.WaitCursor
        ' The chart is redrawn into the hidden clipboard picture box at the output size, and Bild
        ' is that box's image.
        alle_zeichnen_S_Parameter_Daten(PictureBox_S_Parameter_clipboard, False)
        Dim Bild As Bitmap = PictureBox_S_Parameter_clipboard.Image
        Dim legende_image As Bitmap = PictureBox_S_Parameter_Legende.Image
        If S_parameter_Melde_Fenster.S_Parameter_clipboard_benutzer_RadioButton.Checked = True Then
            ' The preview position is scaled from the preview panel to the output size.
            Dim align_x As Integer = S_parameter_Melde_Fenster.S_Parameter_clipboard_dummy_PictureBox.Left * Bild.Width / S_parameter_Melde_Fenster.S_Parameter_clipboard_dummy_Panel.Width
            Dim align_y As Integer = S_parameter_Melde_Fenster.S_Parameter_clipboard_dummy_PictureBox.Top * Bild.Height / S_parameter_Melde_Fenster.S_Parameter_clipboard_dummy_Panel.Height
            ' The legend is painted straight onto the chart bitmap at its own unscaled size. A
            ' preview left of 50 in a 200-pixel panel with an 800-pixel chart gives x = 200.
            Graphics.FromImage(Bild).DrawImage(legende_image, align_x, align_y, legende_image.Width, legende_image.Height)
        Else
            ' In the other case a new bitmap is made, taller by the legend height, with a white
            ' background, the chart at the top and the legend centred below it. An 800-pixel chart
            ' with a 300-pixel legend puts the legend at x = 250.
            Bild = New Bitmap(PictureBox_S_Parameter_clipboard.Width, PictureBox_S_Parameter_clipboard.Height + legende_image.Height)
            Dim g As Graphics = Graphics.FromImage(Bild)
            g.Clear(Color.White)
            g.DrawImage(PictureBox_S_Parameter_clipboard.Image, 0, 0)
            g.DrawImage(legende_image, CInt((Bild.Width - legende_image.Width) / 2), PictureBox_S_Parameter_clipboard.Height)
        End If
        Clipboard.Clear()
        Clipboard.SetImage(Bild)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The three mode buttons work the same way: the pressed one turns Gainsboro and the other two
    ''' white. The mode string is stored before the redraw, and the group box titles are repainted
    ''' at once by Refresh.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles Anzeige_MAG_LOG_PHASE_ToolStripButton.Click
        Anzeige_MAG_LOG_PHASE_ToolStripButton.BackColor = Color.Gainsboro
        Anzeige_MAG_LIN_PHASE_ToolStripButton.BackColor = Color.White
        Anzeige_RE_IM_ToolStripButton.BackColor = Color.White
        Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LOG"
        GroupBox_S_par_Mag.Text = "Mag [dB]"
        GroupBox_S_par_Phase.Text = "Phase"
        GroupBox_S_par_Mag.Refresh()
        GroupBox_S_par_Phase.Refresh()
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles Anzeige_MAG_LIN_PHASE_ToolStripButton.Click
        Anzeige_MAG_LOG_PHASE_ToolStripButton.BackColor = Color.White
        Anzeige_MAG_LIN_PHASE_ToolStripButton.BackColor = Color.Gainsboro
        Anzeige_RE_IM_ToolStripButton.BackColor = Color.White
        Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "LIN"
        GroupBox_S_par_Mag.Text = "Mag [Lin]"
        GroupBox_S_par_Phase.Text = "Phase"
        GroupBox_S_par_Mag.Refresh()
        GroupBox_S_par_Phase.Refresh()
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub
    ''' <summary>
    ''' In RE_IM mode the two plots show the real and imaginary parts, so the group boxes are
    ''' retitled RE and IM.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles Anzeige_RE_IM_ToolStripButton.Click
        Anzeige_MAG_LOG_PHASE_ToolStripButton.BackColor = Color.White
        Anzeige_MAG_LIN_PHASE_ToolStripButton.BackColor = Color.White
        Anzeige_RE_IM_ToolStripButton.BackColor = Color.Gainsboro
        Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM = "RE_IM"
        GroupBox_S_par_Mag.Text = "RE"
        GroupBox_S_par_Phase.Text = "IM"
        GroupBox_S_par_Mag.Refresh()
        GroupBox_S_par_Phase.Refresh()
        alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)
    End Sub

    Private Sub Import_CST_Spezial_DalvoTra_Click(sender As Object, e As EventArgs) Handles Import_CST_Spezial_DalvoTra.Click
        Import_CST_Spezial_DalvoTra_just_for_view()
    End Sub

    ''' <summary>
    ''' Loads a fixed file, reports a read error and stops, or else builds the main node and fills
    ''' it with one child per data block, starting at colour index 0.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim Hauptknoten_Nummer As Integer = 0
        Dim file_name As String = "D:\Test\CM_DM_impedance_all_Batteries_closed  mag.txt"

        Dim Datei_inhalt_myArray() As String = Nothing
        Dim Error_in_open_file_only_for_view As String = ""


        open_file_only_for_view(file_name, Datei_inhalt_myArray, Error_in_open_file_only_for_view)

        If Error_in_open_file_only_for_view <> "" Then
            Nachricht_short_text_dBuv = Error_in_open_file_only_for_view
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 5
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End If

        Dim Haupt_node As New My_S_Parameter_Node
        just_for_view_und_Erzeuge_Hauptknoten(file_name, Datei_inhalt_myArray, Haupt_node)
        TreeView_S_parameter.Nodes.Add(Haupt_node)
        TreeView_S_parameter.SelectedNode = Nothing


        ' This must come after Nodes.Add, because the child nodes are attached to the tree's last
        ' root node.
        just_for_view_und_Erzeuge_Unterknoten(file_name, Datei_inhalt_myArray, Haupt_node, Hauptknoten_Nummer)
        Hauptknoten_Nummer += 1

    End Sub
    ''' <summary>
    ''' On failure the error text is set and the array is Nothing. Callers test the error string,
    ''' which is empty on success.
    ''' </summary>
    Public Sub open_file_only_for_view(datei_name As String, ByRef datei_inhalt_myArray() As String, ByRef Error_in_open_file_only_for_view As String)
        Error_in_open_file_only_for_view = ""
        Try
            datei_inhalt_myArray = IO.File.ReadAllLines(datei_name)
        Catch ex As Exception
            Error_in_open_file_only_for_view = "Error in open file: " & datei_name
            datei_inhalt_myArray = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Makes one child node per data block of the file. A first pass collects node names and the
    ''' frequency unit, a second finds the block boundaries, and then each block is parsed into
    ''' arrays, min/max values and a line style.
    ''' </summary>
    Public Sub just_for_view_und_Erzeuge_Unterknoten(datei_name As String, datei_inhalt_myArray() As String, ByRef Haupt_node As My_S_Parameter_Node, ByVal Knoten_Nummer As Integer)

        Dim Knotenfarbe_Index As Integer = Knoten_Nummer
        Dim Laufvariabel As Integer
        Dim Zeile_Text As String = ""
        Dim Freqenz_Einheit As String = ""

        Dim mhz As Double = 10 ^ 6
        Dim MySeparator() As String = {",", " ", vbTab}
        Dim Sub_Data As String
        Dim frequency(0) As String
        Dim S_Data1(), S_Data2(), S_Data3(), S_Data4(), S_Data5(), S_Data6() As Double
        Dim Zeilen_Trenner_nummer(0), Start_Zeilen_Nummer(0) As Integer
        Dim lauf As Integer
        Dim Laeng_freq_punkt As Integer
        Dim tmp_data As Object
        Dim magnitude1(), phase1(), phase2(), RE_data(), IM_data() As Double

        Dim Arraygroesse As Integer

        For Laufvariabel = 0 To UBound(datei_inhalt_myArray)
            Zeile_Text = datei_inhalt_myArray(Laufvariabel).ToUpper
            Zeile_Text = CleanFilename(Zeile_Text, "")
            ' Each line that holds FREQUENCY, checked after upper-casing, gives the next node name
            ' from its second token. The unit is the third underscore-separated part of its first
            ' token, so "A_B_KHZ" gives KHZ. The i-th such line names the i-th block.
            If InStr(Zeile_Text, "FREQUENCY") <> 0 Then
                tmp_data = Zeile_Text.Split(MySeparator, StringSplitOptions.RemoveEmptyEntries)
                frequency(UBound(frequency)) = tmp_data(1).ToString
                frequency(UBound(frequency)) = CleanFilename(frequency(UBound(frequency)), "")
                ReDim Preserve frequency(UBound(frequency) + 1)
                Freqenz_Einheit = tmp_data(0).ToString
                Freqenz_Einheit = Freqenz_Einheit.Split("_")(2)
            End If
        Next

        ' Picks the divisor that brings frequencies to MHz. Hz divides by 1e6, and GHz divides by
        ' 1e-3, so 2.5 GHz becomes 2500. An unknown or missing unit leaves the values unchanged.
        Select Case Freqenz_Einheit
            Case "HZ"
                mhz = 10 ^ 6
            Case "KHZ"
                mhz = 10 ^ 3
            Case "MHZ"
                mhz = 10 ^ 0
            Case "GHZ"
                mhz = 10 ^ -3
            Case Else
                mhz = 10 ^ 0
        End Select


        ReDim Zeilen_Trenner_nummer(0)
        ReDim Start_Zeilen_Nummer(0)
        For Laufvariabel = 0 To UBound(datei_inhalt_myArray)
            ' Each separator line records the index of the line after it, which is where a block
            ' starts. The array ends with one spare slot, which is trimmed away next. The file
            ' needs at least one separator.
            If InStr(datei_inhalt_myArray(Laufvariabel), "#---------------------") <> 0 Then
                Zeilen_Trenner_nummer(UBound(Zeilen_Trenner_nummer)) = Laufvariabel + 1
                ReDim Preserve Zeilen_Trenner_nummer(UBound(Zeilen_Trenner_nummer) + 1)
            End If
        Next
        ReDim Preserve Zeilen_Trenner_nummer(UBound(Zeilen_Trenner_nummer) - 1)

        Laeng_freq_punkt = 0
        For Laufvariabel = 0 To UBound(Zeilen_Trenner_nummer) - 1
            ' Separators at indexes 10 and 30 give starts at 11 and 31, a length of 19 and an end
            ' at 27. The end leaves out the two lines just before the next separator.
            Laeng_freq_punkt = Zeilen_Trenner_nummer(Laufvariabel + 1) - Zeilen_Trenner_nummer(Laufvariabel) - 1
            Start_Zeilen_Nummer(UBound(Start_Zeilen_Nummer)) = Zeilen_Trenner_nummer(Laufvariabel) + Laeng_freq_punkt - 3
            ReDim Preserve Start_Zeilen_Nummer(UBound(Start_Zeilen_Nummer) + 1)
        Next
        ' The last block has no following separator, so it takes the length of the block before
        ' it. All blocks are assumed to have equal length. A single block runs to the end of the file.
        If UBound(Zeilen_Trenner_nummer) = 0 Then Laeng_freq_punkt = UBound(datei_inhalt_myArray) - Zeilen_Trenner_nummer(0) + 3
        ' A single block starting at 11 in a file with last index 99 gets a length of 91 and ends
        ' at 99, the last line.
        Start_Zeilen_Nummer(UBound(Start_Zeilen_Nummer)) = Zeilen_Trenner_nummer(UBound(Zeilen_Trenner_nummer)) + Laeng_freq_punkt - 3

        Laeng_freq_punkt = Laeng_freq_punkt - 1
        Laeng_freq_punkt = Start_Zeilen_Nummer(0) - Zeilen_Trenner_nummer(0)

        ReDim S_Data1(0), S_Data2(0), S_Data3(0)


        lauf = 0



        ' Each pass turns one block into one node and posts a progress message, which is painted
        ' at once by Refresh and a short pause.
        For Laufvariabel = 0 To UBound(Zeilen_Trenner_nummer)
            Nachricht_short_text_dBuv = "copy data for node : " & Laufvariabel
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 2
            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Nachrichten_ListView_S_Par.Refresh()
            Thread.Sleep(10)

            lauf = 0
            ' The upper bound is end minus start, so the arrays hold one entry for each line from
            ' start to end inclusive.
            Laeng_freq_punkt = Start_Zeilen_Nummer(Laufvariabel) - Zeilen_Trenner_nummer(Laufvariabel)

            ReDim S_Data1(Laeng_freq_punkt), S_Data2(Laeng_freq_punkt), S_Data3(Laeng_freq_punkt)


            For Arraygroesse = Zeilen_Trenner_nummer(Laufvariabel) To Start_Zeilen_Nummer(Laufvariabel)
                Sub_Data = datei_inhalt_myArray(Arraygroesse)
                tmp_data = Sub_Data.Split(MySeparator, StringSplitOptions.RemoveEmptyEntries)
                ' Lines with three or more tokens use the third as the phase. Lines with two
                ' tokens get phase 0, and every line in a block needs at least two tokens.
                If UBound(tmp_data) - 1 >= 1 Then
                    ' The frequency is divided by the unit divisor: 150000 with unit HZ becomes
                    ' 0.15 MHz.
                    S_Data1(lauf) = CDbl(tmp_data(0)) / mhz    'frequency
                    S_Data2(lauf) = tmp_data(1)  'Betrag der Übertragungsfunktion S on dB
                    S_Data3(lauf) = tmp_data(2)
                    lauf += 1
                Else
                    S_Data1(lauf) = CDbl(tmp_data(0)) / mhz    'frequency
                    S_Data2(lauf) = tmp_data(1)  'Betrag der Übertragungsfunktion S on dB
                    S_Data3(lauf) = 0
                    lauf += 1
                End If

            Next

            ReDim magnitude1(Laeng_freq_punkt), phase1(Laeng_freq_punkt), phase2(Laeng_freq_punkt), RE_data(Laeng_freq_punkt), IM_data(Laeng_freq_punkt)

            Dim S_max_Cs_Param_1_1_MAG_LOG, S_max_Cs_Param_1_1_MAG_LIN, S_max_Cs_Param_1_1_Phase As Decimal
            Dim S_min_Cs_Param_1_1_MAG_LOG, S_min_Cs_Param_1_1_MAG_LIN, S_min_Cs_Param_1_1_Phase As Decimal
            Dim RE_max, RE_min, IM_max, IM_min As Decimal

            ' The extremes start at plus or minus 1e15 so that the first value replaces them.
            ' Values are clamped to the same limits below, so the results stay inside that range.
            S_max_Cs_Param_1_1_MAG_LOG = -10 ^ 15
            S_max_Cs_Param_1_1_MAG_LIN = -10 ^ 15
            S_max_Cs_Param_1_1_Phase = -10 ^ 15
            RE_max = -10 ^ 15
            IM_max = -10 ^ 15

            S_min_Cs_Param_1_1_MAG_LOG = 10 ^ 15
            S_min_Cs_Param_1_1_MAG_LIN = 10 ^ 15
            S_min_Cs_Param_1_1_Phase = 10 ^ 15
            RE_min = 10 ^ 15
            IM_min = 10 ^ 15

            ' These are references, not copies: magnitude1 points at S_Data2 and phase1 at
            ' S_Data3, so clamping one name clamps the other. phase2 holds the linear magnitude,
            ' and RE_data and IM_data are computed from it and the phase in degrees.
            magnitude1 = S_Data2
            phase1 = S_Data3
            For lauf = 0 To UBound(S_Data1)
                ' Converts dB to linear magnitude: 20 dB gives 10. At a phase of 90 degrees this
                ' makes RE about 0 and IM equal to 10.
                phase2(lauf) = 10 ^ (S_Data2(lauf) / 20)
                RE_data(lauf) = phase2(lauf) * Math.Cos(S_Data3(lauf) * Math.PI / 180)
                IM_data(lauf) = phase2(lauf) * Math.Sin(S_Data3(lauf) * Math.PI / 180)
            Next


            For lauf = 0 To UBound(S_Data1)

                ' Clamping comes before the min/max update. Because magnitude1 and phase1 share
                ' storage with S_Data2 and S_Data3, the clamped values are what the node stores.
                If magnitude1(lauf) < -10 ^ 15 Then magnitude1(lauf) = -10 ^ 15
                If magnitude1(lauf) > 10 ^ 15 Then magnitude1(lauf) = 10 ^ 15
                If phase1(lauf) < -10 ^ 15 Then phase1(lauf) = -10 ^ 15
                If phase1(lauf) > 10 ^ 15 Then phase1(lauf) = 10 ^ 15
                If phase2(lauf) < -10 ^ 15 Then phase2(lauf) = -10 ^ 15
                If phase2(lauf) > 10 ^ 15 Then phase2(lauf) = 10 ^ 15
                If RE_data(lauf) < -10 ^ 15 Then RE_data(lauf) = -10 ^ 15
                If RE_data(lauf) > 10 ^ 15 Then RE_data(lauf) = 10 ^ 15
                If IM_data(lauf) < -10 ^ 15 Then IM_data(lauf) = -10 ^ 15
                If IM_data(lauf) > 10 ^ 15 Then IM_data(lauf) = 10 ^ 15

                If magnitude1(lauf) < S_min_Cs_Param_1_1_MAG_LOG Then S_min_Cs_Param_1_1_MAG_LOG = magnitude1(lauf)
                If magnitude1(lauf) > S_max_Cs_Param_1_1_MAG_LOG Then S_max_Cs_Param_1_1_MAG_LOG = magnitude1(lauf)
                If phase1(lauf) < S_min_Cs_Param_1_1_Phase Then S_min_Cs_Param_1_1_Phase = phase1(lauf)
                If phase1(lauf) > S_max_Cs_Param_1_1_Phase Then S_max_Cs_Param_1_1_Phase = phase1(lauf)
                If phase2(lauf) < S_min_Cs_Param_1_1_MAG_LIN Then S_min_Cs_Param_1_1_MAG_LIN = phase2(lauf)
                If phase2(lauf) > S_max_Cs_Param_1_1_MAG_LIN Then S_max_Cs_Param_1_1_MAG_LIN = phase2(lauf)
                If RE_data(lauf) < RE_min Then RE_min = RE_data(lauf)
                If RE_data(lauf) > RE_max Then RE_max = RE_data(lauf)
                If IM_data(lauf) < IM_min Then IM_min = IM_data(lauf)
                If IM_data(lauf) > IM_max Then IM_max = IM_data(lauf)
            Next
            ' The node takes the arrays themselves as its data. Since new arrays are made for
            ' every block, no two nodes share data.
            Dim Hilfs_node As New My_S_Parameter_Node
            Hilfs_node.Text = frequency(Laufvariabel)
            Hilfs_node.Name = frequency(Laufvariabel)
            Hilfs_node.Tag = "just_for_view"
            Hilfs_node.Daten_SI_Einheit_Impedanz = 1
            Hilfs_node.x_data_Node = S_Data1
            Hilfs_node.y_data_Node_MAG_LOG = magnitude1
            Hilfs_node.y_data_Node_Phase = phase1
            Hilfs_node.y_data_Node_MAG_Lin = phase2
            Hilfs_node.y_data_Node_RE = RE_data
            Hilfs_node.y_data_Node_IM = IM_data
            Hilfs_node.y_max_data_Node_MAG_LOG = CType(S_max_Cs_Param_1_1_MAG_LOG, Double)
            Hilfs_node.y_max_data_Node_Phase = CType(S_max_Cs_Param_1_1_Phase, Double)
            Hilfs_node.y_max_data_Node_MAG_LIN = CType(S_max_Cs_Param_1_1_MAG_LIN, Double)
            Hilfs_node.y_max_data_Node_RE = CType(RE_max, Double)
            Hilfs_node.y_max_data_Node_IM = CType(IM_max, Double)
            Hilfs_node.y_min_data_Node_MAG_LOG = CType(S_min_Cs_Param_1_1_MAG_LOG, Double)
            Hilfs_node.y_min_data_Node_Phase = CType(S_min_Cs_Param_1_1_Phase, Double)
            Hilfs_node.y_min_data_Node_MAG_LIN = CType(S_min_Cs_Param_1_1_MAG_LIN, Double)
            Hilfs_node.y_min_data_Node_RE = CType(RE_min, Double)
            Hilfs_node.y_min_data_Node_IM = CType(IM_min, Double)
            ' The colour, thickness and line style all come from the same index, which wraps to 0
            ' after the last colour. The thickness and style tables need at least as many entries
            ' as the colour table.
            Hilfs_node.S_param_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(Knotenfarbe_Index)
            Hilfs_node.S_param_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(Knotenfarbe_Index)
            Hilfs_node.S_param_data_Node_Strich_Art = Linien_Art_S_Parameter(Knotenfarbe_Index)
            Hilfs_node.Strich_Farbe_dicke_index = Knotenfarbe_Index
            Hilfs_node.SelectedImageIndex = 0
            Hilfs_node.ImageIndex = 0
            ' The child goes under the tree's last root node, which is expanded and repainted so
            ' that each node shows up as soon as it is added.
            TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Nodes.Add(Hilfs_node)
            TreeView_S_parameter.Nodes(TreeView_S_parameter.Nodes.Count - 1).Expand()
            TreeView_S_parameter.Refresh()
            Knotenfarbe_Index += 1
            If Knotenfarbe_Index > UBound(Linien_Farben_S_Parameter) Then
                Knotenfarbe_Index = 0
            End If
            ' Pauses 250 ms per node on the UI thread, so eight blocks add about two seconds to
            ' the import.
            Thread.Sleep(250)
        Next

    End Sub


End Class
