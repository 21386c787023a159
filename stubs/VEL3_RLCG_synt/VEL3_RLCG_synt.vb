' Stand-in for VEL3_RLCG_synt.exe, the RLC network synthesis of VEL3's S-parameter RLC model (a Fortran
' program not to be had here). Own code: a Foster-type series synthesis of the vector fit in Vfit.coe
' (written by S_Solver.exe):  Z(s) = d + s*e + sum r/(s - p)  becomes in series
'   d -> R,  e -> L,  real pole -> R || C,  complex pole pair -> C || G || (R + L).
' "VEL3_RLCG_synt.exe <path>\Vfit.coe" writes <path>\impedance.lib (.subckt impedance_model 1 2)
' and prints network_synthesis:Finished_Correctly when every element value is finite.
Module VEL3_RLCG_synt

    Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    Function Main(args() As String) As Integer
        Dim Coe As String = String.Join(" ", args).Trim().Trim(""""c)
        If Path.DirectorySeparatorChar = "/"c Then Coe = Coe.Replace("\"c, "/"c)
        Dim d As Double = 0, e As Double = 0
        Dim Pole As New List(Of Double())
        Try
            For Each z As String In File.ReadAllLines(Coe)
                Dim w() As String = z.Split({" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
                If w.Length = 0 Then Continue For
                Select Case w(0)
                    Case "d" : d = Double.Parse(w(1), Inv)
                    Case "e" : e = Double.Parse(w(1), Inv)
                    Case "pole" : Pole.Add(w.Skip(1).Select(Function(v) Double.Parse(v, Inv)).ToArray())
                End Select
            Next
        Catch ex As Exception
            Console.WriteLine("network_synthesis:Error " & ex.Message)
            Return 1
        End Try

        Dim Netz As New List(Of String)
        Dim Werte As New List(Of Double)
        ' each section sits between node a and node b; the chain runs from node 1 to node 2
        Dim Abschnitte As New List(Of Func(Of String, String, Integer, String()))
        If d <> 0 Then Werte.Add(d) : Abschnitte.Add(Function(a, b, k) {"R" & k & " " & a & " " & b & " " & Wert(d)})
        If e <> 0 Then Werte.Add(e) : Abschnitte.Add(Function(a, b, k) {"L" & k & " " & a & " " & b & " " & Wert(e)})
        For Each p As Double() In Pole
            Dim pr As Double = p(0), pi As Double = p(1), rr As Double = p(2), ri As Double = p(3)
            If pi = 0 Then
                ' r/(s - p) = 1/(s C + G):  C = 1/r , R = 1/G = -r/p
                Dim C As Double = 1 / rr, R As Double = -rr / pr
                Werte.AddRange({C, R})
                Abschnitte.Add(Function(a, b, k) {"C" & k & " " & a & " " & b & " " & Wert(C), "R" & k & " " & a & " " & b & " " & Wert(R)})
            ElseIf pi > 0 Then
                ' pair: (k1 s + k0)/(s^2 + a1 s + a0) = 1/(G + s C + 1/(R + s L))
                Dim k1 As Double = 2 * rr, k0 As Double = -2 * (rr * pr + ri * pi)
                Dim a1 As Double = -2 * pr, a0 As Double = pr * pr + pi * pi
                Dim C As Double = 1 / k1
                Dim G As Double = C * (a1 - k0 / k1)
                Dim L As Double = 1 / (C * a0 - G * k0 / k1)
                Dim R As Double = L * k0 / k1
                Werte.AddRange({C, L})
                Abschnitte.Add(Function(a, b, k)
                                   Dim Zeilen As New List(Of String) From {"C" & k & " " & a & " " & b & " " & Wert(C)}
                                   If G <> 0 Then Zeilen.Add("RG" & k & " " & a & " " & b & " " & Wert(1 / G))
                                   Zeilen.Add("RL" & k & " " & a & " m" & k & " " & Wert(R))
                                   Zeilen.Add("L" & k & " m" & k & " " & b & " " & Wert(L))
                                   Return Zeilen.ToArray()
                               End Function)
            End If
        Next
        If Abschnitte.Count = 0 Or Werte.Any(Function(v) Double.IsNaN(v) Or Double.IsInfinity(v)) Then
            Console.WriteLine("network_synthesis:Error no finite RLCG network for " & Coe)
            Return 1
        End If

        Netz.Add("* impedance.lib : RLCG synthesis of " & Path.GetFileName(Coe))
        Netz.Add(".subckt impedance_model 1 2")
        For k = 0 To Abschnitte.Count - 1
            Netz.AddRange(Abschnitte(k)(If(k = 0, "1", "n" & k), If(k = Abschnitte.Count - 1, "2", "n" & (k + 1)), k))
        Next
        Netz.Add(".ends")
        File.WriteAllLines(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Coe)), "impedance.lib"), Netz)
        Console.WriteLine("network_synthesis:Finished_Correctly")
        Return 0
    End Function

    Function Wert(v As Double) As String
        Return v.ToString("R", Inv)
    End Function

End Module
