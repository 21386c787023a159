' EMC_receiver: its start refuses without args / with VEL3's key (run as a process; the message box it
' opens is seen through mono's call trace, then the process is ended), and behind that check the
' job of Form1_Load: settings, time signal, FFT/detectors, transducer, .fdd.
Public Class EMC_receiverTests

    Private Shared ReadOnly Tmp As String = IO.Path.Combine(IO.Path.GetTempPath(), "emc_receiver_tests")

    ' settings as VEL3 writes them: one row 0.01..1 MHz, 9 kHz bw, 4.5 kHz step, Kaiser 6; over sampling 2, qp on, transducer off
    Private Shared Function Dateien() As String()
        IO.Directory.CreateDirectory(Tmp)
        Dim ini = IO.Path.Combine(Tmp, "Set.ini")
        Dim s(30) As String
        For i = 0 To 30 : s(i) = "---" : Next
        s(2) = String.Join(vbTab, {"0.01", "1", "9", "4.5", "Kaiser a = 6", "0", "0"})
        For i = 3 To 9 : s(i) = "" : Next
        s(12) = "2" : s(14) = "False" : s(16) = "5" : s(18) = "True"
        s(20) = "True" : s(22) = "False" : s(24) = "0" : s(26) = "False" : s(28) = "----" : s(30) = ""
        IO.File.WriteAllLines(ini, s)
        ' 100 kHz sine, 1 V peak, dt = 1 µs, 0..340 µs, after the 4 node lines
        Dim t As New List(Of String) From {"time data for sinus", "sinus 100 kHz", "n1", "tag"}
        For i = 0 To 340
            Dim x As Double = i * 0.000001
            t.Add(x.ToString("R", Globalization.CultureInfo.InvariantCulture) & " " & Math.Sin(2 * Math.PI * 100000.0 * x).ToString("R", Globalization.CultureInfo.InvariantCulture))
        Next
        Dim txt = IO.Path.Combine(Tmp, "sinus.txt")
        IO.File.WriteAllLines(txt, t)
        Return {ini, txt, IO.Path.Combine(Tmp, "sinus.fdd")}
    End Function

    Private Shared Function Meldung(args As String) As String
        Dim exe = GetType(Main_Window_for_FFT).Assembly.Location
        Dim psi As New ProcessStartInfo("mono", "--trace=M:System.Windows.Forms.MessageBox:Show """ & exe & """ " & args) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(psi)
            Dim lesen = Task.Run(Function()
                                     Do
                                         Dim l = p.StandardOutput.ReadLine()
                                         If l Is Nothing OrElse l.Contains("MessageBox:Show") Then Return l
                                     Loop
                                 End Function)
            lesen.Wait(60000)
            If Not p.HasExited Then p.Kill()
            lesen.Wait()
            Return lesen.Result
        End Using
    End Function

    <Fact>
    Public Sub Start_verweigert_ohne_Argumente_und_mit_falschem_Schluessel()
        Assert.Contains("FFT Solver, error no args..", Meldung(""))
        Dim f = Dateien()
        If IO.File.Exists(f(2)) Then IO.File.Delete(f(2))
        Assert.Contains("FFT Solver, error no licensing......", Meldung("SOLVER_KEY_PLACEHOLDER -s """ & f(0) & """ -i """ & f(1) & """ -o """ & f(2) & """"))
        Assert.False(IO.File.Exists(f(2)))
    End Sub

    <Fact>
    Public Sub Sinus_100kHz_gibt_Spitze_bei_0_1_MHz()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Dim f = Dateien()
        Lese_Settings(f(0))
        lese_time_Signal(f(1))
        Dim x() As Decimal = Nothing, y1() As Decimal = Nothing, y2() As Decimal = Nothing, y3() As Decimal = Nothing, y4() As Decimal = Nothing
        Dim fehler As Boolean = False
        Dim korrektur As String = "unknown"
        FFT.FFT_langsam_1_neu_X_Y(x_Time_Data, y_Time_Data, Daten_Simulation_Array, x, y1, y2, y3, y4, fehler)
        Global.EMC_receiver.My.MyProject.Forms.Main_Window_for_FFT.berechne_Korrektur_Ergebnis_neu_x_y(x, y1, y2, y3, y4, fehler, korrektur)
        Speicher_FFT_Ergebnisse(f(2), x, y1, y2, y3, y4)

        Dim zeilen = IO.File.ReadAllLines(f(2))
        Assert.Equal("time signal : sinus 100 kHz", zeilen(15))
        Dim werte = zeilen.Skip(26).Select(Function(z) z.Split({vbTab}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture)).ToArray()).ToArray()
        Dim spitze = werte.OrderByDescending(Function(w) w(1)).First()
        ' bins 4.5 kHz apart: 100 kHz lies next to 0.099 MHz; 1 V peak = 117 dBµV rms less scalloping
        Assert.Equal(0.099, spitze(0), 6)
        Assert.InRange(spitze(1), 113.0, 118.0)
        ' the quasi-peak detector reaches the 100 kHz bin (not the 1 µV placeholder, 0 dBµV + 3)
        Assert.True(spitze(3) > 60, "qp = " & spitze(3))
    End Sub

    <Fact>
    Public Sub Fehlende_Einstellungen_und_Zeitsignal_werden_gemeldet()
        Dim fehlt = IO.Path.Combine(Tmp, "fehlt.txt")
        Lese_Settings(fehlt)
        lese_time_Signal(fehlt)
        Dim log = Global.EMC_receiver.My.MyProject.Forms.Main_Window_for_FFT.Log_Data_TextBox.Text
        Assert.Contains("error, Settings konnten nicht gelesen werden...", log)
        Assert.Contains("error, Zeitsignal konnte nicht gelesen werden...", log)
    End Sub

End Class
