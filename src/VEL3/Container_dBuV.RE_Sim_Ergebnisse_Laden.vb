' Reads a measurement or simulation export from disk and turns it into five parallel Decimal
' arrays, one x column and four y channels, plus a 26-entry text header, choosing the parser by
' the Datei_Version tag. Every branch works on the same File.ReadAllLines result: REMI, ESL3 and
' fdd skip a fixed block of header lines, LTSpice skips one, FFTEMI starts three lines after a
' "[Data]" marker, and CSV derives unit factors from the first line containing "#". Each branch
' replaces the ByRef arrays with ReDim, so references to the old arrays held elsewhere are not
' updated. Failures in the fdd3 and CSV branches and unknown tags are reported through
' Lese_Fehler, while parse errors in the other branches surface as exceptions. Label1_dBuV and
' ProgressBar1_dBuV show progress, and My.Application.DoEvents keeps the form repainting during
' the loops.
Imports System.IO
Imports System.Threading


Partial Public Class Container_dBuV
    Inherits Form

    ''' <summary>
    ''' Parses spath according to Datei_Version ("REMI", "ESL3", "LTSpice", "fdd2", "fdd3",
    ''' "FFTEMI", "CSV_Daten"; any other tag yields placeholder data) and returns the points through
    ''' data_x and data_y1 to data_y4, which each branch sizes identically.
    ''' Eigenschaften_Daten_Array receives the header belonging to the points. Lese_Fehler is
    ''' written only on failure paths, so a caller has to clear it before the call and test it
    ''' afterwards.
    ''' </summary>
    Public Sub RE_load_sim_results_Neu(ByVal spath As String, ByVal Datei_Version As String,
                                            ByRef data_x() As Decimal, ByRef data_y1() As Decimal, ByRef data_y2() As Decimal, ByRef data_y3() As Decimal, ByRef data_y4() As Decimal, ByRef Eigenschaften_Daten_Array() As String, ByRef Lese_Fehler As String, Optional ByVal Y_Daten_in_dbuV As Boolean = False)
        Dim Text() As String
        Dim i As Integer
        Dim j As Integer
        Dim Endu As Integer
        Dim Spalte() As Object
        ' With StringSplitOptions.RemoveEmptyEntries any run of these separators counts as one, so
        ' "1.5;  -20" splits into "1.5" and "-20". Because the comma is a separator, a value
        ' written with a decimal comma such as "1,5" is split into two fields.
        Dim Trennzeichen() As String = {";", ",", " ", ControlChars.Tab}

        Y_Daten_in_dbuV = False

        Label1_dBuV.Visible = True
        Label1_dBuV.Text = "open f- Datei, start"
        ProgressBar1_dBuV.Visible = True
        Thread.Sleep(100)
        ' The whole file is loaded at once, and Text is the line source for every branch; a
        ' missing or locked file throws here, before any ByRef argument has been touched.
        Text = IO.File.ReadAllLines(spath)

        ' Default start of the data rows: fdd2 relies on this value of 26 without setting it, and
        ' FFTEMI falls back to it when no "[Data]" line is found.
        Endu = 26
        Select Case Datei_Version
            Case "REMI"
                Label1_dBuV.Text = "read REMI- file *.TO1, start"
                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ' The loop index runs from Endu up to UBound(Text), so using UBound(Text) as
                ' Maximum keeps every Value assignment inside the allowed range.
                ProgressBar1_dBuV.Maximum = UBound(Text)
                Endu = 29
                ReDim data_x(UBound(Text) - Endu)
                ReDim data_y1(UBound(Text) - Endu)
                ReDim data_y2(UBound(Text) - Endu)
                ReDim data_y3(UBound(Text) - Endu)
                ReDim data_y4(UBound(Text) - Endu)

                For i = Endu To UBound(Text)
                    ' The loop runs on the UI thread, so DoEvents is what lets the progress bar
                    ' repaint between rows.
                    My.Application.DoEvents()
                    ProgressBar1_dBuV.Value = i
                    Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                    ' Spalte is an Object array, so the string fields are converted to Decimal on
                    ' assignment using the current culture. The first column is stored unscaled
                    ' here, unlike ESL3 and LTSpice, which divide by 1000000. Every data line
                    ' needs at least two fields, or Spalte(1) throws.
                    data_x(i - Endu) = Spalte(0)
                    data_y1(i - Endu) = Spalte(1)
                    ' Channels 2 to 4 start at zero; data_y2 is filled below when a matching .AVG
                    ' file exists.
                    data_y2(i - Endu) = CDec(0)
                    data_y3(i - Endu) = CDec(0)
                    data_y4(i - Endu) = CDec(0)

                Next

                ' + DATA *DB of AVG
                Nachricht_short_text_dBuv = "read data from REMI, " & nur_FileName_ohne_Extension(spath) & " end.."
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


                ' The companion file name is built by replacing every occurrence of "TO1" anywhere
                ' in the full path with "AVG". Replace compares case-sensitively by default, so a
                ' lower-case "to1" extension finds no companion.
                If ist_File_vorhanden(Replace(spath, "TO1", "AVG")) = True Then

                    Label1_dBuV.Text = "read REMI- file *.AVG, start"
                    ' Text now holds the AVG lines; nothing after this block reads the TO1 lines
                    ' again.
                    Text = IO.File.ReadAllLines(Replace(spath, "TO1", "AVG"))
                    ProgressBar1_dBuV.Visible = True
                    ProgressBar1_dBuV.Minimum = 0
                    ProgressBar1_dBuV.Maximum = UBound(Text)
                    Endu = 29

                    For i = Endu To UBound(Text)
                        My.Application.DoEvents()
                        ProgressBar1_dBuV.Value = i
                        Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                        data_y2(i - Endu) = Spalte(1)

                    Next

                    Nachricht_short_text_dBuv = "read more data from : " & nur_FileName_ohne_Extension(spath) & ".AVG end.."
                    Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                    Nachricht_symbol_dBuv = 2
                    Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                End If


                ' Builds a synthetic 26-entry header, indices 0 to 25, instead of reading one from
                ' the file, giving REMI imports the same header length as fdd files, whose first
                ' 26 lines are copied verbatim. Entry 5 names the source file, and entry 25 holds
                ' the tab-separated column captions.
                ReDim Eigenschaften_Daten_Array(25)
                Eigenschaften_Daten_Array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Eigenschaften_Daten_Array(1) = "chksum = &HH00"
                Eigenschaften_Daten_Array(2) = "scan settings for RE v3.0"
                ' Date.Now is turned into a string in the current culture's date format when
                ' stored in the String array.
                Eigenschaften_Daten_Array(3) = Date.Now
                Eigenschaften_Daten_Array(4) = "---"
                Eigenschaften_Daten_Array(5) = "REMI import : " & Modul_Datei_Operation.nur_FileName(spath)
                Eigenschaften_Daten_Array(6) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(7) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(8) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(9) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(10) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(11) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(12) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(13) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(14) = "results from REMI Measurement"
                Eigenschaften_Daten_Array(15) = "time signal : ---"
                Eigenschaften_Daten_Array(16) = "---"
                Eigenschaften_Daten_Array(17) = "0&H000"
                Eigenschaften_Daten_Array(18) = "1&H000"
                Eigenschaften_Daten_Array(19) = "2&H000"
                Eigenschaften_Daten_Array(20) = "3&H000"
                Eigenschaften_Daten_Array(21) = "4&H000"
                Eigenschaften_Daten_Array(22) = "5&H000"
                Eigenschaften_Daten_Array(23) = "6&H000"
                Eigenschaften_Daten_Array(24) = "7&H000"
                Eigenschaften_Daten_Array(25) = "f[MHz]" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "peak" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "phase" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "----"


            ' ESL3 exports have 26 header lines, so the data start at line index 26 and the arrays
            ' get UBound(Text) - 26 as their upper bound.
            Case "ESL3"
                Label1_dBuV.Text = "read ESL3- file, start"
                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ProgressBar1_dBuV.Maximum = UBound(Text)
                ReDim data_x(UBound(Text) - 26)
                ReDim data_y1(UBound(Text) - 26)
                ReDim data_y2(UBound(Text) - 26)
                ReDim data_y3(UBound(Text) - 26)
                ReDim data_y4(UBound(Text) - 26)

                For i = 26 To UBound(Text)
                    My.Application.DoEvents()
                    ProgressBar1_dBuV.Value = i
                    Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                    ' The first column is divided by 1000000 to match the f[MHz] caption of the
                    ' header, so 150000 becomes 0.15. The level in the second column is taken
                    ' unchanged.
                    data_x(i - 26) = Spalte(0) / 1000000
                    data_y1(i - 26) = Spalte(1)
                    data_y2(i - 26) = CDec(0)
                    data_y3(i - 26) = CDec(0)
                    data_y4(i - 26) = CDec(0)

                Next

                ReDim Eigenschaften_Daten_Array(25)
                Eigenschaften_Daten_Array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Eigenschaften_Daten_Array(1) = "chksum = &HH00"
                Eigenschaften_Daten_Array(2) = "scan settings for RE v3.0"
                Eigenschaften_Daten_Array(3) = Date.Now
                Eigenschaften_Daten_Array(4) = "---"
                Eigenschaften_Daten_Array(5) = "ESL3 import : " & Modul_Datei_Operation.nur_FileName(spath)
                Eigenschaften_Daten_Array(6) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(7) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(8) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(9) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(10) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(11) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(12) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(13) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(14) = "results from ESL3"
                Eigenschaften_Daten_Array(15) = "time signal : ---"
                Eigenschaften_Daten_Array(16) = "---"
                Eigenschaften_Daten_Array(17) = "0&H000"
                Eigenschaften_Daten_Array(18) = "1&H000"
                Eigenschaften_Daten_Array(19) = "2&H000"
                Eigenschaften_Daten_Array(20) = "3&H000"
                Eigenschaften_Daten_Array(21) = "4&H000"
                Eigenschaften_Daten_Array(22) = "5&H000"
                Eigenschaften_Daten_Array(23) = "6&H000"
                Eigenschaften_Daten_Array(24) = "7&H000"
                Eigenschaften_Daten_Array(25) = "f[MHz]" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "peak" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "phase" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "----"

            Case "LTSpice"

                Label1_dBuV.Text = "verarbeite LTSpice- Datei, start"
                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ProgressBar1_dBuV.Maximum = UBound(Text)


                ReDim data_x(UBound(Text) - 1)
                ReDim data_y1(UBound(Text) - 1)
                ReDim data_y2(UBound(Text) - 1)
                ReDim data_y3(UBound(Text) - 1)
                ReDim data_y4(UBound(Text) - 1)

                ' Only the second line is inspected. If it contains "dB", the file is read as
                ' level and phase pairs; otherwise a message box is shown and the already
                ' allocated arrays are returned filled with zeros.
                If InStr(Text(1), "dB") <> 0 Then
                    ' result with dB + � 
                    i = 1

                    Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                    Dim Test_double As Double = CDbl(Spalte(0))

                    ' Because the comma is one of the separators, a field written as
                    ' "(-20.5dB,..." is split at the comma. These replacements strip the
                    ' parenthesis, the "dB" suffix and stray line breaks, so "(-20.5dB" becomes
                    ' "-20.5".
                    Spalte(1) = Replace(Spalte(1), "(", "")
                    Spalte(1) = Replace(Spalte(1), ")", "")
                    Spalte(1) = Replace(Spalte(1), "dB", "")
                    Spalte(1) = Replace(Spalte(1), vbCr, "")
                    Spalte(1) = Replace(Spalte(1), vbLf, "")

                    ' Once the closing marker and parenthesis are removed, the phase field keeps
                    ' only its number, which is stored unconverted in data_y2.
                    Spalte(2) = Replace(Spalte(2), "�)", "")

                    data_x(i - 1) = Spalte(0)
                    data_x(i - 1) = Spalte(0) / 1000000
                    data_y1(i - 1) = Spalte(1)
                    data_y2(i - 1) = Spalte(2)
                    data_y3(i - 1) = CDec(0)
                    data_y4(i - 1) = CDec(0)

                    For i = 1 To UBound(Text)
                        My.Application.DoEvents()
                        ProgressBar1_dBuV.Value = i

                        Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                        Spalte(1) = Replace(Spalte(1), "(", "")
                        Spalte(1) = Replace(Spalte(1), ")", "")
                        Spalte(1) = Replace(Spalte(1), "dB", "")
                        Spalte(1) = Replace(Spalte(1), vbCr, "")
                        Spalte(1) = Replace(Spalte(1), vbLf, "")

                        Spalte(2) = Replace(Spalte(2), "�)", "")

                        data_x(i - 1) = Spalte(0)
                        ' Division by 1000000 puts the first column on the f[MHz] scale, so
                        ' 1000000 becomes 1.
                        data_x(i - 1) = Spalte(0) / 1000000
                        data_y1(i - 1) = Spalte(1)
                        data_y2(i - 1) = Spalte(2)
                        data_y3(i - 1) = CDec(0)
                        data_y4(i - 1) = CDec(0)
                    Next

                Else
                    ' IM- suport comes soon
                    MessageBox.Show("RE / IM wird noch nicht ünterstützt", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If


                ' Header for LTSpice imports; unlike REMI, ESL3 and FFTEMI, entry 3 holds a fixed
                ' string instead of the current time.
                ReDim Eigenschaften_Daten_Array(25)
                Eigenschaften_Daten_Array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Eigenschaften_Daten_Array(1) = "chksum = &HH00"
                Eigenschaften_Daten_Array(2) = "scan settings for RE v3.0"
                Eigenschaften_Daten_Array(3) = "09-18-2015"
                Eigenschaften_Daten_Array(4) = "---"
                Eigenschaften_Daten_Array(5) = "LTSpice import : " & Modul_Datei_Operation.nur_FileName(spath)
                Eigenschaften_Daten_Array(6) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(7) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(8) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(9) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(10) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(11) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(12) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(13) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(14) = "results for LTSpice"
                Eigenschaften_Daten_Array(15) = "time signal : ---"
                Eigenschaften_Daten_Array(16) = "---"
                Eigenschaften_Daten_Array(17) = "0&H000"
                Eigenschaften_Daten_Array(18) = "1&H000"
                Eigenschaften_Daten_Array(19) = "2&H000"
                Eigenschaften_Daten_Array(20) = "3&H000"
                Eigenschaften_Daten_Array(21) = "4&H000"
                Eigenschaften_Daten_Array(22) = "5&H000"
                Eigenschaften_Daten_Array(23) = "6&H000"
                Eigenschaften_Daten_Array(24) = "7&H000"
                Eigenschaften_Daten_Array(25) = "f[MHz]" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "peak" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "phase" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "----"

            ' fdd2 files carry their own 26-line header followed by data rows with at least three
            ' columns.
            Case "fdd2"
                Label1_dBuV.Text = "verarbeite fdd- Datei, start"
                Dim Anzahl_Daten As Integer = 0

                For i = Endu To UBound(Text)
                    Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    If Spalte.Length = 0 OrElse IsNumeric(Spalte(0)) = False Then
                        Exit For
                    End If
                    Anzahl_Daten = Anzahl_Daten + 1
                Next

                ' With zero data lines the upper bound is -1, which creates empty arrays, and the
                ' fill loop below does not run.
                ReDim data_x(Anzahl_Daten - 1)
                ReDim data_y1(Anzahl_Daten - 1)
                ReDim data_y2(Anzahl_Daten - 1)
                ReDim data_y3(Anzahl_Daten - 1)
                ReDim data_y4(Anzahl_Daten - 1)

                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ProgressBar1_dBuV.Maximum = Anzahl_Daten
                For i = 0 To Anzahl_Daten - 1
                    My.Application.DoEvents()
                    ProgressBar1_dBuV.Value = i

                    Spalte = Text(Endu + i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    ' Each counted line needs at least three fields. CDec parses with the current
                    ' culture and throws on a non-numeric level or phase, and this branch has no
                    ' Catch.
                    data_x(i) = CDec(Spalte(0))
                    data_y1(i) = CDec(Spalte(1))
                    data_y2(i) = CDec(Spalte(2))
                    data_y3(i) = CDec(0)
                    data_y4(i) = CDec(0)
                Next

                ' The header is the first 26 file lines, copied as they are; a file shorter than
                ' 26 lines throws here.
                ReDim Eigenschaften_Daten_Array(25)
                For i = 0 To 25
                    Eigenschaften_Daten_Array(i) = Text(i)
                Next

            ' fdd3 has the same 26-line header as fdd2 but five data columns, one per array.
            Case "fdd3"
                Label1_dBuV.Text = "verarbeite fdd- Datei, start"
                Dim Anzahl_Daten As Integer = 0

                Endu = 26
                ReDim Eigenschaften_Daten_Array(25)
                For i = 0 To 25
                    Eigenschaften_Daten_Array(i) = Text(i)
                Next

                For i = Endu To UBound(Text)
                    Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    If Spalte.Length = 0 OrElse IsNumeric(Spalte(0)) = False Then
                        Exit For
                    End If
                    Anzahl_Daten = Anzahl_Daten + 1
                Next

                ReDim data_x(Anzahl_Daten - 1)
                ReDim data_y1(Anzahl_Daten - 1)
                ReDim data_y2(Anzahl_Daten - 1)
                ReDim data_y3(Anzahl_Daten - 1)
                ReDim data_y4(Anzahl_Daten - 1)


                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ProgressBar1_dBuV.Maximum = Anzahl_Daten

                ' Any exception in the fill loop, for example CDec failing on a non-numeric second
                ' column, is handled by the Catch below instead of reaching the caller.
                Try
                    For i = 0 To Anzahl_Daten - 1
                        My.Application.DoEvents()
                        ProgressBar1_dBuV.Value = i

                        Spalte = Text(Endu + i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                        ' Only rows with exactly five fields are stored. A row with another field
                        ' count keeps x at 0, the value a fresh ReDim gives, and all four y
                        ' channels at zero.
                        If Spalte.Length = 5 Then
                            data_x(i) = CDec(Spalte(0))
                            data_y1(i) = CDec(Spalte(1))
                            data_y2(i) = CDec(Spalte(2))
                            data_y3(i) = CDec(Spalte(3))
                            data_y4(i) = CDec(Spalte(4))
                        Else
                            If Spalte.Length = 0 Then
                                Nachricht_short_text_dBuv = "file : " & System.IO.Path.GetFileNameWithoutExtension(spath) & " is broken, error in line :" & i
                                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                                Nachricht_symbol_dBuv = 5
                                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                                data_x(i) = CDec(Spalte(0))

                            End If
                            data_x(i) = data_x(i)
                            data_y1(i) = CDec(0)
                            data_y2(i) = CDec(0)
                            data_y3(i) = CDec(0)
                            data_y4(i) = CDec(0)
                        End If
                    Next

                Catch ex As Exception
                    ' On error every point is replaced: x becomes the 1-based row number and all y
                    ' channels zero, so three counted rows give x = 1, 2, 3.
                    For i = 0 To Anzahl_Daten - 1
                        data_x(i) = i + 1
                        data_y1(i) = CDec(0)
                        data_y2(i) = CDec(0)
                        data_y3(i) = CDec(0)
                        data_y4(i) = CDec(0)
                    Next

                    ' Only this generic marker is returned; this branch does not record the
                    ' failing row number.
                    Lese_Fehler = "Error"
                End Try

                ReDim Eigenschaften_Daten_Array(Endu - 1)
                For i = 0 To Endu - 1
                    Eigenschaften_Daten_Array(i) = Text(i)
                Next

            ' FFTEMI files mark their table with a "[Data]" line, and the numeric rows start three
            ' lines below it.
            Case "FFTEMI"
                Label1_dBuV.Text = "verarbeite FFTEMI- Datei, start"
                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ProgressBar1_dBuV.Maximum = UBound(Text)
                For i = 0 To UBound(Text)
                    If InStr(Text(i), "[Data]") <> 0 Then
                        Endu = i + 3
                        Exit For
                    End If
                Next

                For i = Endu To UBound(Text)
                    Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    ' This scan stops at the first blank line or non-numeric first column. It only
                    ' counts rows; values are read in the loop below.
                    If Spalte.Length = 0 OrElse IsNumeric(Spalte(0)) = False Then
                        Exit For
                    End If
                Next

                ' After the counting loop, i is the first line that is not data, or UBound(Text) +
                ' 1 when every line to the end was numeric, so i - Endu is the row count. Example:
                ' Endu 13 and a blank line at 113 give upper bound 99, that is 100 points.
                ReDim data_x(i - Endu - 1)
                ReDim data_y1(i - Endu - 1)
                ReDim data_y2(i - Endu - 1)
                ReDim data_y3(i - Endu - 1)
                ReDim data_y4(i - Endu - 1)

                For i = 0 To UBound(data_x)
                    My.Application.DoEvents()
                    ProgressBar1_dBuV.Value = i
                    Spalte = Text(i + Endu).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                    If IsNumeric(Spalte(0)) = False Then
                        Exit For
                    End If
                    ' Every data row needs five fields. The first column is divided by 1000 to fit
                    ' the f[MHz] caption, so 150 becomes 0.15. The other four columns are stored
                    ' unscaled, in the order of the entry-25 caption: peak, avg, QP, RMS.
                    data_x(i) = CDec(Spalte(0) / 1000)
                    data_y1(i) = CDec(Spalte(1))
                    data_y2(i) = CDec(Spalte(2))
                    data_y3(i) = CDec(Spalte(3))
                    data_y4(i) = CDec(Spalte(4))

                Next


                ReDim Eigenschaften_Daten_Array(25)

                For i = 0 To UBound(data_x)

                Next

                Eigenschaften_Daten_Array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Eigenschaften_Daten_Array(1) = "chksum = &HH00"
                Eigenschaften_Daten_Array(2) = "scan settings for RE v3.0"
                Eigenschaften_Daten_Array(3) = Date.Now
                Eigenschaften_Daten_Array(4) = "---"
                Eigenschaften_Daten_Array(5) = "FFTEMI import : " & Modul_Datei_Operation.nur_FileName(spath)
                Eigenschaften_Daten_Array(6) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(7) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(8) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(9) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(10) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(11) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(12) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(13) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(14) = "results from FFTEMI"
                ' Entry 15 names the source file instead of the time-signal placeholder used by
                ' the other branches.
                Eigenschaften_Daten_Array(15) = "frequency signal " & nur_FileName_ohne_Extension(spath)
                Eigenschaften_Daten_Array(16) = "---"
                Eigenschaften_Daten_Array(17) = "0&H000"
                Eigenschaften_Daten_Array(18) = "1&H000"
                Eigenschaften_Daten_Array(19) = "2&H000"
                Eigenschaften_Daten_Array(20) = "3&H000"
                Eigenschaften_Daten_Array(21) = "4&H000"
                Eigenschaften_Daten_Array(22) = "5&H000"
                Eigenschaften_Daten_Array(23) = "6&H000"
                Eigenschaften_Daten_Array(24) = "7&H000"
                Eigenschaften_Daten_Array(25) = "f[MHz]" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "peak" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "avg" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                            "QP                RMS"

            ' CSV import: units come from a "#" header line, the column count of the first data
            ' line picks the layout, and linear levels are converted to dB.
            Case "CSV_Daten"
                Label1_dBuV.Text = "read csv data, start"
                ProgressBar1_dBuV.Visible = True
                ProgressBar1_dBuV.Minimum = 0
                ' Maximum is UBound(Text) + 10, while the loops below set Value to at most
                ' UBound(Text).
                ProgressBar1_dBuV.Maximum = UBound(Text) + 10
                Dim Trennzeichen_Lokal() As String = {",", " ", ControlChars.Tab, ";"}
                Dim Spalte_Trennzeichen As Object
                Dim Faktor_Achse_X As Double = 1 ' umrechnungsfaktor in MHz
                Dim Faktor_Achse_Y As Double = 1 ' umrechnungsfaktor in dBuV
                Dim Faktor_V_nach_uV As Double = 1 ' Werte in V --> uV vor der Umrechnung in dBuV
                Dim Einheit_Phase As String = ""
                Dim j_anfang_Daten As Integer = 0

                Dim Text_temp As String = ""
                i = 0
                j_anfang_Daten = 0
                Dim l As Integer
                Dim Text_Analyse As String = ""
                Text_temp = ""

                ' suche erste Zeile mit eindeutig erkennbaren parametern
                For i = 0 To UBound(Text) - 1
                    ' After the loop, j_anfang_Daten holds the index of the first line containing
                    ' "#". The last line of the file is never searched, because the loop ends at
                    ' UBound(Text) - 1.
                    j_anfang_Daten = i
                    Text_temp = Text(i).ToUpper

                    If InStr(Text_temp, "#") <> 0 Then
                        Text_temp = Text(i)
                        Exit For
                    End If

                Next
                ' Without a "#" line the data start at line 0 and the default header below is used.
                If InStr(Text_temp, "#") = 0 Then
                    j_anfang_Daten = -1
                    Text_temp = ""
                End If

                ' Einheiten aus Kopfzeile analysieren
                If Text_temp = "" Then
                    ' With no "#" line this default header is assumed. The scans below turn it
                    ' into frequency in Hz (factor 0.000001), levels already in dBuV, and phase in
                    ' degrees.
                    Text_Analyse = "#    Hz  Pk[dBuV]  Phase[deg]"
                Else
                    Text_Analyse = Text_temp
                End If

                ' Splitting uses the method-wide Trennzeichen list. Splitter is Object, so ToUpper
                ' below is resolved at run time and its result is written back into the array.
                Dim Splitter As Object = Text_Analyse.Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                ' Auswerten x-Achse --> in MHz umrechnen
                Faktor_Achse_X = 1
                ' The first token that names a frequency unit decides the factor to MHz. GHZ, MHZ
                ' and KHZ are tested before HZ because "HZ" is contained in each of them; "f[kHz]"
                ' gives 0.001, so 150 becomes 0.15 MHz.
                For j = 0 To UBound(Splitter)
                    Splitter(j) = Splitter(j).ToUpper
                    If InStr(Splitter(j), "GHZ") <> 0 Then
                        Faktor_Achse_X = 1000
                        Exit For
                    ElseIf InStr(Splitter(j), "MHZ") <> 0 Then
                        Faktor_Achse_X = 1
                        Exit For
                    ElseIf InStr(Splitter(j), "KHZ") <> 0 Then
                        Faktor_Achse_X = 0.001
                        Exit For
                    ElseIf InStr(Splitter(j), "HZ") <> 0 Then
                        Faktor_Achse_X = 0.000001
                        Exit For
                    End If
                Next

                ' welche einheit liegt auf der y- Achse
                For j = 0 To UBound(Splitter)
                    Splitter(j) = Splitter(j).ToUpper
                    If InStr(Splitter(j), "DBUV") <> 0 Then
                        ' The value 1000 is never used as a multiplier. It only marks the levels
                        ' as already in dBuV, so the loops below store them unchanged instead of
                        ' taking 20·log10.
                        Faktor_Achse_Y = 1000
                        Exit For
                    ElseIf InStr(Splitter(j), "V") <> 0 Then
                        ' Any token containing "V" that comes before a "DBUV" token counts as
                        ' volts. The factor 1000000 turns volts into microvolts before the log, so
                        ' 1 V gives 120 dBuV. If no token contains "V", both factors stay 1 and
                        ' the values are treated as linear microvolts.
                        Faktor_V_nach_uV = 1000000
                        Exit For
                    End If
                Next

                ' welche einheit hat die phase
                Einheit_Phase = ""
                ' The phase unit decides how the third column is read. DEG stores it as it is and
                ' RAD converts it to degrees. With neither unit, the column is converted like a
                ' second level.
                For j = 0 To UBound(Splitter)
                    Splitter(j) = Splitter(j).ToUpper
                    If InStr(Splitter(j), "DEG") <> 0 Then
                        Einheit_Phase = "DEG"
                        Exit For
                    ElseIf InStr(Splitter(j), "RAD") <> 0 Then
                        Einheit_Phase = "RAD"
                        Exit For
                    End If
                Next

                ' Anzahl der Datenzeilen ermitteln

                ReDim data_x(UBound(Text) - j_anfang_Daten - 1)
                ' The five arrays get one slot per line after the header line.
                ReDim data_y1(UBound(Text) - j_anfang_Daten - 1)
                ReDim data_y2(UBound(Text) - j_anfang_Daten - 1)
                ReDim data_y3(UBound(Text) - j_anfang_Daten - 1)
                ReDim data_y4(UBound(Text) - j_anfang_Daten - 1)
                l = 0

                ' analysiere Datenstruktur
                l = j_anfang_Daten + 1

                ' The field count of the first data line alone fixes the layout for every later
                ' line. UBound 1 means x plus level, 2 adds a phase or second level, 3 adds an
                ' average, and 4 adds a fifth channel. For "150000, 45.2, 12.0" UBound is 2, so
                ' Case 2 is used.
                Spalte_Trennzeichen = Text(l).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)

                '  wenn  frequence, level , phase --> als datenstruktur analysieren
                ' wenn frequence, avg --> level --> als datenstruktur analysieren

                If UBound(Spalte_Trennzeichen) = 0 Then
                    ' A first data line with only one field ends the import. The arrays stay
                    ' allocated with zeros, and Eigenschaften_Daten_Array is left as the caller
                    ' passed it.
                    Lese_Fehler = "no valid data in line : " & j_anfang_Daten + 1
                    Exit Sub
                End If

                ' Anzahl der Datenspalten bestimmen
                Select Case UBound(Spalte_Trennzeichen)
                    Case 0
                        Lese_Fehler = "no valid data in line : " & j_anfang_Daten + 1
                    ' Two columns: x and level.
                    Case 1

                        Try

                            ' Datenstruktur XML- Header is level
                            For i = l To UBound(Text)
                                My.Application.DoEvents()
                                ProgressBar1_dBuV.Value = i
                                ' Every line from l to the end of the file needs at least two
                                ' numeric fields. A blank trailing line makes Spalte(1) throw and
                                ' ends the import through the Catch.
                                Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                                ' management x-Achse

                                data_x(i - l) = Spalte(0) * Faktor_Achse_X

                                ' management y-achse 
                                If Faktor_Achse_Y = 1 Then
                                    ' This turns a linear value into dB with 20·log10, a value
                                    ' in V into dBuV. For example, 1000 becomes 60, and 0.001 V
                                    ' becomes 60 dBuV.
                                    data_y1(i - l) = 20 * Math.Log10(Spalte(1) * Faktor_V_nach_uV)

                                Else
                                    ' automatisch angenommen, dass die Daten in dBuV vorliegen
                                    data_y1(i - l) = Spalte(1)

                                End If

                                data_y2(i - l) = CDec(0)
                                data_y3(i - l) = CDec(0)
                                data_y4(i - l) = CDec(0)
                            Next
                        Catch ex As Exception
                            ' i is the file line index of the failing row, not its position in the
                            ' arrays. A zero or negative linear level also ends up here, because
                            ' Log10 then returns -Infinity or NaN, which cannot be converted to
                            ' Decimal.
                            Lese_Fehler = "Error in CSV Import, data line : " & i
                            Exit Sub
                        End Try


                    Case 2
                        ' Datenstruktur ist Freq + average + avg phase
                        Try

                            ' The third column is phase when the header named DEG or RAD;
                            ' otherwise it is converted like the level and stored in data_y2.
                            For i = l To UBound(Text)
                                My.Application.DoEvents()
                                ProgressBar1_dBuV.Value = i

                                Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                                ' management x-Achse

                                data_x(i - l) = Spalte(0) * Faktor_Achse_X

                                ' management y-achse 
                                If Faktor_Achse_Y = 1 Then
                                    ' in dB
                                    data_y1(i - l) = 20 * Math.Log10(Spalte(1) * Faktor_V_nach_uV)

                                Else
                                    ' in IEC
                                    data_y1(i - l) = Spalte(1)

                                End If

                                ' management phasen- achse
                                If Einheit_Phase = "" Then
                                    ' wenn keine Angabe, dann Werte unver�ndert
                                    data_y2(i - l) = CDec(0)
                                    If Faktor_Achse_Y = 1 Then
                                        ' in dB
                                        data_y2(i - l) = 20 * Math.Log10(Spalte(2) * Faktor_V_nach_uV)

                                    Else
                                        ' in IEC
                                        data_y2(i - l) = Spalte(2)

                                    End If

                                ElseIf Einheit_Phase = "DEG" Then
                                    data_y2(i - l) = Spalte(2)
                                Else
                                    ' Radians are converted to degrees with the factor 180/π, so
                                    ' 1.5708 becomes about 90.
                                    data_y2(i - l) = 57.295779513082320876798154814105 * Spalte(2)
                                End If

                                data_y3(i - l) = CDec(0)
                                data_y4(i - l) = CDec(0)
                            Next
                        Catch ex As Exception
                            ' As in the other CSV cases, the arrays keep the rows converted before
                            ' the failure and zeros after it.
                            Lese_Fehler = "Error in CSV Import, data line : " & i
                            Exit Sub
                        End Try

                    ' Four columns: as Case 2, plus a fourth column converted like the level into
                    ' data_y3.
                    Case 3
                        Try


                            ' mit average und phase + average data line
                            For i = l To UBound(Text)
                                My.Application.DoEvents()
                                ProgressBar1_dBuV.Value = i

                                Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                                ' management x-Achse

                                data_x(i - l) = Spalte(0) * Faktor_Achse_X

                                ' management y-achse 
                                If Faktor_Achse_Y = 1 Then
                                    ' in dB
                                    data_y1(i - l) = 20 * Math.Log10(Spalte(1) * Faktor_V_nach_uV)

                                Else
                                    ' in IEC
                                    data_y1(i - l) = Spalte(1)

                                End If

                                ' management phasen- achse
                                If Einheit_Phase = "" Then
                                    ' wenn keine Angabe, dann Werte unver�ndert
                                    data_y2(i - l) = CDec(0)
                                    If Faktor_Achse_Y = 1 Then
                                        ' in dB
                                        data_y2(i - l) = 20 * Math.Log10(Spalte(2) * Faktor_V_nach_uV)

                                    Else
                                        ' in IEC
                                        data_y2(i - l) = Spalte(2)

                                    End If

                                ElseIf Einheit_Phase = "DEG" Then
                                    data_y2(i - l) = Spalte(2)
                                Else
                                    data_y2(i - l) = 57.295779513082320876798154814105 * Spalte(2)
                                End If

                                ' managment of average data
                                If Faktor_Achse_Y = 1 Then
                                    ' in dB
                                    data_y3(i - l) = 20 * Math.Log10(Spalte(3) * Faktor_V_nach_uV)

                                Else
                                    ' in IEC
                                    data_y3(i - l) = Spalte(3)
                                End If


                                data_y4(i - l) = CDec(0)
                            Next

                        Catch ex As Exception
                            Lese_Fehler = "Error in CSV Import, data line : " & i
                            Exit Sub
                        End Try


                    ' Five columns: x, level, a third column handled as in Case 2, then two
                    ' further levels in data_y3 and data_y4, each converted with the same dB rule.
                    Case 4
                        Try


                            For i = l To UBound(Text)
                                My.Application.DoEvents()
                                ProgressBar1_dBuV.Value = i

                                Spalte = Text(i).Split(Trennzeichen, StringSplitOptions.RemoveEmptyEntries)
                                ' management x-Achse

                                data_x(i - l) = Spalte(0) * Faktor_Achse_X

                                ' management y-achse 
                                If Faktor_Achse_Y = 1 Then
                                    ' in dB
                                    data_y1(i - l) = 20 * Math.Log10(Spalte(1) * Faktor_V_nach_uV)

                                Else
                                    ' in IEC
                                    data_y1(i - l) = Spalte(1)

                                End If

                                ' management phasen- achse
                                If Einheit_Phase = "" Then
                                    ' wenn keine Angabe, dann Werte unver�ndert
                                    data_y2(i - l) = CDec(0)
                                    If Faktor_Achse_Y = 1 Then
                                        ' in dB
                                        data_y2(i - l) = 20 * Math.Log10(Spalte(2) * Faktor_V_nach_uV)

                                    Else
                                        ' in IEC
                                        data_y2(i - l) = Spalte(2)

                                    End If

                                ElseIf Einheit_Phase = "DEG" Then
                                    data_y2(i - l) = Spalte(2)
                                Else
                                    data_y2(i - l) = 57.295779513082320876798154814105 * Spalte(2)

                                End If

                                ' management of average data
                                If Faktor_Achse_Y = 1 Then
                                    ' in dB
                                    data_y3(i - l) = 20 * Math.Log10(Spalte(3) * Faktor_V_nach_uV)

                                Else
                                    ' in IEC
                                    data_y3(i - l) = Spalte(3)
                                End If

                                If Faktor_Achse_Y = 1 Then
                                    ' in dB
                                    data_y4(i - l) = 20 * Math.Log10(Spalte(4) * Faktor_V_nach_uV)

                                Else
                                    ' in IEC
                                    data_y4(i - l) = Spalte(4)
                                End If

                            Next
                        Catch ex As Exception
                            ' Exit Sub here, as in every CSV Catch, leaves
                            ' Eigenschaften_Daten_Array unchanged.
                            Lese_Fehler = "Error in CSV Import, data line : " & i
                            Exit Sub
                        End Try


                    Case Else
                        ' More than five fields: only Lese_Fehler is set, the header below is
                        ' still written, and the data arrays stay zero.
                        Lese_Fehler = "Error in CSV Import, no valid data found....." & i
                End Select

                ' Reached unless a Catch or the one-field check has left the method. The header
                ' uses the same 26-entry layout as the other imports, with entry 3 left as "---".
                ReDim Eigenschaften_Daten_Array(25)
                Eigenschaften_Daten_Array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Eigenschaften_Daten_Array(1) = "chksum = &HH00"
                Eigenschaften_Daten_Array(2) = "scan settings for RE v3.0"
                Eigenschaften_Daten_Array(3) = "---"
                Eigenschaften_Daten_Array(4) = "---"
                Eigenschaften_Daten_Array(5) = "CSV import : " & Modul_Datei_Operation.nur_FileName(spath)
                Eigenschaften_Daten_Array(6) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(7) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(8) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(9) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(10) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(11) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(12) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(13) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(14) = "results for csv"
                Eigenschaften_Daten_Array(15) = "time signal : unknown"
                Eigenschaften_Daten_Array(16) = "---"
                Eigenschaften_Daten_Array(17) = "0&H000"
                Eigenschaften_Daten_Array(18) = "1&H000"
                Eigenschaften_Daten_Array(19) = "2&H000"
                Eigenschaften_Daten_Array(20) = "3&H000"
                Eigenschaften_Daten_Array(21) = "4&H000"
                Eigenschaften_Daten_Array(22) = "5&H000"
                Eigenschaften_Daten_Array(23) = "6&H000"
                Eigenschaften_Daten_Array(24) = "7&H000"
                Eigenschaften_Daten_Array(25) = "f[MHz]" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                                "peak" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                                "avg" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                                "QP                RMS"


            Case Else

                ' Unknown tag: placeholder arrays of 1001 points are created whatever the file
                ' length.
                ReDim data_x(1000)
                ReDim data_y1(1000)
                ReDim data_y2(1000)
                ReDim data_y3(1000)
                ReDim data_y4(1000)


                ' Each file line index i becomes a point with x = i and all y channels 1. Slots
                ' past the last line stay 0.
                For i = 0 To UBound(Text)

                    data_x(i) = i
                    data_y1(i) = 1
                    data_y2(i) = 1
                    data_y3(i) = 1
                    data_y4(i) = 1
                Next
                ReDim Eigenschaften_Daten_Array(25)
                Eigenschaften_Daten_Array(0) = "&H04AA &H04FF &HH000 &H04FF &02A1"
                Eigenschaften_Daten_Array(1) = "chksum = &HH00"
                Eigenschaften_Daten_Array(2) = "scan settings for RE v3.0"
                Eigenschaften_Daten_Array(3) = "---"
                Eigenschaften_Daten_Array(4) = "---"
                Eigenschaften_Daten_Array(5) = "CSV import : " & Modul_Datei_Operation.nur_FileName(spath)
                Eigenschaften_Daten_Array(6) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(7) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(8) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(9) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(10) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(11) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(12) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(13) = "|||||0|0|res|res|res|"
                Eigenschaften_Daten_Array(14) = "results for csv"
                Eigenschaften_Daten_Array(15) = "time signal : unknown"
                Eigenschaften_Daten_Array(16) = "---"
                Eigenschaften_Daten_Array(17) = "0&H000"
                Eigenschaften_Daten_Array(18) = "1&H000"
                Eigenschaften_Daten_Array(19) = "2&H000"
                Eigenschaften_Daten_Array(20) = "3&H000"
                Eigenschaften_Daten_Array(21) = "4&H000"
                Eigenschaften_Daten_Array(22) = "5&H000"
                Eigenschaften_Daten_Array(23) = "6&H000"
                Eigenschaften_Daten_Array(24) = "7&H000"
                Eigenschaften_Daten_Array(25) = "f[MHz]" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                                "peak" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                                "avg" & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab &
                                                "QP                RMS"
                ' Lese_Fehler marks the result as invalid even though the arrays and header are
                ' filled.
                Lese_Fehler = "Error in CSV Import, no valid data found ! "

        End Select

        ' Only branches that run to the end of the Select reach this point; the Exit Sub paths in
        ' the CSV branch return before it.
        Label1_dBuV.Visible = False
        Label1_dBuV.Text = ""
        ProgressBar1_dBuV.Visible = False

        Label1_dBuV.Visible = False
        Label1_dBuV.Text = ""
        ProgressBar1_dBuV.Visible = False

    End Sub

End Class
