' Stand-in for LTspice (a Windows program, not to be had here), in batch mode only.
' VEL3 runs "<LTSpice_Path> -b <netlist> -ascii". This program reads the netlist and the .lib/.include
' files it names, rewrites the LTspice forms that ngspice writes otherwise (inductor Rser=, E/G
' "table=(..)" and "FREQ" sources, one-value .tran, .backanno), hands the result to Debian's ngspice in
' its LTspice-compatible mode (ngbehavior=lt) and leaves <netlist base>.raw (ASCII, LTspice layout
' "Variables:" / "Values:") and <netlist base>.log beside the netlist.
Module LTspice

    Function Main(args() As String) As Integer
        ' the netlist is every argument that is no flag (VEL3 does not quote it)
        Dim Netzliste As String = String.Join(" ", args.Where(Function(a) Not a.StartsWith("-")))
        If Path.DirectorySeparatorChar = "/"c Then Netzliste = Netzliste.Replace("\"c, "/"c)
        Netzliste = Path.GetFullPath(Netzliste.Trim())
        Dim Ordner As String = Path.GetDirectoryName(Netzliste)
        Dim Basis As String = Path.Combine(Ordner, Path.GetFileNameWithoutExtension(Netzliste))
        Dim Raw_File As String = Basis & ".raw"
        Dim Log As New Text.StringBuilder("LTspice stand-in (ngspice) : " & Netzliste & vbLf)
        If File.Exists(Raw_File) Then File.Delete(Raw_File)

        Dim Zeilen As List(Of String)
        Try
            Zeilen = Uebersetze(File.ReadAllLines(Netzliste), Ordner, True)
        Catch ex As Exception
            Log.AppendLine("Error: " & ex.Message)
            File.WriteAllText(Basis & ".log", Log.ToString)
            Return 1
        End Try

        ' ngspice reads ~/.spiceinit: a private HOME gives it the LTspice-compatible mode
        Dim Tmp As String = Path.Combine(Path.GetTempPath(), "ltspice_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Tmp)
        File.WriteAllText(Path.Combine(Tmp, ".spiceinit"), "set ngbehavior=lt" & vbLf)
        File.WriteAllLines(Path.Combine(Tmp, "netz.cir"), Zeilen)

        Dim p As New Process
        p.StartInfo.FileName = "ngspice"
        p.StartInfo.Arguments = "-b -r """ & Raw_File & """ """ & Path.Combine(Tmp, "netz.cir") & """"
        p.StartInfo.WorkingDirectory = Ordner
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.RedirectStandardError = True
        p.StartInfo.EnvironmentVariables("HOME") = Tmp
        p.StartInfo.EnvironmentVariables("SPICE_ASCIIRAWFILE") = "1"
        Try
            p.Start()
            Dim Fehler_Text = p.StandardError.ReadToEndAsync()
            Log.Append(p.StandardOutput.ReadToEnd())
            Log.Append(Fehler_Text.Result)
            p.WaitForExit()
        Catch ex As Exception
            Log.AppendLine("Error: ngspice not started: " & ex.Message)
        End Try
        Directory.Delete(Tmp, True)

        If File.Exists(Raw_File) Then
            ' ngspice leaves a meaningless imaginary part in the complex frequency column: LTspice writes 0
            Dim Raw() As String = File.ReadAllLines(Raw_File)
            For i = 0 To Raw.Length - 1
                If Regex.IsMatch(Raw(i), "^\d+\t\t[^,]+,") Then Raw(i) = Raw(i).Substring(0, Raw(i).IndexOf(","c)) & ",0.000000000000000e+00"
            Next
            File.WriteAllLines(Raw_File, Raw)
        Else
            Log.AppendLine("Error: ngspice wrote no .raw")
        End If
        File.WriteAllText(Basis & ".log", Log.ToString)
        Return If(File.Exists(Raw_File), 0, 1)
    End Function

    ''' <summary>
    ''' Joins "+" lines, puts .lib/.include files (without section) in place and rewrites LTspice forms.
    ''' </summary>
    Function Uebersetze(Text() As String, Ordner As String, Haupt As Boolean) As List(Of String)
        Dim Zeilen As New List(Of String)
        For Each z As String In Text
            If z.TrimStart().StartsWith("+") AndAlso Zeilen.Count > 0 Then
                Zeilen(Zeilen.Count - 1) &= " " & z.TrimStart().Substring(1)
            Else
                Zeilen.Add(z)
            End If
        Next

        Dim Aus As New List(Of String)
        For i = 0 To Zeilen.Count - 1
            Dim z As String = Zeilen(i).Trim()
            Dim w() As String = z.Split({" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
            Dim k As String = If(w.Length > 0, w(0).ToLowerInvariant(), "")
            If (i = 0 And Haupt) Or k.StartsWith("*") Then
                Aus.Add(Zeilen(i))                                   ' title line / comment
            ElseIf (k = ".lib" Or k = ".include" Or k = ".inc") And w.Length = 2 Then
                Dim Datei As String = w(1).Trim(""""c)
                If Path.DirectorySeparatorChar = "/"c Then Datei = Datei.Replace("\"c, "/"c)
                Datei = Path.Combine(Ordner, Datei)
                Aus.Add("* " & z)
                Aus.AddRange(Uebersetze(File.ReadAllLines(Datei), Path.GetDirectoryName(Datei), False))
            ElseIf k = ".save" And Haupt Then
                ' LTspice lists saved nodes in the order they first appear in the netlist, not in .save order
                Dim Netz As String = String.Join(vbLf, Zeilen.Where(Function(x) Not x.Trim().ToLowerInvariant().StartsWith(".save")))
                Aus.Add(w(0) & " " & String.Join(" ", w.Skip(1).OrderBy(Function(x) Regex.Match(Netz, "\b" & Regex.Escape(x) & "\b", RegexOptions.IgnoreCase).Index)))
            ElseIf k = ".backanno" Then
                Aus.Add("* " & z)                                    ' LTspice GUI only
            ElseIf k = ".tran" And w.Length = 2 Then
                Dim t As String = w(1).Trim("{"c, "}"c)
                Aus.Add(".tran {(" & t & ")/1000} {" & t & "}")      ' LTspice: .tran Tstop
            ElseIf (k.StartsWith("e") Or k.StartsWith("g")) And Regex.IsMatch(z, "\sfreq\s", RegexOptions.IgnoreCase) Then
                ' LTspice "E n+ n- FREQ {V(c,d)}= (Hz, dB, deg) .." gives H(f)·V(c,d) in AC. ngspice: B sources over
                ' pwl(hertz, ..), Re H·V(c,d) and j·Im H·V(c,d) = I(1 F fed by V(c,d))·Im H/(2πf), in series (E: V =)
                ' or side by side (G: I =)
                Dim m As Match = Regex.Match(z, "freq\s*\{(.*)\}\s*=(.*)$", RegexOptions.IgnoreCase)
                Dim Inv = Globalization.CultureInfo.InvariantCulture
                Dim Re_H As String = "", Im_H As String = ""
                For Each p As Match In Regex.Matches(m.Groups(2).Value, "\(([^,()]+),([^,()]+),([^,()]+)\)")
                    Dim f As Double = Val(p.Groups(1).Value), Betrag As Double = 10 ^ (Val(p.Groups(2).Value) / 20), Phi As Double = Val(p.Groups(3).Value) * Math.PI / 180
                    Re_H &= ", " & f.ToString("R", Inv) & ", " & (Betrag * Math.Cos(Phi)).ToString("R", Inv)
                    Im_H &= ", " & f.ToString("R", Inv) & ", " & (Betrag * Math.Sin(Phi) / (2 * Math.PI * f)).ToString("R", Inv)
                Next
                Dim E As Boolean = k.StartsWith("e"), Art As String = If(E, " V = ", " I = ")
                Aus.Add("B" & w(0) & "_re " & w(1) & " " & If(E, w(0) & "_m", w(2)) & Art & m.Groups(1).Value & "*pwl(hertz" & Re_H & ")")
                Aus.Add("B" & w(0) & "_im " & If(E, w(0) & "_m", w(1)) & " " & w(2) & Art & "I(V" & w(0) & "_q)*pwl(hertz" & Im_H & ")")
                Aus.Add("E" & w(0) & "_q " & w(0) & "_v 0 " & Regex.Replace(m.Groups(1).Value, "^\s*V\(([^,]+),([^)]+)\)\s*$", "$1 $2", RegexOptions.IgnoreCase) & " 1")
                Aus.Add("V" & w(0) & "_q " & w(0) & "_v " & w(0) & "_c 0")
                Aus.Add("C" & w(0) & "_q " & w(0) & "_c 0 1")
            ElseIf (k.StartsWith("e") Or k.StartsWith("g")) And w.Length > 5 AndAlso w(5).ToLowerInvariant().StartsWith("table") Then
                ' LTspice "G n+ n- nc+ nc- table=(x y, x y ..)" = ngspice "G n+ n- TABLE {V(nc+,nc-)} = (x,y) .."
                Dim Werte() As String = z.Substring(z.IndexOf("("c) + 1).Split({" "c, ","c, vbTab, "("c, ")"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim Tabelle As String = ""
                For j = 0 To Werte.Length - 2 Step 2
                    Tabelle &= " (" & Werte(j) & ", " & Werte(j + 1) & ")"
                Next
                Aus.Add(w(0) & " " & w(1) & " " & w(2) & " TABLE {V(" & w(3) & "," & w(4) & ")} =" & Tabelle)
            ElseIf k.StartsWith("l") And Regex.IsMatch(z, "rser\s*=", RegexOptions.IgnoreCase) Then
                ' inductor with series resistance: L n1 x val + R x n2 Rser
                Dim m As Match = Regex.Match(z, "\s+rser\s*=\s*(\S+)", RegexOptions.IgnoreCase)
                Dim Rest As String = z.Remove(m.Index, m.Length)
                Dim v() As String = Rest.Split({" "c, vbTab}, 4, StringSplitOptions.RemoveEmptyEntries)
                Aus.Add(v(0) & " " & v(1) & " " & v(0) & "_rser " & v(3))
                Aus.Add("R" & v(0) & "_rser " & v(0) & "_rser " & v(2) & " " & m.Groups(1).Value)
            Else
                Aus.Add(Zeilen(i))
            End If
        Next
        Return Aus
    End Function

End Module
