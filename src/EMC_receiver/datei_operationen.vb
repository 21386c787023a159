''' <summary>
''' Reads measurement inputs from text files into shared module-level arrays and main-window
''' controls, and writes FFT results back out. lese_Transducer_daten fills the x/y correction arrays
''' from the path shown in the window's transducer label. lese_time_Signal fills the time arrays and
''' the Knoten values. Lese_Settings fills Daten_Simulation_Array and several controls.
''' Speicher_FFT_Ergebnisse then writes Daten_Simulation_Array, Knoten_Text and the same controls
''' into the result header, so it relies on those having been loaded first. Most readers log an
''' error and return early when the file cannot be read, leaving the shared data unchanged.
''' </summary>
Module Datei_Operationen
    Public Sub lese_Transducer_daten()
        Dim mya() As String = Nothing
        Dim i, j As Integer
        Dim mya2() As Object
        Dim mysep() As String = {",", " ", vbTab}
        ' Each array keeps one spare slot at its end while rows are added, and the slot is trimmed
        ' after the loop; if no numeric row is found, the trim leaves both arrays empty.
        ReDim x_Korrektur_Daten_Array(0)
        ReDim y_Korrektur_Daten_Array(0)
        Dim spalte_x As Integer = 2
        Dim spalte_y As Integer = 5

        Try
            mya = System.IO.File.ReadAllLines(Main_Window_for_FFT.Transducer_FilePfad_Label.Text)
        Catch ex As Exception
            mya = Nothing
        End Try
        If IsNothing(mya) = True Then
            Main_Window_for_FFT.Log_Data_TextBox.AppendText("error, Transducer konnte nicht gelesen werden..." & vbNewLine)
            Exit Sub
        End If
        For i = 0 To UBound(mya)
            If InStr(mya(i), "[MHz]") <> 0 Then
                spalte_x = 3
                spalte_y = i
                Exit For
            End If
        Next
        ' Without a "[MHz]" header, values are scaled: a row "150000 25" becomes x = 150 and y =
        ' 2.5.
        If spalte_x = 2 Then
            For j = spalte_y To UBound(mya)
                mya2 = mya(j).Split(mysep, StringSplitOptions.RemoveEmptyEntries)

                ' Splitting on comma, space and tab with empty entries removed means runs of
                ' separators count as one, and only the first two fields are used.
                If UBound(mya2) >= 1 Then 'Wenn zwei daten holen Zeile drin, vereinfachte !
                    If IsNumeric(mya2(0)) = True And IsNumeric(mya2(1)) = True Then 'es sind zahlen
                        x_Korrektur_Daten_Array(UBound(x_Korrektur_Daten_Array)) = CDec(mya2(0) / 1000)
                        y_Korrektur_Daten_Array(UBound(y_Korrektur_Daten_Array)) = CDec(mya2(1) / 10)
                        ReDim Preserve x_Korrektur_Daten_Array(UBound(x_Korrektur_Daten_Array) + 1)
                        ReDim Preserve y_Korrektur_Daten_Array(UBound(y_Korrektur_Daten_Array) + 1)
                    End If
                End If
            Next
            ReDim Preserve x_Korrektur_Daten_Array(UBound(x_Korrektur_Daten_Array) - 1)
            ReDim Preserve y_Korrektur_Daten_Array(UBound(y_Korrektur_Daten_Array) - 1)
        Else
            ' Files with a "[MHz]" header keep their values unscaled; the header row itself is
            ' skipped because its fields are not numeric.
            For j = spalte_y To UBound(mya)
                mya2 = mya(j).Split(mysep, StringSplitOptions.RemoveEmptyEntries)
                If UBound(mya2) >= 1 Then 'Wenn zwei daten holen Zeile drin, vereinfachte !
                    If IsNumeric(mya2(0)) = True And IsNumeric(mya2(1)) = True Then 'es sind zahlen
                        x_Korrektur_Daten_Array(UBound(x_Korrektur_Daten_Array)) = CDec(mya2(0))
                        y_Korrektur_Daten_Array(UBound(y_Korrektur_Daten_Array)) = CDec(mya2(1))
                        ReDim Preserve x_Korrektur_Daten_Array(UBound(x_Korrektur_Daten_Array) + 1)
                        ReDim Preserve y_Korrektur_Daten_Array(UBound(y_Korrektur_Daten_Array) + 1)
                    End If
                End If
            Next
            ReDim Preserve x_Korrektur_Daten_Array(UBound(x_Korrektur_Daten_Array) - 1)
            ReDim Preserve y_Korrektur_Daten_Array(UBound(y_Korrektur_Daten_Array) - 1)
        End If
        Exit Sub
    End Sub
    Public Sub save_Textbox_in_File(path As String, TBox As TextBox)
        ' The True argument appends to an existing file instead of replacing it.
        My.Computer.FileSystem.WriteAllText(path, TBox.Text, True)
    End Sub
    ''' <summary>
    ''' Tests for a lock by trying to open the file for exclusive read/write; any failure, including
    ''' one not caused by another process, reports True, and a missing file reports False.
    ''' </summary>
    Public Function FileInUse(ByVal sFile As String) As Boolean
        Dim nHandle As Short
        FileInUse = False
        If System.IO.File.Exists(sFile) Then
            Try
                nHandle = FreeFile()
                FileOpen(nHandle, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                FileClose(nHandle)
            Catch
                FileInUse = True
            End Try
        End If
    End Function
    Public Sub lese_time_Signal(Path_for_time As String)
        Dim mya() As String
        Dim mya2() As Object
        Dim i_start_read_data As Integer
        Dim j As Integer


        Try
            mya = System.IO.File.ReadAllLines(Path_for_time)
        Catch ex As Exception
            mya = Nothing
        End Try
        If IsNothing(mya) = True Then
            Main_Window_for_FFT.Log_Data_TextBox.AppendText("error, Zeitsignal konnte nicht gelesen werden..." & vbNewLine)
            Exit Sub
        End If

        'Zeile bei der die Daten beginnen
        i_start_read_data = 4
        ReDim x_Time_Data(UBound(mya) - i_start_read_data)
        ReDim y_Time_Data(UBound(mya) - i_start_read_data)

        Main_Window_for_FFT.Label1_dBuV.Text = "read time data...."
        Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = 0
        Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(mya)
        
        'read here special datas for measure !
        Knoten_Select = mya(0)
        Knoten_Text = mya(1)
        Knoten_Name = mya(2)
        Knoten_Tag = mya(3)
        ' The progress bar runs from 4 up to the last line index, and DoEvents lets the window
        ' repaint during long reads.
        For j = i_start_read_data To UBound(mya)
            Main_Window_for_FFT.ProgressBar1_dBuV.Value = j
            My.Application.DoEvents()


            ' Rows are split on a single space, so exactly one space must separate time and value;
            ' any fields after the second are ignored.
            mya2 = mya(j).Split((" "))

            x_Time_Data(j - i_start_read_data) = mya2(0)
            y_Time_Data(j - i_start_read_data) = mya2(1)
        Next
        Threading.Thread.Sleep(50)

    End Sub
    Public Sub Lese_Settings(Path_for_Settings As String)
        Dim mya() As String
        Dim i As Integer
        Dim mya2() As String
        Dim j As Integer

        Try

            mya = System.IO.File.ReadAllLines(Path_for_Settings)
        Catch ex As Exception
            mya = Nothing

        End Try
        If IsNothing(mya) = True Then
            Main_Window_for_FFT.Log_Data_TextBox.AppendText("error, Settings konnten nicht gelesen werden..." & vbNewLine)
            Exit Sub
        End If

        For i = 2 To 9
            mya2 = mya(i).Split(Chr(9))


            For j = 0 To UBound(mya2)
                Daten_Simulation_Array(i - 2, j) = mya2(j)

            Next

        Next
        Main_Window_for_FFT.dBuV_over_Sampling_slow_Algo_Text.Text = mya(12)
        Main_Window_for_FFT.dBuV_over_Sampling_slow_Algo_Text.Refresh()
        My.Application.DoEvents()
        Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked = mya(14)

        Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text = mya(16)
        Main_Window_for_FFT.qp_slow_CheckBox.Checked = mya(18)
        Main_Window_for_FFT.qp_slow_CheckBox.Refresh()
        Main_Window_for_FFT.Transducer_off_RadioButton.Checked = mya(20)
        Main_Window_for_FFT.Transducer_const_RadioButton.Checked = mya(22)
        Main_Window_for_FFT.Transduce_const_Wert_TextBox.Text = mya(24)
        Main_Window_for_FFT.Transducer_file_RadioButton.Checked = mya(26)
        Main_Window_for_FFT.Transducer_FileName_TextBox.Text = mya(28)
        Main_Window_for_FFT.Transducer_FilePfad_Label.Text = mya(30)

        My.Application.DoEvents()
        Main_Window_for_FFT.Refresh()
        ' Blocks the calling thread for five seconds after the form is refreshed.
        Threading.Thread.Sleep(5000)

    End Sub
    Public Sub Speicher_FFT_Ergebnisse(Path_for_Results As String, x_SignalFrequenz_Out_Array() As Decimal, y1_SignalFrequenz_Out_Array() As Decimal, y2_SignalFrequenz_Out_Array() As Decimal, y3_SignalFrequenz_Out_Array() As Decimal, y4_SignalFrequenz_Out_Array() As Decimal)
        ' save now in Scan Datei....


        Dim mystring(25) As String
        Dim i As Integer
        Dim fs As IO.FileStream
        Dim sw As IO.StreamWriter

        mystring(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
        mystring(1) = "chksum = &HH00"
        mystring(2) = "scan settings for RE v3.0"
        mystring(3) = Date.Now ' Aktueller Zeitstempel
        ' Holds the highest data index plus 25.
        mystring(4) = UBound(x_SignalFrequenz_Out_Array) + 25
        mystring(5) = "vel 3.0 beta develop ///"

        For i = 0 To UBound(Daten_Simulation_Array)
            mystring(i + 6) = "|" & Daten_Simulation_Array(i, 0) & "|" & Daten_Simulation_Array(i, 1) & "|" &
                Daten_Simulation_Array(i, 2) & "|" & Daten_Simulation_Array(i, 3) & "|" &
                Daten_Simulation_Array(i, 4) & "|" & Daten_Simulation_Array(i, 5) & "|" &
                Daten_Simulation_Array(i, 6) & "|res|res|res|"
        Next
        mystring(14) = "results for RE v3.0"
        mystring(15) = "time signal : " & Knoten_Text
        mystring(16) = "---"
        mystring(17) = "0&H000 " & Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_CheckBox.Checked & " W Nr.: " & _
            Main_Window_for_FFT.dBuV_max_Fenster_der_BW_Begrenzung_TextBox.Text
        mystring(18) = "1&H000"
        mystring(19) = "2&H000"
        mystring(20) = "3&H000"
        mystring(21) = "4&H000"
        mystring(22) = "5&H000"
        mystring(23) = "6&H000"
        mystring(24) = "7&H000"
        mystring(25) = "f[MHz]" & vbTab & vbTab & vbTab & vbTab & vbTab & "peak        avg     qp      xxx"
        ' FileMode.Create replaces an existing result file, while FileShare.Read lets other
        ' readers open it during the write.
        fs = New IO.FileStream(Path_for_Results, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        sw = New IO.StreamWriter(fs)
        ' The 26 header lines always come first, ending with the "f[MHz]" column caption.
        For i = 0 To 25
            sw.WriteLine((mystring(i)))
        Next

        Main_Window_for_FFT.ProgressBar1_dBuV.Visible = True
        Main_Window_for_FFT.ProgressBar1_dBuV.Minimum = 0
        Main_Window_for_FFT.ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenz_Out_Array)


        ' Every y array is indexed by the bounds of the x array, so each must be at least as long
        ' as it.
        For i = 0 To UBound(x_SignalFrequenz_Out_Array)
            My.Application.DoEvents()
            Main_Window_for_FFT.ProgressBar1_dBuV.Value = i

            ' Each data row holds the frequency and four result values, separated by four tabs
            ' each.
            sw.WriteLine(x_SignalFrequenz_Out_Array(i) & vbTab & vbTab & vbTab & vbTab & y1_SignalFrequenz_Out_Array(i) & vbTab & vbTab & vbTab & vbTab & y2_SignalFrequenz_Out_Array(i) & vbTab & vbTab & vbTab & vbTab & y3_SignalFrequenz_Out_Array(i) & vbTab & vbTab & vbTab & vbTab & y4_SignalFrequenz_Out_Array(i))
        Next
        ' Closing the writer flushes buffered rows before the stream is closed.
        sw.Close()
        sw.Dispose()
        fs.Close()
        fs.Dispose()


    End Sub
End Module
