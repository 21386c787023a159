' Stand-in for S_Solver.exe, the vector-fitting solver of VEL3's S-parameter RLC model (a Fortran program
' not to be had here). Own code: vector fitting (Gustavsen/Semlyen, pole relocation with a weighting
' function sigma) of a 1-port impedance  Z(s) = d + s*e + sum r_k/(s - p_k), s = j*2*pi*f.
' Started with the working folder <app>\Solver\ it reads ..\tmp_S_Par\f_data.in ("f_Hz re(Z) im(Z)" per
' line) and f_data.ini (line 1 pole count, line 2 number of pole relocations) and writes
'   ..\tmp_S_Par\f_data.out : 2 header lines, then "f_Hz re_in im_in |Z_fit-Z_in| re_fit im_fit"
'   ..\tmp_S_Par\Vfit.coe   : d, e and "pole re(p) im(p) re(r) im(r)" lines, read by VEL3_RLCG_synt.exe
Module S_Solver

    Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    Dim S() As Complex, Z() As Complex, W() As Double

    Function Main() As Integer
        Try
            Return Fit()
        Catch ex As Exception
            Console.WriteLine("vector fitting: error " & ex.Message)
            Return 1
        End Try
    End Function

    Function Fit() As Integer
        Dim Ordner As String = Path.Combine("..", "tmp_S_Par")
        Dim F As New List(Of Double), Zl As New List(Of Complex)
        For Each z As String In File.ReadAllLines(Path.Combine(Ordner, "f_data.in"))
            Dim w() As String = z.Split({" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
            If w.Length < 3 Then Continue For
            F.Add(Double.Parse(w(0), Inv))
            Zl.Add(New Complex(Double.Parse(w(1), Inv), Double.Parse(w(2), Inv)))
        Next
        Dim Ini() As String = File.ReadAllLines(Path.Combine(Ordner, "f_data.ini"))
        Dim N As Integer = CInt(Ini(0).Trim()), Iterationen As Integer = CInt(Ini(1).Trim())
        If F.Count < N + 2 Or N < 1 Then
            Console.WriteLine("vector fitting: too few frequency points for " & N & " poles")
            Return 1
        End If
        Z = Zl.ToArray()
        S = F.Select(Function(fx) New Complex(0, 2 * Math.PI * fx)).ToArray()
        W = Z.Select(Function(zx) 1 / Math.Max(zx.Magnitude, 1.0E-300)).ToArray()   ' relative error weighting

        ' start poles: complex pairs -w/100 +- jw, w logarithmic over the band, one real pole if N is odd
        Dim Pole As New List(Of Complex)
        Dim w0 As Double = 2 * Math.PI * F.Min(), w1 As Double = 2 * Math.PI * F.Max()
        If N Mod 2 = 1 Then Pole.Add(New Complex(-w0, 0))
        For k = 0 To N \ 2 - 1
            Dim b As Double = w0 * (w1 / w0) ^ (If(N \ 2 = 1, 0.5, k / (N \ 2 - 1)))
            Pole.Add(New Complex(-b / 100, b))
            Pole.Add(New Complex(-b / 100, -b))
        Next
        Dim a() As Complex = Pole.ToArray()

        For it = 1 To Math.Max(Iterationen, 1)
            a = Verschiebe_Pole(a)
        Next

        ' residues, d and e for the final poles
        Dim x() As Double = Loese(a, False)
        Dim r() As Complex = Residuen(a, x)
        ' poles whose term stays below 1e-6 of |Z| over the band (surplus poles) are dropped and the rest refitted:
        ' their tiny residues would give extreme, ill-conditioned R/C values in the synthesis
        Dim Bleibt As New List(Of Complex)
        For k = 0 To N - 1
            Dim kk As Integer = k
            If Enumerable.Range(0, S.Length).Max(Function(i) (r(kk) / (S(i) - a(kk))).Magnitude * W(i)) > 0.000001 Then Bleibt.Add(a(k))
        Next
        If Bleibt.Count < N Then
            a = Bleibt.ToArray()
            x = Loese(a, False)
            r = Residuen(a, x)
        End If
        Dim Gestrichen As Integer = N - a.Length
        N = a.Length
        Dim d As Double = x(N), e As Double = x(N + 1)

        Dim Aus As New List(Of String)
        Dim Fehler As Double = 0
        Aus.Add("* S_Solver vector fitting : poles " & N & " (" & Gestrichen & " surplus dropped) , iterations " & Iterationen)
        Aus.Add("* f_Hz re_in im_in abs_err re_fit im_fit")
        For i = 0 To S.Length - 1
            Dim Zf As Complex = d + S(i) * e
            For k = 0 To N - 1
                Zf += r(k) / (S(i) - a(k))
            Next
            Fehler += ((Zf - Z(i)).Magnitude * W(i)) ^ 2
            Aus.Add(String.Join(" ", {F(i).ToString("0.######", Inv), Z(i).Real.ToString("E10", Inv), Z(i).Imaginary.ToString("E10", Inv),
                                      (Zf - Z(i)).Magnitude.ToString("E10", Inv), Zf.Real.ToString("E10", Inv), Zf.Imaginary.ToString("E10", Inv)}))
        Next
        Fehler = Math.Sqrt(Fehler / S.Length)
        File.WriteAllLines(Path.Combine(Ordner, "f_data.out"), Aus)

        Dim Coe As New List(Of String)
        Coe.Add("* Vfit.coe : Z(s) = d + s*e + sum r/(s - p) , s in rad/s , rms relative error " & Fehler.ToString("E3", Inv))
        Coe.Add("d " & d.ToString("R", Inv))
        Coe.Add("e " & e.ToString("R", Inv))
        Coe.Add("* pole re(p) im(p) re(r) im(r)")
        For k = 0 To N - 1
            Coe.Add("pole " & String.Join(" ", {a(k).Real, a(k).Imaginary, r(k).Real, r(k).Imaginary}.Select(Function(v) v.ToString("R", Inv))))
        Next
        File.WriteAllLines(Path.Combine(Ordner, "Vfit.coe"), Coe)
        Console.WriteLine("vector fitting: poles " & N & " (" & Gestrichen & " surplus dropped) , rms relative error " & Fehler.ToString("E3", Inv))
        Return 0
    End Function

    ''' <summary>basis 1/(s-p) for real poles; 1/(s-p)+1/(s-p*) and j/(s-p)-j/(s-p*) for a pair (p with Im &gt; 0 first)</summary>
    Function Basis(s As Complex, a() As Complex) As Complex()
        Dim phi(a.Length - 1) As Complex
        Dim k As Integer = 0
        While k < a.Length
            If a(k).Imaginary = 0 Then
                phi(k) = 1 / (s - a(k))
                k += 1
            Else
                phi(k) = 1 / (s - a(k)) + 1 / (s - Complex.Conjugate(a(k)))
                phi(k + 1) = Complex.ImaginaryOne / (s - a(k)) - Complex.ImaginaryOne / (s - Complex.Conjugate(a(k)))
                k += 2
            End If
        End While
        Return phi
    End Function

    ''' <summary>weighted least squares; with Sigma: unknowns c(N), d, e, c~(N) of  sum c phi + d + s e - Z sum c~ phi = Z</summary>
    Function Loese(a() As Complex, Sigma As Boolean) As Double()
        Dim N As Integer = a.Length, Spalten As Integer = N + 2 + If(Sigma, N, 0)
        Dim M = Matrix(Of Double).Build.Dense(2 * S.Length, Spalten)
        Dim b = Vector(Of Double).Build.Dense(2 * S.Length)
        For i = 0 To S.Length - 1
            Dim phi() As Complex = Basis(S(i), a)
            Dim Zeile(Spalten - 1) As Complex
            For k = 0 To N - 1
                Zeile(k) = phi(k)
                If Sigma Then Zeile(N + 2 + k) = -Z(i) * phi(k)
            Next
            Zeile(N) = 1
            Zeile(N + 1) = S(i)
            For k = 0 To Spalten - 1
                M(2 * i, k) = W(i) * Zeile(k).Real
                M(2 * i + 1, k) = W(i) * Zeile(k).Imaginary
            Next
            b(2 * i) = W(i) * Z(i).Real
            b(2 * i + 1) = W(i) * Z(i).Imaginary
        Next
        Dim Skala(Spalten - 1) As Double                        ' column scaling for the conditioning
        For k = 0 To Spalten - 1
            Skala(k) = M.Column(k).L2Norm()
            If Skala(k) = 0 Then Skala(k) = 1
            M.SetColumn(k, M.Column(k) / Skala(k))
        Next
        ' pseudo-inverse: singular values below 1e-12 of the largest are dropped (more poles than the data needs)
        Dim Svd = M.Svd(True)
        Dim y = Svd.U.TransposeThisAndMultiply(b)
        Dim x = Vector(Of Double).Build.Dense(Spalten)
        For k = 0 To Math.Min(Spalten, Svd.S.Count) - 1
            If Svd.S(k) > 1.0E-12 * Svd.S(0) Then x += Svd.VT.Row(k) * (y(k) / Svd.S(k))
        Next
        Return Enumerable.Range(0, Spalten).Select(Function(k) x(k) / Skala(k)).ToArray()
    End Function

    Function Residuen(a() As Complex, x() As Double) As Complex()
        Dim r(a.Length - 1) As Complex
        Dim k As Integer = 0
        While k < a.Length
            If a(k).Imaginary = 0 Then
                r(k) = x(k)
                k += 1
            Else
                r(k) = New Complex(x(k), x(k + 1))
                r(k + 1) = Complex.Conjugate(r(k))
                k += 2
            End If
        End While
        Return r
    End Function

    ''' <summary>one relocation: new poles = zeros of sigma = eig(A - B c~), unstable ones mirrored</summary>
    Function Verschiebe_Pole(a() As Complex) As Complex()
        Dim N As Integer = a.Length
        Dim x() As Double = Loese(a, True)
        Dim A_m = Matrix(Of Double).Build.Dense(N, N)
        Dim B(N - 1) As Double
        Dim k As Integer = 0
        While k < N
            If a(k).Imaginary = 0 Then
                A_m(k, k) = a(k).Real
                B(k) = 1
                k += 1
            Else
                A_m(k, k) = a(k).Real : A_m(k + 1, k + 1) = a(k).Real
                A_m(k, k + 1) = a(k).Imaginary : A_m(k + 1, k) = -a(k).Imaginary
                B(k) = 2
                k += 2
            End If
        End While
        For i = 0 To N - 1
            For j = 0 To N - 1
                A_m(i, j) -= B(i) * x(N + 2 + j)
            Next
        Next
        Dim Neu As New List(Of Complex), Paare As New List(Of Complex)
        For Each l As Complex In A_m.Evd().EigenValues
            Dim re As Double = -Math.Abs(l.Real)
            If re = 0 Then re = -1.0E-6 * Math.Max(l.Magnitude, 1)
            If Math.Abs(l.Imaginary) <= 0.000001 * Math.Abs(re) Then
                Neu.Add(New Complex(re, 0))
            ElseIf l.Imaginary > 0 Then
                Paare.Add(New Complex(re, l.Imaginary))
            End If
        Next
        ' a pair that the eigen solver left unequal in count is completed from the real poles
        While Neu.Count + 2 * Paare.Count > N
            Neu.RemoveAt(Neu.Count - 1)
        End While
        For Each p As Complex In Paare
            Neu.Add(p)
            Neu.Add(Complex.Conjugate(p))
        Next
        Return Neu.ToArray()
    End Function

End Module
