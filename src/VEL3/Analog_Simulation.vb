''' <summary>
''' LTspice im Batch-Betrieb starten und die ASCII raw Dateien der AC Analyse lesen.
''' </summary>
Module Analog_Simulation

    ''' <summary>
    ''' Startet LTspice mit "-b netFile -ascii" (wie IBIS_Start_K_Faktoren_Berechnung_LTSpice); die raw Datei mit gleichem
    ''' Namen entsteht neben der Netzliste. Die Netzliste nennt ihre .lib Dateien ohne Pfad, daher läuft
    ''' LTspice im Ordner der Netzliste. Wartet höchstens 100 Sekunden.
    ''' </summary>
    Public Sub Start_LTSpice(ByVal netFile As String)

        Dim myprocess As New Process

        myprocess.StartInfo.FileName = LTSpice_Path
        myprocess.StartInfo.Arguments = "-b """ & netFile & """ -ascii"
        myprocess.StartInfo.WorkingDirectory = netFile.Substring(0, netFile.LastIndexOfAny("\/".ToCharArray))
        myprocess.StartInfo.UseShellExecute = False
        myprocess.StartInfo.CreateNoWindow = True

        myprocess.Start()

        If Not myprocess.WaitForExit(100000) Then
            myprocess.Kill()
        End If
        myprocess.Close()

    End Sub

    ''' <summary>
    ''' Liest die ASCII raw Datei (Variablen frequency, V(z_e_source), V(z_rlc_calc); je Punkt "Nr TAB re,im"
    ''' und eine Zeile "TAB re,im" je weitere Variable). Frequenz in MHz, nur der Realteil. Ohne Daten bleibt
    ''' F_Punkte Nothing.
    ''' </summary>
    Public Sub lese_LT_Daten_nach_Vektor_Fit_Fortran(ByVal raw_File As String, ByRef F_Punkte() As Decimal, ByRef Z_E() As Double, ByRef Z_E_IM() As Double, ByRef Z_RLC() As Double, ByRef Z_RLC_IM() As Double)

        Dim Bytes() As Byte
        Try
            Bytes = IO.File.ReadAllBytes(raw_File)
        Catch ex As Exception
            F_Punkte = Nothing
            Exit Sub
        End Try

        ' LTspice XVII schreibt die Datei in UTF-16LE
        Dim Text As String
        If Bytes.Length > 1 AndAlso Bytes(1) = 0 Then
            Text = System.Text.Encoding.Unicode.GetString(Bytes)
        Else
            Text = System.Text.Encoding.ASCII.GetString(Bytes)
        End If
        Dim Zeilen() As String = Text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim Trenner() As String = {vbTab, " "}

        Dim Nr_f As Integer = -1, Nr_E As Integer = -1, Nr_RLC As Integer = -1
        Dim Anzahl_Variablen As Integer = 0
        Dim i As Integer = 0
        Dim im_Variablen_Block As Boolean = False

        Do While i <= UBound(Zeilen)
            If Zeilen(i).StartsWith("Values:") Then Exit Do
            If im_Variablen_Block Then
                Dim Feld() As String = Zeilen(i).Split(Trenner, StringSplitOptions.RemoveEmptyEntries)
                Select Case Feld(1).ToLower
                    Case "frequency" : Nr_f = Anzahl_Variablen
                    Case "v(z_e_source)" : Nr_E = Anzahl_Variablen
                    Case "v(z_rlc_calc)" : Nr_RLC = Anzahl_Variablen
                End Select
                Anzahl_Variablen += 1
            End If
            If Zeilen(i).StartsWith("Variables:") Then im_Variablen_Block = True
            i += 1
        Loop

        F_Punkte = Nothing
        If Nr_f < 0 Or Nr_E < 0 Or Nr_RLC < 0 Then Exit Sub

        ' der Wert "re,im" ist das letzte Feld jeder Zeile, die Punktnummer steht davor
        Dim Werte As New List(Of String)
        For i = i + 1 To UBound(Zeilen)
            Dim Feld() As String = Zeilen(i).Split(Trenner, StringSplitOptions.RemoveEmptyEntries)
            If Feld.Length > 0 Then Werte.Add(Feld(UBound(Feld)))
        Next

        Dim Anzahl_Punkte As Integer = Werte.Count \ Anzahl_Variablen
        If Anzahl_Punkte = 0 Then Exit Sub
        ReDim F_Punkte(Anzahl_Punkte - 1)
        ReDim Z_E(Anzahl_Punkte - 1)
        ReDim Z_E_IM(Anzahl_Punkte - 1)
        ReDim Z_RLC(Anzahl_Punkte - 1)
        ReDim Z_RLC_IM(Anzahl_Punkte - 1)

        For i = 0 To Anzahl_Punkte - 1
            Dim p As Integer = i * Anzahl_Variablen
            F_Punkte(i) = Val(Werte(p + Nr_f).Split(","c)(0)) / 1000000        'Hz in MHz
            Z_E(i) = Val(Werte(p + Nr_E).Split(","c)(0))
            Z_E_IM(i) = Val(Werte(p + Nr_E).Split(","c)(1))
            Z_RLC(i) = Val(Werte(p + Nr_RLC).Split(","c)(0))
            Z_RLC_IM(i) = Val(Werte(p + Nr_RLC).Split(","c)(1))
        Next

    End Sub

End Module
