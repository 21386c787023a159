' Turns a measured spectrum, stored in a My_dBuV_Node as x values, levels in dBuV and phases in
' degrees, into a time signal with the MathNet.Numerics inverse FFT, and hands that signal to
' erzeuge_einen_Knoten_Zeitsignal as a new curve. The other handlers work on the curves under the
' fourth root node of TreeView_dBuV whose back color marks them as selected. They write each
' selected curve either as a SPICE-style subcircuit library with a symbol, or as a CSV file
' through CSV_file_erstellen. All export handlers follow one pattern: two or more selected curves
' go to a chosen folder, one file per curve named by its node text, while a single curve goes
' through a save dialog. Letzter_Pfad carries the last used folder from one of these dialogs to
' the next, and each export handler first clears the message list.
Imports MathNet.Numerics
Imports MathNet.Numerics.IntegralTransforms
Imports System.IO
Imports System.Numerics

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ' ********************* Daten für die Meldungen *****************

#Region "FFT-icht"

    '*****************************************************************
    '*****  inverse FFT durchführen
    '*****************************************************************
    Public Sub Berechne_inverse_FFT(ByVal n_FFT_Daten As My_dBuV_Node)
        'erstellung des y1-spektrum: Re + I*Im
        'inverse fft

        Dim Anzahl_samplepunkte_iFFT As Int32
        ' Time step of the output signal, derived below as the reciprocal of twice the middle x
        ' value scaled by 10^6.
        Dim Aufloesung_der_frequenzachse As Decimal
        Dim Spannung_Betrag_lin_array_iFFT() As Decimal 'VSPA
        Dim Spannung_Phase_array_iFFT() As Decimal  'PSPA
        Dim Spannung_Betrag_lin_array() As Decimal
        Dim C_Spannung_Phase_lin_array() As Decimal 'Phase des Spektrum in rad
        Dim array_laenge_der_Spannung_Betrag_lin_array_iFFT As Int32

        '************************************************************************
        '*****   neues Zeitsignal erstellen
        '************************************************************************
        Dim Zeitsignal_Text As String
        Dim Zeitsignal_Anz_Knoten_Text As String

        '*************************
        '* Anzahl der sample-daten
        '*************************

        Anzahl_samplepunkte_iFFT = n_FFT_Daten.y1_data_Node.Length + 1 ' + 1 nur für den Fall dass es wieder gerade wird 
        Dim Corr_Fact_HighLow As Decimal = 0

        '***************************************************
        Dim FFT_Win() = CStr(n_FFT_Daten.Settings(2)).Split(":")
        If UBound(FFT_Win) >= 1 Then
            Try
                ' A text that CDbl can't read as a number throws here, and the catch then falls
                ' back to 0 and posts the same warning as the branch without a colon.
                Corr_Fact_HighLow = CDbl(FFT_Win(1))
            Catch ex2 As Exception
                Corr_Fact_HighLow = 0
                Nachricht_short_text_dBuv = "no correction found for : " & n_FFT_Daten.Text & " set window for FFT to none, corr- fac=0"
                Me.Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Me.Nachricht_symbol_dBuv = 4
                Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End Try
        Else
            ' Without a colon there is no correction, so levels are used as stored, and a warning
            ' with symbol 4 goes to the message list.
            Corr_Fact_HighLow = 0
            Nachricht_short_text_dBuv = "no correction found for : " & n_FFT_Daten.Text & " set window for FFT to none, corr- fac=0"
            Me.Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
            Me.Nachricht_symbol_dBuv = 4
            Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If

        ReDim Spannung_Betrag_lin_array_iFFT(n_FFT_Daten.y1_data_Node.Length)
        ReDim Spannung_Phase_array_iFFT(n_FFT_Daten.y1_data_Node.Length)
        ' From here the locals refer to the node's y1 array (levels in dBuV) and y2 array (phases
        ' in degrees).
        Spannung_Betrag_lin_array_iFFT = n_FFT_Daten.y1_data_Node
        Spannung_Phase_array_iFFT = n_FFT_Daten.y2_data_Node


        'spiegeln der portion bis fgrenz + 1 Punkt 
        Dim Betrag_lin_array() As Decimal
        Dim Phase_array() As Decimal
        ' Assigning the Double quotient to Int32 rounds half to even, so UBound 7 gives 4 and
        ' UBound 5 gives 2.
        Dim Faktor_Ende_zu_50_prozent As Int32 = UBound(Spannung_Betrag_lin_array_iFFT) / 2

        'array spiegeln
        ReDim Betrag_lin_array(Faktor_Ende_zu_50_prozent)
        ReDim Phase_array(Faktor_Ende_zu_50_prozent)
        Array.Copy(Spannung_Betrag_lin_array_iFFT, 0, Betrag_lin_array, 0, Faktor_Ende_zu_50_prozent + 1)
        Array.Copy(Spannung_Phase_array_iFFT, 0, Phase_array, 0, Faktor_Ende_zu_50_prozent + 1)
        Array.Reverse(Betrag_lin_array)
        Array.Reverse(Phase_array)
        ' ReDim Preserve allocates a new array, one entry longer, and copies the old entries into
        ' it, so the mirroring below writes into copies and leaves the node's y1 and y2 data
        ' unchanged.
        ReDim Preserve Spannung_Betrag_lin_array_iFFT(UBound(Spannung_Betrag_lin_array_iFFT) + 1)
        ReDim Preserve Spannung_Phase_array_iFFT(UBound(Spannung_Phase_array_iFFT) + 1)
        ' The upper entries are overwritten with the reversed lower half, and their phase is
        ' negated, so mirrored bins carry opposite phases. Example with 8 input points: the array
        ' grows to 9 entries, entries 5 to 7 take points 4 to 2, and entry 8 is set below.
        For i_Label = (UBound(Spannung_Betrag_lin_array_iFFT) + 1) \ 2 + 1 To UBound(Spannung_Betrag_lin_array_iFFT) - 1
            Spannung_Betrag_lin_array_iFFT(i_Label) = Spannung_Betrag_lin_array_iFFT(UBound(Spannung_Betrag_lin_array_iFFT) + 1 - i_Label)
            Spannung_Phase_array_iFFT(i_Label) = Spannung_Phase_array_iFFT(UBound(Spannung_Phase_array_iFFT) + 1 - i_Label) * -1
        Next
        ' This closes the mirror: with N even input points, entries k and N + 1 - k now hold equal
        ' levels and opposite phases for k from 1 to N/2, the conjugate symmetry of a spectrum
        ' with a real time signal. Only input entries 0 to N/2 reach the transform, and later only
        ' the real part is kept.
        Spannung_Betrag_lin_array_iFFT(UBound(Spannung_Betrag_lin_array_iFFT)) = Spannung_Betrag_lin_array_iFFT(1)
        Spannung_Phase_array_iFFT(UBound(Spannung_Phase_array_iFFT)) = Spannung_Phase_array_iFFT(1) * -1


        ReDim Spannung_Betrag_lin_array(UBound(Spannung_Betrag_lin_array_iFFT))
        ReDim C_Spannung_Phase_lin_array(UBound(Spannung_Betrag_lin_array_iFFT))
        ' One complex bin for each entry of the mirrored array, N + 1 in total.
        Dim Kommplex_Spannung_freq_domain(0 To UBound(Spannung_Betrag_lin_array_iFFT)) As Complex
        For i_Label = 0 To UBound(Spannung_Betrag_lin_array_iFFT)
            ' Einheitenumrechnung Phase Grad in rad 
            C_Spannung_Phase_lin_array(i_Label) = (Spannung_Phase_array_iFFT(i_Label) / 360) * 2 * Math.PI
            'Eingangsgröße dBuV in V
            Dim B_Spannung_Wert = Spannung_Betrag_lin_array_iFFT(i_Label) - Corr_Fact_HighLow 'Korrektur des FensterEinflusses
            ' In effect this subtracts 120 dB and leaves volts, e.g. 60 dBuV gives 10^3 µV = 1e-3
            ' V.
            B_Spannung_Wert = 10 ^ (B_Spannung_Wert / 20) * 10 ^ -6

            'adaption an iFFt-format
            B_Spannung_Wert = B_Spannung_Wert * Math.Sqrt(2) 'peak --> rms
            B_Spannung_Wert = B_Spannung_Wert * ((Anzahl_samplepunkte_iFFT - 1) / 2) 'rms gesamt signal vor der fft
            ' Bin 0 has no mirrored partner, while every other level appears twice in the
            ' spectrum, once in each half, so only those levels are halved.
            If i_Label <> 0 Then
                B_Spannung_Wert = B_Spannung_Wert / 2 'ideale komplexe Amplitude für iFFT vorbereiten
            End If
            ' Traced for 8 input points (9 bins) at 60 dBuV with no correction: 1e-3 V times
            ' sqrt(2) is 1.414e-3, times (9 - 1) / 2 = 4 is 5.657e-3, halved for a bin other than
            ' 0 is 2.828e-3, and divided by sqrt(9) = 3 gives about 9.43e-4 as that bin's
            ' magnitude.
            B_Spannung_Wert = B_Spannung_Wert / Math.Sqrt(Anzahl_samplepunkte_iFFT)

            Spannung_Betrag_lin_array(i_Label) = B_Spannung_Wert

            Dim reell As Double
            Dim imaginaer As Double
            ' The magnitude and the phase in degrees are joined into one text of the form
            ' "<magnitude>i<phase>" and passed to both helpers; their results become the real and
            ' imaginary parts of the bin.
            reell = Mag_lin_Phase_in_re_complex(CStr(Spannung_Betrag_lin_array(i_Label)) _
                                                & "i" & CStr(Spannung_Phase_array_iFFT(i_Label)))
            imaginaer = Mag_lin_Phase_in_im_complex(CStr(Spannung_Betrag_lin_array(i_Label)) _
                                                    & "i" & CStr(Spannung_Phase_array_iFFT(i_Label)))
            Dim complex_zahl As New Complex(reell, imaginaer)
            Kommplex_Spannung_freq_domain(i_Label) = complex_zahl 'Complex: x = a + bi
        Next

        'Mittelpunkt der Frequenzachse
        Dim Anz_Punkte_Halbe_Zeitachse As Int32 = (UBound(n_FFT_Daten.x_data_Node) / 2) + 1
        Dim anz_quotient As Double = n_FFT_Daten.x_data_Node(Anz_Punkte_Halbe_Zeitachse)
        anz_quotient = anz_quotient * 10 ^ 6
        anz_quotient = 2 * anz_quotient

        ' Time step = 1 / (2 * x(mid) * 10^6); e.g. a middle x value of 50 gives 1 / 1e8 = 1e-8. A
        ' middle x value of 0 makes the quotient infinite, and storing that in the Decimal throws.
        Aufloesung_der_frequenzachse = 1 / anz_quotient
        Dim Spannung_Betrag_lin_array_iFFT2() As Complex
        ' Complex is a value type, so Clone gives an independent array, and the in-place transform
        ' below leaves Kommplex_Spannung_freq_domain as built.
        Spannung_Betrag_lin_array_iFFT2 = Kommplex_Spannung_freq_domain.Clone
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' iFFT mit math.net
        MathNet.Numerics.IntegralTransforms.Fourier.Inverse(Spannung_Betrag_lin_array_iFFT2)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        array_laenge_der_Spannung_Betrag_lin_array_iFFT = UBound(Spannung_Betrag_lin_array_iFFT2)
        ' These are sentinels for the running range of the real part. A NaN or infinite result
        ' would throw when stored as Decimal.
        Dim v_Samplepunkte_2_iFFT_minimum As Decimal = 1000000000000000000000D
        Dim v_Samplepunkte_2_iFFT_maximum As Decimal = -1000000000000000000000D
        Dim Spannung_Betrag_lin_array_iFFT2_minimum As Decimal = 1000000000000000000000D
        Dim Spannung_Betrag_lin_array_iFFT2_maximum As Decimal = 0.000000000000000000001D
        Dim v_Samplepunkte_2_iFFT() As Decimal
        Dim Spannung_Betrag_lin_array_iFFT2_real() As Decimal

        ReDim v_Samplepunkte_2_iFFT(array_laenge_der_Spannung_Betrag_lin_array_iFFT)
        ReDim Spannung_Betrag_lin_array_iFFT2_real(array_laenge_der_Spannung_Betrag_lin_array_iFFT)

        For i_Label = 0 To array_laenge_der_Spannung_Betrag_lin_array_iFFT
            ' Sample i lies at i time steps; with 9 samples and a step of 1e-8 the axis runs from
            ' 0 to 8e-8.
            v_Samplepunkte_2_iFFT(i_Label) = Aufloesung_der_frequenzachse * i_Label
            ' The imaginary parts are dropped.
            Spannung_Betrag_lin_array_iFFT2_real(i_Label) = Spannung_Betrag_lin_array_iFFT2(i_Label).Real

            ' The v_Samplepunkte_2_iFFT minimum and maximum track the range of the signal values,
            ' while the two Spannung_Betrag_lin_array_iFFT2 bounds set below hold the start and
            ' end of the time axis.
            If Spannung_Betrag_lin_array_iFFT2_real(i_Label) <= v_Samplepunkte_2_iFFT_minimum Then
                v_Samplepunkte_2_iFFT_minimum = Spannung_Betrag_lin_array_iFFT2(i_Label).Real
            End If

            If Spannung_Betrag_lin_array_iFFT2_real(i_Label) >= v_Samplepunkte_2_iFFT_maximum Then
                v_Samplepunkte_2_iFFT_maximum = Spannung_Betrag_lin_array_iFFT2(i_Label).Real
            End If
        Next

        Spannung_Betrag_lin_array_iFFT2_minimum = 0
        ' The time axis starts at 0 and ends at one step times the last index.
        Spannung_Betrag_lin_array_iFFT2_maximum = Aufloesung_der_frequenzachse * array_laenge_der_Spannung_Betrag_lin_array_iFFT
        Zeitsignal_Text = "iFFT_from_Sinal"
        ' The new node's label is the source text plus the sample count, e.g.
        ' "<text>_iFFT_Points_9" for 9 samples.
        Zeitsignal_Anz_Knoten_Text = n_FFT_Daten.Text & "_iFFT_Points_" & array_laenge_der_Spannung_Betrag_lin_array_iFFT + 1
        ' Arguments in order: label, time axis, signal values, signal minimum and maximum,
        ' point-count text, then time-axis start and end.
        erzeuge_einen_Knoten_Zeitsignal(Zeitsignal_Text, v_Samplepunkte_2_iFFT, Spannung_Betrag_lin_array_iFFT2_real, v_Samplepunkte_2_iFFT_minimum, v_Samplepunkte_2_iFFT_maximum, Zeitsignal_Anz_Knoten_Text, Spannung_Betrag_lin_array_iFFT2_minimum, Spannung_Betrag_lin_array_iFFT2_maximum)

    End Sub


#End Region

#Region "lib-File Erstellung"
    ''' <summary>
    ''' Exports the selected curves as library files, in the kinds chosen by the radio buttons, each
    ''' followed by a matching symbol written through UQ_Symbol_for_Lib.
    ''' </summary>
    Private Sub f_Source_for_AC_simulation_export_Start_Button6_Click(sender As System.Object, e As System.EventArgs) Handles f_Source_for_AC_simulation_export_Start_Button6.Click

        Nachrichten_ListView_dBuV.Items.Clear()

        'zeiger auf selektierte Knoten als place holder
        Dim n_dBuv_Selektiert As My_dBuV_Node
        ' The array starts with one empty slot; each selected node fills the last slot and appends
        ' a new empty one, so the upper bound ends up equal to the number of selected curves, and
        ' slot 0 stays Nothing when none is selected.
        Dim n_dBuv_Selektierte_Knoten_Array_for_Drop(0) As My_dBuV_Node

        'suche alle selektierten Kurven und zähle 
        For Each n_dBuv_Selektiert In TreeView_dBuV.Nodes(3).Nodes()
            If n_dBuv_Selektiert.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                n_dBuv_Selektierte_Knoten_Array_for_Drop(UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop)) = n_dBuv_Selektiert
                ReDim Preserve n_dBuv_Selektierte_Knoten_Array_for_Drop(UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) + 1)
            End If
        Next

        ' With nothing selected, no dialog opens and nothing is exported.
        If Not n_dBuv_Selektierte_Knoten_Array_for_Drop(0) Is Nothing Then
            ' An upper bound above 1 means two or more curves; exactly one curve takes the Else
            ' branch with a save dialog.
            If UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) > 1 Then
                Dim Dateiname As String

                If Letzter_Pfad <> "" Then
                    FolderBrowserDialog1.SelectedPath = Letzter_Pfad
                End If

                Dim s_Path_for_lib_file As String
                ' Cancel exports nothing. The folder path has no trailing separator, so each call
                ' below adds "\".
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    s_Path_for_lib_file = FolderBrowserDialog1.SelectedPath
                    Letzter_Pfad = s_Path_for_lib_file


                    ' The loop stops before the empty trailing slot.
                    For i = 0 To UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) - 1
                        Dateiname = n_dBuv_Selektierte_Knoten_Array_for_Drop(i).Text
                        ' Each checked option writes a library file and a symbol for the curve;
                        ' the text passed to UQ_Symbol_for_Lib names the kind of value.
                        If RadioButton_peak_AC_Sim_single_shot.Checked = True Then
                            UQ_Lib_file_erstellen_for_peak_werte(s_Path_for_lib_file & "\", Dateiname, n_dBuv_Selektierte_Knoten_Array_for_Drop(i))
                            UQ_Symbol_for_Lib(s_Path_for_lib_file & "\", Dateiname, "peak value with phase")
                        End If

                        If RadioButton_peak_AC_Sim.Checked = True Then 'AC Simulation
                            UQ_Lib_file_erstellen_for_peak_werte_ohne_Phase(s_Path_for_lib_file & "\", Dateiname, n_dBuv_Selektierte_Knoten_Array_for_Drop(i))
                            UQ_Symbol_for_Lib(s_Path_for_lib_file & "\", Dateiname, "peak value without phase")
                        End If
                        If RadioButton_avg_AC_Sim.Checked = True Then 'AC Simulation
                            UQ_Lib_file_erstellen_for_avg_werte_ohne_Phase(s_Path_for_lib_file & "\", Dateiname, n_dBuv_Selektierte_Knoten_Array_for_Drop(i))
                            UQ_Symbol_for_Lib(s_Path_for_lib_file & "\", Dateiname, "avg value without phase")
                        End If
                        If RadioButton_rms_AC_Sim.Checked = True Then 'AC Simulation
                            UQ_Lib_file_erstellen_for_rms_werte_ohne_Phase(s_Path_for_lib_file & "\", Dateiname, n_dBuv_Selektierte_Knoten_Array_for_Drop(i))
                            UQ_Symbol_for_Lib(s_Path_for_lib_file & "\", Dateiname, "rms value without phase")
                        End If
                        If RadioButton_qPeak_AC_Sim.Checked = True Then 'AC Simulation
                            UQ_Lib_file_erstellen_for_qpeak_werte_ohne_Phase(s_Path_for_lib_file & "\", Dateiname, n_dBuv_Selektierte_Knoten_Array_for_Drop(i))
                            UQ_Symbol_for_Lib(s_Path_for_lib_file & "\", Dateiname, "quasi peak value without phase")
                        End If
                    Next
                End If
            Else
                Dim s_Path_for_lib_file As String
                Dim lib_filename As String

                SaveFileDialog1.FileName = n_dBuv_Selektierte_Knoten_Array_for_Drop(0).Text
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    lib_filename = (Nur_FileName(SaveFileDialog1.FileName))
                    ' Removing the name returned by Nur_FileName from the full path leaves the
                    ' folder with its trailing separator, so this branch passes the path without
                    ' adding "\".
                    s_Path_for_lib_file = Replace(SaveFileDialog1.FileName, lib_filename, "", 1)
                    ' The writers append ".lib" themselves, so an extension in the chosen name is
                    ' stripped to avoid a doubled one.
                    lib_filename = Replace(lib_filename, ".lib", "")
                    Letzter_Pfad = s_Path_for_lib_file
                    If RadioButton_peak_AC_Sim_single_shot.Checked = True Then
                        UQ_Lib_file_erstellen_for_peak_werte(s_Path_for_lib_file, lib_filename, n_dBuv_Selektierte_Knoten_Array_for_Drop(0))
                        UQ_Symbol_for_Lib(s_Path_for_lib_file, lib_filename, "peak value with phase")
                    End If
                    If RadioButton_peak_AC_Sim.Checked = True Then 'AC Simulation
                        UQ_Lib_file_erstellen_for_peak_werte_ohne_Phase(s_Path_for_lib_file, lib_filename, n_dBuv_Selektierte_Knoten_Array_for_Drop(0))
                        UQ_Symbol_for_Lib(s_Path_for_lib_file, lib_filename, "peak value without phase")
                    End If
                    If RadioButton_avg_AC_Sim.Checked = True Then 'AC Simulation
                        UQ_Lib_file_erstellen_for_avg_werte_ohne_Phase(s_Path_for_lib_file, lib_filename, n_dBuv_Selektierte_Knoten_Array_for_Drop(0))
                        UQ_Symbol_for_Lib(s_Path_for_lib_file, lib_filename, "avg value without phase")
                    End If
                    If RadioButton_rms_AC_Sim.Checked = True Then 'AC Simulation
                        UQ_Lib_file_erstellen_for_rms_werte_ohne_Phase(s_Path_for_lib_file, lib_filename, n_dBuv_Selektierte_Knoten_Array_for_Drop(0))
                        UQ_Symbol_for_Lib(s_Path_for_lib_file, lib_filename, "rms value without phase")
                    End If
                    If RadioButton_qPeak_AC_Sim.Checked = True Then 'AC Simulation
                        UQ_Lib_file_erstellen_for_qpeak_werte_ohne_Phase(s_Path_for_lib_file, lib_filename, n_dBuv_Selektierte_Knoten_Array_for_Drop(0))
                        UQ_Symbol_for_Lib(s_Path_for_lib_file, lib_filename, "quasi peak value without phase")
                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Settings für die Lib AC-Simulation 
    ''' </summary>
    Public Sub UQ_Lib_file_erstellen_for_peak_werte_ohne_Phase(path As String, filename As String, _
                                                     SignalFrequenz_Array As My_dBuV_Node)
        ' Writes a subcircuit between pins 1 and 2: behavioral source B1 takes V(11,0), shaped by
        ' a frequency table in dB, and V1 drives node 11 with an AC amplitude of 1. The phase
        ' column of the table is always 0.
        Dim value, lin_Wert As Double
        Dim Filename_lib As String
        Filename_lib = path & filename & ".lib"

        value = 0.0
        lin_Wert = 0.0
        ' FileMode.Create replaces any existing file of the same name.
        Dim fs As New FileStream(Filename_lib, FileMode.Create, _
                                 FileAccess.ReadWrite, FileShare.Read)
        Dim sw As New StreamWriter(fs)
        sw.WriteLine("*******from VEL3 peak export without phase")
        sw.WriteLine("*******" & Date.Now)
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine(".subckt " & filename & " 1 2")
        sw.WriteLine("B1 1 2 V=V(11,0) DB FREQ=")
        ' The loop runs over x_data_Node, so y1_data_Node needs at least as many entries; each
        ' table line has the form "+(frequency,level,0)".
        For i As Integer = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            'Spannungs.wert in volt
            lin_Wert = (10 ^ (SignalFrequenz_Array.y1_data_Node(i) / 20)) * 10 ^ -6
            'umrechnen in dB
            value = 20 * Math.Log10(lin_Wert)
            ' The x value times 10^6 is written as the frequency, e.g. 0.15 becomes 150000; the
            ' leading "+" continues the B1 line.
            sw.WriteLine("+" & "(" & SignalFrequenz_Array.x_data_Node(i) * 10 ^ 6 & "," & value & "," & "0" & ")")
        Next
        sw.WriteLine("V1 11 0 AC 1")
        sw.WriteLine(".ends")
        ' Closing the writer flushes its buffered lines to the file.
        sw.Close() ' Close the sw
        fs.Close() ' Close the fs
        sw.Dispose()
        fs.Dispose()
    End Sub
    ''' <summary>
    ''' Settings für die Lib AC-Simulation 
    ''' </summary>
    Public Sub UQ_Lib_file_erstellen_for_avg_werte_ohne_Phase(path As String, filename As String, _
                                                     SignalFrequenz_Array As My_dBuV_Node)
        ' Same file layout as the peak export, but levels come from y2_data_Node, indexed by
        ' x_data_Node; where y2 holds the phase, they come from y1.
        Dim value, lin_Wert As Double
        Dim Filename_lib As String
        Filename_lib = path & filename & ".lib"


        value = 0.0
        lin_Wert = 0.0
        Dim fs As New FileStream(Filename_lib, FileMode.Create, _
                                 FileAccess.ReadWrite, FileShare.Read)
        Dim sw As New StreamWriter(fs)
        sw.WriteLine("*******from VEL3 avg export without phase")
        sw.WriteLine("*******" & Date.Now)
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine(".subckt " & filename & " 1 2")
        sw.WriteLine("B1 1 2 V=V(11,0) DB FREQ=")
        For i As Integer = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            ' This is the same 120 dB shift as in the peak export, e.g. 54 dBuV is written as -66.
            lin_Wert = (10 ^ (If(SignalFrequenz_Array.y2_data_Node_AVG_Phase = "phase", SignalFrequenz_Array.y1_data_Node(i), SignalFrequenz_Array.y2_data_Node(i)) / 20)) * 10 ^ -6
            'umrechnen in dB
            value = 20 * Math.Log10(lin_Wert)
            sw.WriteLine("+" & "(" & SignalFrequenz_Array.x_data_Node(i) * 10 ^ 6 & "," & value & "," & "0" & ")")
        Next
        sw.WriteLine("V1 11 0 AC 1")
        sw.WriteLine(".ends")
        sw.Close() ' Close the sw
        fs.Close() ' Close the fs
        sw.Dispose()
        fs.Dispose()
    End Sub
    ''' <summary>
    ''' Settings für die Lib AC-Simulation 
    ''' </summary>
    Public Sub UQ_Lib_file_erstellen_for_rms_werte_ohne_Phase(path As String, filename As String, _
                                                     SignalFrequenz_Array As My_dBuV_Node)
        ' Same file layout and 120 dB shift as the peak export, with levels taken from
        ' y3_data_Node, which needs at least as many entries as x_data_Node.
        Dim value, lin_Wert As Double
        Dim Filename_lib As String
        Filename_lib = path & filename & ".lib"

        value = 0.0
        lin_Wert = 0.0
        Dim fs As New FileStream(Filename_lib, FileMode.Create, _
                                 FileAccess.ReadWrite, FileShare.Read)
        Dim sw As New StreamWriter(fs)
        sw.WriteLine("*******from VEL3 rms export without phase")
        sw.WriteLine("*******" & Date.Now)
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine(".subckt " & filename & " 1 2")
        sw.WriteLine("B1 1 2 V=V(11,0) DB FREQ=")
        For i As Integer = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            lin_Wert = (10 ^ (SignalFrequenz_Array.y3_data_Node(i) / 20)) * 10 ^ -6
            'umrechnen in dB
            value = 20 * Math.Log10(lin_Wert)
            sw.WriteLine("+" & "(" & SignalFrequenz_Array.x_data_Node(i) * 10 ^ 6 & "," & value & "," & "0" & ")")
        Next
        sw.WriteLine("V1 11 0 AC 1")
        sw.WriteLine(".ends")
        sw.Close() ' Close the sw
        fs.Close() ' Close the fs
        sw.Dispose()
        fs.Dispose()
    End Sub

    ''' <summary>
    ''' Settings für die Lib AC-Simulation 
    ''' </summary>
    Public Sub UQ_Lib_file_erstellen_for_qpeak_werte_ohne_Phase(path As String, filename As String, _
                                                     SignalFrequenz_Array As My_dBuV_Node)
        ' Same file layout and 120 dB shift as the peak export, with levels taken from
        ' y4_data_Node, which needs at least as many entries as x_data_Node.
        Dim value, lin_Wert As Double
        Dim Filename_lib As String
        Filename_lib = path & filename & ".lib"

        value = 0.0
        lin_Wert = 0.0
        Dim fs As New FileStream(Filename_lib, FileMode.Create, _
                                 FileAccess.ReadWrite, FileShare.Read)
        Dim sw As New StreamWriter(fs)
        sw.WriteLine("*******from VEL3 qpeak export without phase")
        sw.WriteLine("*******" & Date.Now)
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine("*******")
        sw.WriteLine(".subckt " & filename & " 1 2")
        sw.WriteLine("B1 1 2 V=V(11,0) DB FREQ=")
        For i As Integer = 0 To UBound(SignalFrequenz_Array.x_data_Node)
            lin_Wert = (10 ^ (SignalFrequenz_Array.y4_data_Node(i) / 20)) * 10 ^ -6
            'umrechnen in dB
            value = 20 * Math.Log10(lin_Wert)
            sw.WriteLine("+" & "(" & SignalFrequenz_Array.x_data_Node(i) * 10 ^ 6 & "," & value & "," & "0" & ")")
        Next
        sw.WriteLine("V1 11 0 AC 1")
        sw.WriteLine(".ends")
        sw.Close() ' Close the sw
        fs.Close() ' Close the fs
        sw.Dispose()
        fs.Dispose()
    End Sub

#End Region

#Region "Help"
    ''' <summary>
    ''' Opens the help page for this view through HTMLHelp.ZeigeHelpTopic, with context number 1.
    ''' </summary>
    Private Sub F_Bereich_Reduziere_Daten_Help_Button_Click(sender As System.Object, e As System.EventArgs) Handles F_Bereich_Reduziere_Daten_Help_Button.Click

        Dim CONTEXT_Help As Integer = 1  ' das Helpfile stimmt mit der Contextnummer überein 

        HTMLHelp.ZeigeHelpTopic(CONTEXT_Help, "dBuV_Seite/dBuV_Start.html#dummy")
    End Sub

    ''' <summary>
    ''' Exports each selected curve as CSV through CSV_file_erstellen with the unit text "dBuV" and
    ''' mode "MP"; selection, dialogs and naming follow the same rules as the library export.
    ''' </summary>
    Private Sub Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Export_dBuV_Freq_MAG_Phase_DataToolStripMenuItem.Click
        Dim Mode_Auswahl_Text As String = "dBuV"

        Dim Mode_Selektion_String As String
        Mode_Selektion_String = "MP" 'nur Mag and Phase

        Nachrichten_ListView_dBuV.Items.Clear()
        'zeiger auf selektierte Knoten als place holder
        Dim n_dBuv_Selektiert As My_dBuV_Node
        Dim n_dBuv_Selektierte_Knoten_Array_for_Drop(0) As My_dBuV_Node

        'suche alle selektierten Kurven und zähle 
        For Each n_dBuv_Selektiert In TreeView_dBuV.Nodes(3).Nodes()
            If n_dBuv_Selektiert.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                n_dBuv_Selektierte_Knoten_Array_for_Drop(UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop)) = n_dBuv_Selektiert
                ReDim Preserve n_dBuv_Selektierte_Knoten_Array_for_Drop(UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) + 1)
            End If
        Next

        If Not n_dBuv_Selektierte_Knoten_Array_for_Drop(0) Is Nothing Then
            If UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) > 1 Then
                Dim Dateiname As String

                If Letzter_Pfad <> "" Then
                    FolderBrowserDialog1.SelectedPath = Letzter_Pfad
                End If

                Dim s_Path_for_CSV_file As String
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    s_Path_for_CSV_file = FolderBrowserDialog1.SelectedPath
                    Letzter_Pfad = FolderBrowserDialog1.SelectedPath


                    For i = 0 To UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) - 1
                        Dateiname = n_dBuv_Selektierte_Knoten_Array_for_Drop(i).Text
                        CSV_file_erstellen(s_Path_for_CSV_file & "\", Dateiname, n_dBuv_Selektierte_Knoten_Array_for_Drop(i), Mode_Auswahl_Text, Mode_Selektion_String)
                    Next
                End If
            Else
                Dim s_Path_for_CSV_file As String
                Dim CSV_filename As String

                Me.SaveFileDialog1.FileName = n_dBuv_Selektierte_Knoten_Array_for_Drop(0).Text
                ' This filter stays on the shared SaveFileDialog1 for its later uses, including
                ' the library export, which sets no filter of its own.
                SaveFileDialog1.Filter = "export (*.csv)|*.csv"
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    CSV_filename = (Nur_FileName(SaveFileDialog1.FileName))
                    ' As in the library export, the remaining path keeps its trailing separator,
                    ' so no "\" is added here.
                    s_Path_for_CSV_file = Replace(SaveFileDialog1.FileName, CSV_filename, "", 1)
                    CSV_filename = Replace(CSV_filename, ".csv", "")
                    Letzter_Pfad = s_Path_for_CSV_file
                    CSV_file_erstellen(s_Path_for_CSV_file, CSV_filename, n_dBuv_Selektierte_Knoten_Array_for_Drop(0), Mode_Auswahl_Text, Mode_Selektion_String)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the magnitude-and-phase CSV export, but passes mode "PAQR", so CSV_file_erstellen
    ''' receives the other column selection.
    ''' </summary>
    Private Sub Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Export_dBuV_FreqPeakAvgQPeakRMSToolStripMenuItem.Click
        Dim Mode_Auswahl_Text As String = "dBuV"

        Dim Mode_Selektion_String As String
        Mode_Selektion_String = "PAQR" 'Peak, Avg, QPeak und RMS


        Nachrichten_ListView_dBuV.Items.Clear()
        'zeiger auf selektierte Knoten als place holder
        Dim n_dBuv_Selektiert As My_dBuV_Node
        Dim n_dBuv_Selektierte_Knoten_Array_for_Drop(0) As My_dBuV_Node

        'suche alle selektierten Kurven und zähle 
        For Each n_dBuv_Selektiert In TreeView_dBuV.Nodes(3).Nodes()
            If n_dBuv_Selektiert.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                n_dBuv_Selektierte_Knoten_Array_for_Drop(UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop)) = n_dBuv_Selektiert
                ReDim Preserve n_dBuv_Selektierte_Knoten_Array_for_Drop(UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) + 1)
            End If
        Next

        If Not n_dBuv_Selektierte_Knoten_Array_for_Drop(0) Is Nothing Then
            ' Two or more selected curves go to one chosen folder, one CSV file per curve, named
            ' by its node text.
            If UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) > 1 Then
                Dim Dateiname As String

                If Letzter_Pfad <> "" Then
                    FolderBrowserDialog1.SelectedPath = Letzter_Pfad
                End If

                Dim s_Path_for_CSV_file As String
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    s_Path_for_CSV_file = FolderBrowserDialog1.SelectedPath
                    Letzter_Pfad = FolderBrowserDialog1.SelectedPath


                    For i = 0 To UBound(n_dBuv_Selektierte_Knoten_Array_for_Drop) - 1
                        Dateiname = n_dBuv_Selektierte_Knoten_Array_for_Drop(i).Text
                        CSV_file_erstellen(s_Path_for_CSV_file & "\", Dateiname, n_dBuv_Selektierte_Knoten_Array_for_Drop(i), Mode_Auswahl_Text, Mode_Selektion_String)
                    Next
                End If
            Else
                Dim s_Path_for_CSV_file As String
                Dim CSV_filename As String

                Me.SaveFileDialog1.FileName = n_dBuv_Selektierte_Knoten_Array_for_Drop(0).Text
                SaveFileDialog1.Filter = "export (*.csv)|*.csv"
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    CSV_filename = (Nur_FileName(SaveFileDialog1.FileName))
                    s_Path_for_CSV_file = Replace(SaveFileDialog1.FileName, CSV_filename, "", 1)
                    CSV_filename = Replace(CSV_filename, ".csv", "")
                    Letzter_Pfad = s_Path_for_CSV_file
                    CSV_file_erstellen(s_Path_for_CSV_file, CSV_filename, n_dBuv_Selektierte_Knoten_Array_for_Drop(0), Mode_Auswahl_Text, Mode_Selektion_String)

                End If
            End If
        End If
    End Sub

#End Region


End Class
