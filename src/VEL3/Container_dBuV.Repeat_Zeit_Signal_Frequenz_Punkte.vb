' Windows Forms handlers for the dBuV form. They bulk-import CSV frequency data into result nodes,
' repeat selected time-signal nodes into longer signals, show the repeat panel, and load a list of
' frequency points from a text file. Each CSV file goes through RE_load_sim_results_Neu, then a
' range check, then erzeuge_einen_Knoten_Ergebnis_dBuV. Repeated signals are built by
' repeat_Zeit_Signal_ and passed to erzeuge_einen_Knoten_Zeitsignal. The text-file handler fills
' the shared Frequenz_Punkte_Array_neu_from_File, and progress and results appear through
' Label1_dBuV, ProgressBar1_dBuV and Meine_Nachricht_dBuV.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    Private Sub import_Freq_MAG_Phase_DataToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Linke_Maus_Taste_blockiert = True

        Dim Import_file As String = "0"
        OpenFileDialog1.Title = "import a csv file"
        OpenFileDialog1.FileName = "Select a csv file"
        OpenFileDialog1.Filter = "csv files (*.csv)|*.csv"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        ' Multiselect lets several CSV files be picked at once, and the loop below handles each
        ' one on its own.
        OpenFileDialog1.Multiselect = True

        Dim re_f_array() As Decimal = Nothing
        Dim re_S() As Decimal = Nothing
        Dim re_S_phase() As Decimal = Nothing

        Dim re_Z() As Decimal = Nothing
        Dim re_Y() As Decimal = Nothing

        Dim re_Port_names_string() As String = Nothing

        Dim ddd As Integer
        Dim Ergebnis_Daten_Name As String = "Datei"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            For ddd = 0 To OpenFileDialog1.FileNames.Length - 1

                Nachricht_short_text_dBuv = "import csv data : " & nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(ddd))
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Import_file = "CSV_Daten"
                Dim fre_Einheit As String = ""
                Call RE_load_sim_results_Neu(OpenFileDialog1.FileNames(ddd), Import_file, re_f_array, re_S, re_S_phase, re_Z, re_Y, re_Port_names_string, fre_Einheit, False)

                ' When check_Daten_für_dBuV_F_Bereich returns True, the file is skipped: no node
                ' is created, the end text and pause are left out, and the loop moves on to the
                ' next file.
                If check_Daten_für_dBuV_F_Bereich(re_f_array, re_S, re_S_phase) Then GoTo weiter_1

                ' Every limit pair uses 1e15 for the first value and 1e-15 for the second, for
                ' both single and difference settings, and they are passed unchanged to the node
                ' creation.
                Dim dBuV_Einzel_Settings1_dBuV As Decimal = 1000000000000000D
                Dim dBuV_Einzel_Settings2_dBuV As Decimal = 0.000000000000001D
                Dim dBuV_Einzel_Settings3_dBuV As Decimal = 1000000000000000D
                Dim dBuV_Einzel_Settings4_dBuV As Decimal = 0.000000000000001D

                Dim dBuV_Diff_Settings1_dBuV As Decimal = 1000000000000000D
                Dim dBuV_Diff_Settings2_dBuV As Decimal = 0.000000000000001D
                Dim dBuV_Diff_Settings3_dBuV As Decimal = 1000000000000000D
                Dim dBuV_Diff_Settings4_dBuV As Decimal = 0.000000000000001D

                Dim Phase_ABS As String = "phase"

                ' The node is named after the file without its extension, so "run1.csv" gives
                ' "run1". The Z and Y arrays from the loader are passed along with the S magnitude
                ' and phase.
                Call erzeuge_einen_Knoten_Ergebnis_dBuV(nur_FileName_ohne_Extension(OpenFileDialog1.FileNames(ddd)), Ergebnis_Daten_Name, "Settings noch hinzufügen", re_f_array, re_S, dBuV_Einzel_Settings1_dBuV, dBuV_Einzel_Settings2_dBuV, re_S_phase,
                                                        dBuV_Einzel_Settings3_dBuV, dBuV_Einzel_Settings4_dBuV, re_Z, dBuV_Diff_Settings1_dBuV, dBuV_Diff_Settings2_dBuV, re_Y, dBuV_Diff_Settings3_dBuV, dBuV_Diff_Settings4_dBuV, re_Port_names_string, Phase_ABS)


                Label1_dBuV.Text = "import csv end..!"
                ' This blocks the UI thread for 200 ms per imported file, so ten files add about
                ' two seconds.
                System.Threading.Thread.Sleep(200)

weiter_1:
            Next

        End If

    End Sub

    Private Sub Repeat_Zeit_Signal_Button1_Click(sender As Object, e As EventArgs) Handles Repeat_Zeit_Signal_Button1.Click

        Dim repeat_knoten As My_dBuV_Node = Nothing

        ' Selection is by background colour: only direct children of the first root node whose
        ' BackColor equals Knoten_Selektiert_Back_Farbe_dBuV are repeated.
        Dim ausgewaehlte_Knoten = TreeView_dBuV.Nodes(0).Nodes.Cast(Of TreeNode).Where(Function(k) k.BackColor = Knoten_Selektiert_Back_Farbe_dBuV).ToArray()
        ' The loop variable is typed My_dBuV_Node, so each child TreeNode is converted to that
        ' type. Children must be My_dBuV_Node for the conversion to succeed.
        For Each repeat_knoten In TreeView_dBuV.Nodes(0).Nodes.Cast(Of TreeNode).ToArray()

            If ausgewaehlte_Knoten.Contains(repeat_knoten) Then

                Dim repeat_x_data() As Decimal = Nothing
                Dim repeat_y_data() As Decimal = Nothing

                ' A non-numeric repeat count ends the whole handler, and nodes already created
                ' earlier in this loop stay in place.
                If Not IsNumeric(repeat_Zeitsignal_TextBox.Text) Then Exit Sub
                ' CInt rounds a fractional entry, so "2.6" becomes 3.
                Dim repeat_zeit As Integer = CInt(repeat_Zeitsignal_TextBox.Text)

                repeat_Zeit_Signal_(repeat_zeit, repeat_knoten, repeat_x_data, repeat_y_data)

                ' A node "Puls" repeated 2 times gives "Puls_repeat_2". The new node keeps the
                ' source node's y1 min/max and its time-step limits.
                Dim Name As String = repeat_knoten.Text & "_repeat_" & repeat_zeit
                Call erzeuge_einen_Knoten_Zeitsignal(Name, repeat_x_data, repeat_y_data, repeat_knoten.y1_min_data_Node, repeat_knoten.y1_max_data_Node, "", repeat_knoten.x_data_Node_minimaler_Zeitschritt, repeat_knoten.x_data_Node_maximaler_Zeitschritt)

            End If
        Next

    End Sub

    Private Sub erstelle_Zeit_Daten_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles erstelle_Zeit_Daten_ToolStripMenuItem.Click

        ' The panel fills the form and is brought to the front, so it covers the other controls.
        repeat_Zeit_Signal_Panel5.Dock = DockStyle.Fill
        repeat_Zeit_Signal_Panel5.Visible = True

        repeat_Zeit_Signal_Panel5.BringToFront()

    End Sub

    ''' <summary>
    ''' Builds Wiederholung + 1 back-to-back copies of the node's x and y1 data, shifting each
    ''' copy's x by Max_x times the copy index.
    ''' </summary>
    Public Sub repeat_Zeit_Signal_(Wiederholung As Integer, knoten_Wiederhole As My_dBuV_Node, ByRef x_Data_Wiederholt() As Decimal, ByRef y_Data_Wiederholt() As Decimal)

        Dim Max_x As Decimal = -1
        ' Max_x is the last x value and serves as the period length; the -1 above is overwritten
        ' at once.
        Max_x = knoten_Wiederhole.x_data_Node(UBound(knoten_Wiederhole.x_data_Node))

        ' With N = UBound(x), the first copy holds N+1 points and each repeat adds N, giving
        ' N*(W+1)+1 elements, exactly this size. For x = {0,1,2} and W = 2, UBound is 6 and the
        ' result x is 0,1,2,3,4,5,6.
        ReDim x_Data_Wiederholt(UBound(knoten_Wiederhole.x_data_Node) * (Wiederholung + 1))
        ReDim y_Data_Wiederholt(UBound(knoten_Wiederhole.x_data_Node) * (Wiederholung + 1))

        Dim wieder As Integer
        Dim ddd As Integer = 0

        Dim puffer As Integer = 0

        Label1_dBuV.Visible = True
        ProgressBar1_dBuV.Visible = True

        ProgressBar1_dBuV.Minimum = 0
        ' The +10 keeps Maximum above any value puffer can reach (at most UBound), so setting
        ' Value stays in range.
        ProgressBar1_dBuV.Maximum = UBound(x_Data_Wiederholt) + 10

        For wieder = 0 To Wiederholung

            Label1_dBuV.Text = "repeat time signal : " & wieder + 1
            ' Progress is updated once per copy, not once per point.
            ProgressBar1_dBuV.Value = puffer

            If wieder = 0 Then

                For ddd = 0 To UBound(knoten_Wiederhole.x_data_Node)
                    x_Data_Wiederholt(puffer) = knoten_Wiederhole.x_data_Node(ddd) + Max_x * wieder
                    y_Data_Wiederholt(puffer) = knoten_Wiederhole.y1_data_Node(ddd)
                    puffer += 1
                Next
            Else
                ' Starting at 1 leaves out index 0, which after the shift would equal the previous
                ' copy's last x when x begins at 0.
                For ddd = 1 To UBound(knoten_Wiederhole.x_data_Node)
                    x_Data_Wiederholt(puffer) = knoten_Wiederhole.x_data_Node(ddd) + Max_x * wieder
                    y_Data_Wiederholt(puffer) = knoten_Wiederhole.y1_data_Node(ddd)
                    puffer += 1
                Next
            End If

        Next

        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False

    End Sub

    Private Sub user_file_with_frequency_points_RadioButton_Click(sender As Object, e As EventArgs) Handles user_file_with_frequency_points_RadioButton.Click

        OpenFileDialog1.Title = "frequency import from txt file"
        OpenFileDialog1.FileName = "Select a txt file"
        OpenFileDialog1.Filter = "txt files (*.txt)|*.txt"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = False

        ' If the dialog is cancelled, the sub leaves without changing the frequency array.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Read_file_content() As String

        Try
            ' Read failures such as a missing file or denied access are reported as a symbol-4
            ' message and leave the frequency array unchanged.
            Read_file_content = System.IO.File.ReadAllLines(OpenFileDialog1.FileName)
        Catch ex As Exception
            Nachricht_short_text_dBuv = "frequency file could not be read : " & OpenFileDialog1.FileName
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv & " : " & ex.Message
            Nachricht_symbol_dBuv = 4
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            Exit Sub
        End Try

        Dim Helper_ar As Object
        Dim Trennzeichen() As String = {",", " ", vbTab}
        ' This starts with one empty slot. Each "# " line fills the last slot and then grows the
        ' array, so the array always ends with one unfilled element.
        Dim hz_fak_String() As String = New String(0) {}
        ' The factor defaults to 1, so values in a file with no unit line are taken as MHz,
        ' matching the warning below.
        Dim hz_fak As Decimal = 1
        Dim Einheit_Zeile_gefunden As Boolean = False

        'Einheit in der Datei suchen und der Faktor wird entsprechend gesetzt
        For ddd = 0 To UBound(Read_file_content)
            ' Any line that contains "# " anywhere counts as a unit line, not only the first line.
            If InStr(Read_file_content(ddd), "# ") <> 0 Then
                Einheit_Zeile_gefunden = True

                hz_fak_String(UBound(hz_fak_String)) = Read_file_content(ddd)
                ReDim Preserve hz_fak_String(UBound(hz_fak_String) + 1)

                Helper_ar = Read_file_content(ddd).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                For ggg = 0 To UBound(Helper_ar)

                    Dim Einheit_Text As String = Helper_ar(ggg)

                    ' These checks run in this order because "KHZ", "MHZ" and "GHZ" all contain
                    ' "HZ". A later match overrides an earlier one. For example, "# GHz" first
                    ' sets 0.000001, then 1000. The last unit token across all "# " lines wins.
                    If InStr(Einheit_Text.ToUpper, "HZ") <> 0 Then hz_fak = 0.000001D
                    If InStr(Einheit_Text.ToUpper, "KHZ") <> 0 Then hz_fak = 0.001D
                    If InStr(Einheit_Text.ToUpper, "MHZ") <> 0 Then hz_fak = 1
                    If InStr(Einheit_Text.ToUpper, "GHZ") <> 0 Then hz_fak = 1000
                Next


            End If
        Next

        If Einheit_Zeile_gefunden = False Then

            Nachricht_short_text_dBuv = "no comand line found, default SI unit is : [MHz], or use in the first line # Hz, MHz, GHz"
            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Nachricht_symbol_dBuv = 4
            Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        End If

        Dim anz As Integer = 0
        ' This takes two passes. The first counts lines whose first token (split on comma, space
        ' or tab) is numeric, and the second fills an array of exactly that size. Unit lines are
        ' skipped because "#" is not numeric.
        For ggg = 0 To UBound(Read_file_content)

            Helper_ar = Read_file_content(ggg).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

            If UBound(Helper_ar) >= 0 AndAlso IsNumeric(Helper_ar(0)) Then
                anz += 1
            End If

        Next

        ' When no line is numeric, anz is 0 and this gives an empty array (0 To -1).
        ReDim Frequenz_Punkte_Array_neu_from_File(0 To anz - 1)

        anz = 0
        For ggg = 0 To UBound(Read_file_content)

            Helper_ar = Read_file_content(ggg).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

            If UBound(Helper_ar) >= 0 AndAlso IsNumeric(Helper_ar(0)) Then
                ' Only the first token is used. With a "# kHz" line, the line "150, -20" gives 150
                ' * 0.001 = 0.15.
                Frequenz_Punkte_Array_neu_from_File(anz) = Helper_ar(0) * hz_fak
                anz += 1
            End If

        Next

        ' This message is posted even when no points were read.
        Nachricht_short_text_dBuv = "read F points from file"
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 2
        Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

    End Sub

    Private Sub user_file_with_frequency_points_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles user_file_with_frequency_points_RadioButton.CheckedChanged

    End Sub

End Class
