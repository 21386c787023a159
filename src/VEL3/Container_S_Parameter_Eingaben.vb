' Collects one two-port Touchstone file for each pin pair and merges them into a single N-port
' S-parameter file. Button1_Click reads the pin count and has baue_Eingabe_auf build one row per
' pin pair. Each row carries a tag that links its open button to its file labels, and open_2_Daten
' stores the chosen path in the hidden label with that tag. Button2_Click reads every file through
' oeffne_s2p_file into alle_2_port_Daten, assembles an n-by-n matrix per frequency point, writes
' it with a header collected in Kopf_zeilen_Info, and hands the new file to Container_S_Parameter.
' Button1_Click must run first, since it sets Anzahl_der_Kombination and creates the labels that
' Button2_Click reads.
Imports System.IO
Public Class Container_S_Parameter_Eingaben

    ''' <summary>
    ''' Indexed as (data row, pair tag, i, j): (row, tag, 0, 0) holds the frequency, and indices
    ''' 1..2 hold the joined two-port values. Tag 0 is never filled because tags start at 1.
    ''' </summary>
    Dim alle_2_port_Daten(0, 2, 2, 0) As String
    Dim notwendige_Array_größe_für_f_Punkte As Integer
    ''' <summary>
    ''' Number of pin pairs, n(n-1)/2, set by baue_Eingabe_auf and used by Button2_Click for array
    ''' sizes and to recover the pin count.
    ''' </summary>
    Dim Anzahl_der_Kombination As Integer
    ''' <summary>
    ''' Header lines for the output file. The last slot is always the empty next write position, so
    ''' each append writes to UBound and then grows the array by one, and the writer stops one short
    ''' of UBound.
    ''' </summary>
    Dim Kopf_zeilen_Info(0) As String

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim anzahl_pins As Integer
        If Not Integer.TryParse(TextBox_Anzahl_Pins.Text, anzahl_pins) Then Exit Sub
        Me.Top = 100
        Me.Left = 200
        Me.Width = 750
        Me.Height = 400
        Start_sNp_Panel1.Visible = False
        Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Visible = True
        Container_fuer_Eingabe_sNp_Daten_Panel1.Visible = True
        Dim anzahl_2_port_daten As Integer
        ' Three pins give 3 pairs and four pins give 6. Since n(n-1) is always even, the division
        ' is exact. Non-numeric text is rejected before the panels change.
        anzahl_2_port_daten = anzahl_pins * (anzahl_pins - 1) / 2
        LabelDaten_Varianten.Text = "Daten Varianten : " & anzahl_2_port_daten
        Label_Anzahl_der_Pins.Text = "Anzahl der Pin's :  " & TextBox_Anzahl_Pins.Text
        ' Rebuilds the rows from the textbox text, which has just parsed as an integer, so the
        ' CInt inside succeeds on this path.
        baue_Eingabe_auf()
    End Sub

    ''' <summary>
    ''' Builds one input row per pin pair: a caption, an open button, a visible file-name label and
    ''' a hidden file-path label, all sharing the pair's tag. Adjacent pairs (k, k+1) get tag k, and
    ''' the remaining pairs get tags from n upward in row order. Button2_Click relies on this
    ''' numbering to place each file in the matrix.
    ''' </summary>
    Sub baue_Eingabe_auf()
        notwendige_Array_größe_für_f_Punkte = 0

        Dim anzahl_pins As Integer = CInt(TextBox_Anzahl_Pins.Text)
        ' Same count as in Button1_Click, kept in the field for Button2_Click.
        Anzahl_der_Kombination = CInt(anzahl_pins * (anzahl_pins - 1) / 2)

        Dim ii As Integer
        Dim jj As Integer
        ' c remembers the last first pin handled, so the first pair of each pin ii is recognised;
        ' cc is the next tag for the other pairs and starts at the pin count.
        Dim c As Integer = 0
        Dim cc As Integer = anzahl_pins
        Dim cc_a As Integer = 0
        ' Row 0 holds the caption and row 1 the tag as text. The second bound is one past the last
        ' pair, so that last slot stays empty and the display loop stops before it.
        Dim a(1, Anzahl_der_Kombination) As String

        For ii = 1 To anzahl_pins
            If ii + 1 <= anzahl_pins Then
                For jj = (ii + 1) To anzahl_pins
                    ' Worked example for 4 pins: (1,2)->1, (1,3)->4, (1,4)->5, (2,3)->2, (2,4)->6,
                    ' (3,4)->3. The first pair of each pin is its adjacent pair, so it takes the
                    ' pin number as its tag.
                    If c <> ii Then
                        a(0, cc_a) = "Pin " & ii & "  nach " & " Pin " & jj
                        a(1, cc_a) = CStr(ii)
                        cc_a = cc_a + 1
                        c = ii
                    Else
                        a(0, cc_a) = "Pin " & ii & "  nach " & " Pin " & jj
                        a(1, cc_a) = CStr(cc)
                        cc_a = cc_a + 1
                        cc = cc + 1
                    End If
                Next
            End If
        Next

        ' Clearing first lets a repeated click replace the rows instead of stacking new ones on
        ' the old.
        Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.Clear()
        Container_fuer_Eingabe_sNp_Daten_Panel1.AutoScroll = True

        Dim i As Integer = 0
        Dim a_i As Integer = 0
        Dim top_row_Altitude_nach_oben As Integer = 60
        Dim P_Box1 As PictureBox = New PictureBox()
        ' The y offset cancels to 10, so both images sit above the first row, which starts at 60.
        P_Box1.Location = New Point(60 + a_i, top_row_Altitude_nach_oben - top_row_Altitude_nach_oben + 10)
        P_Box1.Name = "P_box1"
        P_Box1.Size = New System.Drawing.Size(42, 35)
        P_Box1.TabIndex = 0
        ' A tag of -1 differs from every pair tag, which are all 1 or more.
        P_Box1.Tag = -1
        P_Box1.Image = ImageList1.Images.Item(0)
        P_Box1.SizeMode = PictureBoxSizeMode.AutoSize
        Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.Add(P_Box1)

        Dim P_Box2 As PictureBox = New PictureBox

        P_Box2.Location = New Point(135 + a_i, top_row_Altitude_nach_oben - top_row_Altitude_nach_oben + 10)
        P_Box2.Name = "P_box2"
        P_Box2.Size = New System.Drawing.Size(42, 35)
        P_Box2.TabIndex = 0
        P_Box2.Tag = -1
        P_Box2.Image = ImageList1.Images.Item(1)
        P_Box2.SizeMode = PictureBoxSizeMode.AutoSize
        Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.Add(P_Box2)

        Dim DrawFont = New Font("Arial", 10)
        ' Rows are 50 pixels apart, and each hidden path label sits 20 pixels below its row.
        For i = 0 To (UBound(a, 2) - 1)

            Dim table_Adresse As Label = New Label
            table_Adresse.Location = New Point(64 + a_i, (top_row_Altitude_nach_oben) + i * 50)
            table_Adresse.Name = "MyTextBox" + i.ToString()
            table_Adresse.Size = New System.Drawing.Size(140, 21)
            table_Adresse.Font = DrawFont
            table_Adresse.TabIndex = 0
            table_Adresse.Text = a(0, i)
            Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.Add(table_Adresse)

            Dim table_btn As Button = New Button
            table_btn.Location = New Point(250 + a_i, (top_row_Altitude_nach_oben) + i * 50)
            table_btn.Name = "open_2_port_file" + i.ToString()
            ' The tag is the key open_2_Daten uses to find this row's labels.
            table_btn.Tag = a(1, i)
            table_btn.Size = New System.Drawing.Size(200, 21)
            table_btn.TabIndex = 0
            table_btn.Text = "open file " & a(0, i)
            Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.Add(table_btn)
            ' Every row's button shares one handler, which tells the rows apart only by the
            ' button's tag.
            AddHandler table_btn.Click, AddressOf Me.open_2_Daten

            Dim table_file_Name As Label = New Label
            table_file_Name.Location = New Point(600 + a_i, (top_row_Altitude_nach_oben) + i * 50)
            ' Every file-name label shares this name, and every path label shares file_path, so
            ' only the tag identifies the row. Button2_Click finds the paths by this name.
            table_file_Name.Name = "file_name_Label"
            table_file_Name.Size = New System.Drawing.Size(500, 21)
            table_file_Name.Font = DrawFont
            table_file_Name.TabIndex = 0
            table_file_Name.Text = "----no file----"
            table_file_Name.Tag = a(1, i)
            Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.Add(table_file_Name)

            Dim table_file_path As Label = New Label
            table_file_path.Location = New Point(600 + a_i, (top_row_Altitude_nach_oben + 20) + i * 50)
            table_file_path.Name = "file_path"
            table_file_path.Font = DrawFont
            table_file_path.TabIndex = 0
            table_file_path.Text = "----no path----"
            ' Its text is the full path that Button2_Click reads; the placeholder text marks a row
            ' that has no file yet.
            table_file_path.Visible = False
            table_file_path.Tag = a(1, i)
            Container_fuer_Eingabe_sNp_Daten_Panel1.Controls.Add(table_file_path)

        Next i

    End Sub

    ''' <summary>
    ''' Handles every row button. On a confirmed choice it writes the full path into the hidden
    ''' label, and the bare file name into the visible label, of the row whose tag equals the
    ''' clicked button's tag.
    ''' </summary>
    Sub open_2_Daten(sender As Object, e As EventArgs)
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "S-parameter files|*.s2p|LT_Spice|*.raw"
        OpenFileDialog1.RestoreDirectory = False
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If OpenFileDialog1.FileName Is Nothing Then Exit Sub
            If OpenFileDialog1.FileName = "" Then Exit Sub

            For Each sttxt In Container_fuer_Eingabe_sNp_Daten_Panel1.Controls
                ' Late binding resolves name, tag and text at run time for each control in the
                ' panel.
                If sttxt.name = "file_path" And sttxt.tag = sender.tag Then
                    sttxt.text = OpenFileDialog1.FileName
                End If

                If sttxt.name = "file_name_Label" And sttxt.tag = sender.tag Then

                    ' Width grows by 12 pixels per character, so a 10-character name gets a
                    ' 120-pixel label.
                    sttxt.Size = New System.Drawing.Size(IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName).Length * 12, 21)
                    sttxt.text = IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)

                End If

            Next

            For Each sttxt In Container_fuer_Eingabe_sNp_Daten_Panel1.Controls
            Next

        End If

    End Sub

    ''' <summary>
    ''' Counts data lines: a line counts only when it is non-empty and contains neither '!' nor '#'
    ''' anywhere. A file with a '#' option line, three '!' comment lines and 201 frequency lines
    ''' gives 201. Button2_Click uses it on the pin 1 to pin 2 file to size every array.
    ''' </summary>
    Function notwendige_Array_Größe(spath As String) As Integer

        Dim Liste_parameter() As String

        Dim Liste_parameter_A() As String = {",", " ", vbTab}
        'Array_S_Parameter : Array [(Anzahl der Pin`s), X, X ..] also  [a,x,x]
        Dim i As Integer
        Dim Anzahl_zeile As Integer = 0

        Liste_parameter = IO.File.ReadAllLines(spath)

        For i = 0 To UBound(Liste_parameter)
            If InStr(Liste_parameter(i), "!") = 0 And InStr(Liste_parameter(i), "#") = 0 And Not Liste_parameter(i).Length <= 0 Then
                Anzahl_zeile = Anzahl_zeile + 1
            End If
        Next
        notwendige_Array_Größe = Anzahl_zeile
    End Function

    ''' <summary>
    ''' Fills daten_von_2_port_file row by row, using the same line filter as notwendige_Array_Größe
    ''' so the row numbers match. Each line is split on commas, spaces and tabs with empty pieces
    ''' dropped. Field 0 is the frequency, and fields 1-8 are the four value pairs in two-port order
    ''' S11, S21, S12, S22, which is why the indices are swapped. A line with fewer than nine fields
    ''' throws.
    ''' </summary>
    Sub oeffne_s2p_file(spath As String, ByRef daten_von_2_port_file As Array)

        Dim Liste_parameter() As String

        Dim Liste_parameter_A() As String = {",", " ", vbTab}
        'Array_S_Parameter : Array [(Anzahl der Pin`s), X, X ..] also  [a,x,x]
        Dim i As Integer
        Dim Anzahl_zeile As Integer = 0

        Liste_parameter = IO.File.ReadAllLines(spath)

        For i = 0 To UBound(Liste_parameter)
            If InStr(Liste_parameter(i), "!") = 0 And InStr(Liste_parameter(i), "#") = 0 And Not Liste_parameter(i).Length <= 0 Then
                Anzahl_zeile = Anzahl_zeile + 1
            End If
        Next

        Dim zeile_zeahler As Integer = 0
        For i = 0 To UBound(Liste_parameter)
            If InStr(Liste_parameter(i), "!") = 0 And InStr(Liste_parameter(i), "#") = 0 And Not Liste_parameter(i).Length <= 0 Then
                Dim z
                z = Liste_parameter(i).Split(Liste_parameter_A, StringSplitOptions.RemoveEmptyEntries)
                daten_von_2_port_file(zeile_zeahler, 0, 0) = z(0)
                ' The two numbers of a pair are joined with 'i' so one cell holds both;
                ' Button2_Click turns each 'i' back into a column gap when writing.
                daten_von_2_port_file(zeile_zeahler, 1, 1) = z(1) & "i" & z(2)
                daten_von_2_port_file(zeile_zeahler, 2, 1) = z(3) & "i" & z(4)
                daten_von_2_port_file(zeile_zeahler, 1, 2) = z(5) & "i" & z(6)
                daten_von_2_port_file(zeile_zeahler, 2, 2) = z(7) & "i" & z(8)
                zeile_zeahler = zeile_zeahler + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends the file's leading lines to Kopf_zeilen_Info while each one contains '!' or '#'. The
    ''' first line with neither, including an empty line, ends the copy, so header text after it is
    ''' not taken.
    ''' </summary>
    Sub Lese_Header_Info(spath As String)

        Dim Liste_parameter() As String

        Dim i As Integer

        Liste_parameter = IO.File.ReadAllLines(spath)

        For i = 0 To UBound(Liste_parameter)
            If InStr(Liste_parameter(i), "!") = 0 And InStr(Liste_parameter(i), "#") = 0 Then
                Exit Sub
            End If
            ' Writes into the spare last slot and then adds a new spare, keeping the field's
            ' invariant.
            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = Liste_parameter(i)
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)
        Next
    End Sub

    Private Sub Container_S_Parameter_Eingaben_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.MaximizeBox = False
    End Sub

    ''' <summary>
    ''' Merges all chosen files into one N-port file. In order, it checks that every row has a path,
    ''' sizes the arrays from the pin 1 to pin 2 file, and builds the header. It then loads each
    ''' file under its tag, fills the matrix per frequency row, writes the file and hands it to
    ''' Container_S_Parameter.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' For 4 pins the filter reads "s4p files (*.s4p)|*.s4p".
        Dim Datei_Filter As String = ("s" & TextBox_Anzahl_Pins.Text & "p" & " files (*." & "s" & TextBox_Anzahl_Pins.Text & "p)|*." & "s" & TextBox_Anzahl_Pins.Text & "p")

        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Filter = Datei_Filter
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If SaveFileDialog1.FileName = "" Then Exit Sub
            Dim sp_Path_check As Boolean = False
            For Each sttxt In Container_fuer_Eingabe_sNp_Daten_Panel1.Controls
                ' Any row still showing the placeholder path stops the merge before anything is
                ' written.
                If sttxt.name = "file_path" AndAlso sttxt.text = "----no path----" Then
                    sp_Path_check = True
                    Exit For
                End If
            Next
            If sp_Path_check = True Then
                MessageBox.Show("Error, in Dateiname", "Error, in Dateiname", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Threading.Thread.Sleep(100)
            Container_S_Parameter.Panel4.Refresh()
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Top = 50
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Left = 10
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Height = 20
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Width = 500
            Container_S_Parameter.ProgressBar_S_Parameter.Top = Container_S_Parameter.lbl_Fortschritt_S_Parameter.Top + 25
            Container_S_Parameter.ProgressBar_S_Parameter.Left = 20
            Container_S_Parameter.ProgressBar_S_Parameter.Height = 10
            Container_S_Parameter.ProgressBar_S_Parameter.Width = 75
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Visible = True
            Container_S_Parameter.ProgressBar_S_Parameter.Visible = True
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = ""
            Container_S_Parameter.ProgressBar_S_Parameter.Minimum = 0
            Container_S_Parameter.ProgressBar_S_Parameter.Maximum = Anzahl_der_Kombination
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "Ermittle nötige Datenpunkte....."

            Dim file_eingabe_data_path As String
            file_eingabe_data_path = ""
            For Each sttxt In Container_fuer_Eingabe_sNp_Daten_Panel1.Controls
                ' Tag "1" is the pin 1 to pin 2 row; its file sets the row count and supplies both
                ' the copied header and the frequencies.
                If sttxt.name = "file_path" And sttxt.tag = "1" Then
                    file_eingabe_data_path = sttxt.text
                    Exit For
                End If
            Next

            Dim Größe_von_notwendigen_Array As Integer
            Größe_von_notwendigen_Array = notwendige_Array_Größe(file_eingabe_data_path)

            ReDim Kopf_zeilen_Info(0)
            ' The timestamp line goes first, and the pin 1 to pin 2 file's own header is inserted
            ' between the fixed marker lines.
            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "! recalc S- Parameter VEL3 from :   " & DateTime.Now
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)
            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "! data from input : "
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)
            Lese_Header_Info(file_eingabe_data_path)
            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "!           "
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)
            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "! original Data from :"
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)

            ' Dimension 1 runs to Anzahl_der_Kombination so every tag 1..N has a slot; dimension 0
            ' has one row more than there are data lines.
            ReDim alle_2_port_Daten(Größe_von_notwendigen_Array, Anzahl_der_Kombination, 2, 2)

            Dim Array_S_Parameter(Größe_von_notwendigen_Array, 2, 2) As String

            Dim Eingabe_data_name As String
            Dim index_dafür As Integer
            Dim riecher_sp As Integer = 0

            Dim Anzahl_der_pins As Integer

            Container_S_Parameter.ProgressBar_S_Parameter.Maximum = Anzahl_der_Kombination
            ' Controls are visited in the order they were added, but the tag, not this order,
            ' decides where each file's data lands.
            For Each sttxt In Container_fuer_Eingabe_sNp_Daten_Panel1.Controls
                If sttxt.name = "file_path" Then
                    Eingabe_data_name = sttxt.text
                    Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "lese file : " & sttxt.text
                    riecher_sp = riecher_sp + 1
                    Container_S_Parameter.ProgressBar_S_Parameter.Value = riecher_sp

                    ' Clearing before each read keeps a shorter file from inheriting rows of the
                    ' previous one.
                    Array.Clear(Array_S_Parameter, 0, Array_S_Parameter.Length)
                    oeffne_s2p_file(Eingabe_data_name, Array_S_Parameter)

                    Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "! " & Eingabe_data_name
                    ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)

                    index_dafür = CInt(sttxt.tag)

                    ' Copies rows 0 to Größe-1, which is exactly the row count of the pin 1 to pin
                    ' 2 file, so the files are expected to share its frequency points.
                    For Anzahl_der_pins = 0 To UBound(Array_S_Parameter) - 1

                        alle_2_port_Daten(Anzahl_der_pins, index_dafür, 0, 0) = Array_S_Parameter(Anzahl_der_pins, 0, 0)
                        alle_2_port_Daten(Anzahl_der_pins, index_dafür, 1, 1) = Array_S_Parameter(Anzahl_der_pins, 1, 1)
                        alle_2_port_Daten(Anzahl_der_pins, index_dafür, 1, 2) = Array_S_Parameter(Anzahl_der_pins, 1, 2)
                        alle_2_port_Daten(Anzahl_der_pins, index_dafür, 2, 1) = Array_S_Parameter(Anzahl_der_pins, 2, 1)
                        alle_2_port_Daten(Anzahl_der_pins, index_dafür, 2, 2) = Array_S_Parameter(Anzahl_der_pins, 2, 2)
                    Next
                End If
            Next

            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "! original Data end"
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)
            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "! "
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)
            Kopf_zeilen_Info(UBound(Kopf_zeilen_Info)) = "! "
            ReDim Preserve Kopf_zeilen_Info(UBound(Kopf_zeilen_Info) + 1)

            ' Recovers the pin count from N = n(n-1)/2 by solving the quadratic: N = 6 gives (1 +
            ' sqrt(49)) / 2 = 4, and N = 3 gives 3.
            Dim anzahl_pins As Integer = CInt((1 + Math.Sqrt(1 + 8 * Anzahl_der_Kombination)) / 2)
            Dim anzahl_2_port_daten As Integer
            anzahl_2_port_daten = anzahl_pins * (anzahl_pins - 1) / 2
            LabelDaten_Varianten.Text = "Daten Varianten : " & anzahl_2_port_daten

            ' Per frequency row this is an (n+1) by (n+1) matrix: [a, i, j] holds S_ij for pins
            ' 1..n, and [a, 0, 0] holds the frequency.
            Dim a_doppel_array(Größe_von_notwendigen_Array, anzahl_pins, anzahl_pins) As String

            Dim a As Integer

            Container_S_Parameter.ProgressBar_S_Parameter.Minimum = 0
            Container_S_Parameter.ProgressBar_S_Parameter.Maximum = Größe_von_notwendigen_Array
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "Berechne Hauptdiagonale ..."
            ' Adjacent pairs, tags 1..n-1, form overlapping 2-by-2 blocks along the diagonal: tag
            ' k fills rows and columns k..k+1. For 3 pins, tag 1 sets S11, S12, S21 and S22, then
            ' tag 2 sets S22, S23, S32 and S33, so the shared S22 comes from the pin 2 to pin 3
            ' file. The loop runs to Größe inclusive, and that last row holds no data.
            For a = 0 To Größe_von_notwendigen_Array
                Container_S_Parameter.ProgressBar_S_Parameter.Value = a
                ' DoEvents lets the progress bar and label repaint during the long loops.
                My.Application.DoEvents()
                For Anzahl_der_pins = 1 To anzahl_pins - 1
                    For i = 0 To 2
                        For ii = 0 To 2
                            If i >= 1 And ii >= 1 Then
                                a_doppel_array(a, i + (Anzahl_der_pins - 1), ii + (Anzahl_der_pins - 1)) = alle_2_port_Daten(a, Anzahl_der_pins, i, ii)
                            End If
                        Next
                    Next
                Next
            Next

            ' After the previous loop, a equals Größe + 1, which sets the first bound here.
            Dim Aa((a), anzahl_2_port_daten) As String
            Dim bb((a), anzahl_2_port_daten) As String
            Dim zahlerrr As Integer
            Dim zahlerrr_r As Integer
            Container_S_Parameter.ProgressBar_S_Parameter.Minimum = 0
            Container_S_Parameter.ProgressBar_S_Parameter.Maximum = Größe_von_notwendigen_Array
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "Berechne Nebendiagonale ..."
            ' Non-adjacent pairs, tags n..N, each give one value above the diagonal (their S12,
            ' into Aa) and one below (their S21, into bb), collected in tag order. For 4 pins,
            ' tags 4, 5 and 6 fill slots 0, 1 and 2.
            For a = 0 To Größe_von_notwendigen_Array
                Container_S_Parameter.ProgressBar_S_Parameter.Value = a
                My.Application.DoEvents()
                zahlerrr = 0
                zahlerrr_r = 0
                For Anzahl_der_pins = anzahl_pins To anzahl_2_port_daten
                    For i = 1 To 2
                        For ii = 1 To 2
                            If i <> ii Then
                                If i < ii Then
                                    Aa(a, zahlerrr) = alle_2_port_Daten(a, Anzahl_der_pins, i, ii)
                                    zahlerrr = zahlerrr + 1
                                Else
                                    bb(a, zahlerrr_r) = alle_2_port_Daten(a, Anzahl_der_pins, i, ii)
                                    zahlerrr_r = zahlerrr_r + 1
                                End If
                            End If
                        Next
                    Next
                Next
            Next
            Dim zahlllll As Integer

            Container_S_Parameter.ProgressBar_S_Parameter.Minimum = 0
            Container_S_Parameter.ProgressBar_S_Parameter.Maximum = Größe_von_notwendigen_Array
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "kopiere Daten diagonale oben..."
            ' Visits the pairs (i, j) with j >= i + 2 in row order. This is the order in which
            ' baue_Eingabe_auf numbered the non-adjacent pairs, so slot z maps to tag n + z. For 4
            ' pins, (1,3), (1,4) and (2,4) take slots 0, 1 and 2, which are tags 4, 5 and 6.
            For a = 0 To Größe_von_notwendigen_Array
                Container_S_Parameter.ProgressBar_S_Parameter.Value = a
                My.Application.DoEvents()
                zahlllll = 0
                For i = 1 To anzahl_pins
                    For ii = i + 2 To anzahl_pins
                        a_doppel_array(a, i, ii) = Aa(a, zahlllll)
                        zahlllll = zahlllll + 1
                    Next
                Next
            Next

            Container_S_Parameter.ProgressBar_S_Parameter.Minimum = 0
            Container_S_Parameter.ProgressBar_S_Parameter.Maximum = Größe_von_notwendigen_Array
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "kopiere Daten diagonale unten..."
            ' Mirrors the previous loop: the S21 of each non-adjacent pair goes to the transposed
            ' cell [j, i].
            For a = 0 To Größe_von_notwendigen_Array
                Container_S_Parameter.ProgressBar_S_Parameter.Value = a
                My.Application.DoEvents()
                zahlllll = 0
                For i = 1 To anzahl_pins
                    For ii = i + 2 To anzahl_pins
                        a_doppel_array(a, ii, i) = bb(a, zahlllll)
                        zahlllll = zahlllll + 1
                    Next
                Next
            Next

            For a = 0 To 0
                For i = 1 To anzahl_pins
                    For ii = 1 To anzahl_pins

                    Next
                Next
            Next

            ' Frequencies are taken from the pin 1 to pin 2 file.
            For a = 0 To Größe_von_notwendigen_Array
                a_doppel_array(a, 0, 0) = alle_2_port_Daten(a, 1, 0, 0)
            Next


            ' open filestream and attach a streamwriter
            Dim fs As New FileStream(SaveFileDialog1.FileName, FileMode.Create, FileAccess.Write)
            Dim sw As New StreamWriter(fs)
            ' Stops one short of UBound because the last header slot is the empty spare.
            For l = 0 To UBound(Kopf_zeilen_Info) - 1
                sw.WriteLine(Kopf_zeilen_Info(l))
            Next

            Dim Liste_parameter_A() As String = {" "}
            ' Ten spaces separate the columns, and Replace later puts the same gap in place of
            ' each 'i' joiner.
            Dim string_trenner As String = "          "

            Dim index_data() As String
            Dim s_p_rechts As Integer
            Dim Puffer_s_p As String
            Container_S_Parameter.ProgressBar_S_Parameter.Minimum = 0
            Container_S_Parameter.ProgressBar_S_Parameter.Maximum = Größe_von_notwendigen_Array
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "Speicher Daten ..."
            ' Builds one text block per frequency: the frequency, then the matrix in row order,
            ' with a line break after every third entry unless that entry lies on the diagonal.
            ' For 3 pins the breaks fall after S13 and S23 but not after S33, so each matrix row
            ' gets its own line and the block ends without a trailing break.
            For a = 0 To Größe_von_notwendigen_Array
                Container_S_Parameter.ProgressBar_S_Parameter.Value = a
                My.Application.DoEvents()
                Puffer_s_p = a_doppel_array(a, 0, 0) & string_trenner
                s_p_rechts = 0
                For i = 1 To anzahl_pins
                    For ii = 1 To anzahl_pins
                        s_p_rechts = s_p_rechts + 1
                        Puffer_s_p = Puffer_s_p & a_doppel_array(a, i, ii) & string_trenner
                        If s_p_rechts = 3 Then
                            s_p_rechts = 0
                            If i <> ii Then Puffer_s_p = Puffer_s_p & vbNewLine & string_trenner
                        End If
                    Next
                Next
                ' Splitting on spaces counts the real fields; the unfilled last row contains only
                ' separators and yields none.
                index_data = Puffer_s_p.Split(Liste_parameter_A, StringSplitOptions.RemoveEmptyEntries)

                ' Rows with fewer than three fields are skipped, which drops that unfilled row.
                If UBound(index_data) >= 2 Then
                    ' Each 'i' becomes a column gap, turning every joined pair back into two
                    ' numbers.
                    sw.WriteLine(Replace(Puffer_s_p, "i", string_trenner))
                End If
            Next
            ' release system resources occupied by the file object
            sw.Close()
            fs.Close()

            sw.Dispose()
            fs.Dispose()

            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "Lese Daten in tree...... start"
            Threading.Thread.Sleep(200)

            Dim Fehler As String = ""
            ' The merged file is passed to the main form to be read in, and Fehler is inspected
            ' afterwards to choose the status text.
            Container_S_Parameter.lese_sNp_file_neu(SaveFileDialog1.FileName, Fehler)
            ' An empty Fehler after loading is reported as no data read.
            If Fehler <> "" Then
                Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "Lese Daten in tree...... ende"
            Else
                Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = "keine Daten gelesen !"
            End If
            Threading.Thread.Sleep(200)
            ' The progress controls are hidden again once the final status has been shown.
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Visible = False
            Container_S_Parameter.ProgressBar_S_Parameter.Visible = False
            Container_S_Parameter.lbl_Fortschritt_S_Parameter.Text = ""

            ' A closed modal form is only hidden, so its fields keep their values. A new run resets the
            ' header and data arrays before using them.
            Me.Close()
        End If

    End Sub
End Class
