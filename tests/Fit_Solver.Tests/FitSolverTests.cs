/*
 * Runs the fit program the way its caller does, through TestMPFit.Main with function name, data
 * file, output file and settings file, writing inputs to a temp folder and reading the output file
 * back. The theory builds exact curve data from known parameters and expects every "Koeffizient[i]
 * = " line to return its parameter. The facts check that a wrong argument count writes to the
 * console and creates no file, and that bad input leaves a message in the output file.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using MPFitLib.Test;
using Xunit;

// Fit_Solver runs as VEL3 starts it: TestMPFit.Main with function, data, output and settings file.
public class FitSolverTests
{
    static readonly string Tmp = Path.Combine(Path.GetTempPath(), "fit_solver_tests");

    static string Datei(string name, string inhalt)
    {
        Directory.CreateDirectory(Tmp);
        string p = Path.Combine(Tmp, name);
        File.WriteAllText(p, inhalt);
        return p;
    }

    /// <summary>
    /// Offset p[0], plus a peak of area p[1] and full width p[2], minus slope p[3] times |x|; at x
    /// = 0 this is p[0] + 2 p[1] / (π p[2]).
    /// </summary>
    static double Peda(double[] p, double x) =>
        p[0] + 2.0 * p[1] / Math.PI * p[2] / (4.0 * x * x + p[2] * p[2]) - p[3] * Math.Abs(x);

    static double Kondensator(double[] p, double x, double Er, double a3)
    {
        // The offset p[2] applies only with three parameters; u = 0 gives 0/0, so NaN.
        double eps = 8.85e-12, c0 = eps * (Er - 1), u = x + (p.Length > 2 ? p[2] : 0);
        return (eps + c0 / a3 * Math.Tanh(a3 * u / p[0]) / (u / p[0])) * p[1] / p[0];
    }

    [Theory]
    [InlineData("FitPeda", new[] { 1e-6, 4e-6, 3.0, 2e-8 })]
    [InlineData("Fit_Kondensator", new[] { 2.0, 3.0 })]
    [InlineData("Fit_Kondensator_offset", new[] { 2.0, 3.0, 0.7 })]
    public void Fit_schreibt_die_Parameter_der_Daten_zurueck(string funktion, double[] p)
    {
        // C(V) curve as VEL3 writes it (x TAB y), PEDA a 1 uF part at 21 points -10..10 V, with VEL3's
        // 200 iterations and y error 0.01; Kondensator data start at 0.5 V (x = 0 gives NaN)
        bool peda = funktion == "FitPeda";
        // PEDA runs x = -10..10 in steps of 1; Kondensator runs 40 points, x = 0.5..20.
        var zeilen = Enumerable.Range(0, peda ? 21 : 40).Select(i =>
        {
            double x = peda ? -10 + i : 0.5 + 0.5 * i;
            double y = peda ? Peda(p, x) : Kondensator(p, x, 3500, 0.5);
            // "R" with the invariant culture gives exact round-trip values with a '.' decimal
            // point.
            return x.ToString("R", CultureInfo.InvariantCulture) + "\t" + y.ToString("R", CultureInfo.InvariantCulture);
        });
        string data = Datei(funktion + ".in", string.Join("\n", zeilen));
        // The last two lines match the Er = 3500 and a3 = 0.5 used to build the Kondensator data.
        string ini = Datei(funktion + ".ini", "200\n0.01\n3500\n0.5\n");
        string aus = Path.Combine(Tmp, funktion + ".out");

        TestMPFit.Main(new[] { funktion, data, aus, ini });

        var koeff = File.ReadAllLines(aus).Where(l => l.StartsWith("Koeffizient[")).ToArray();
        Assert.Equal(p.Length, koeff.Length);
        for (int i = 0; i < p.Length; i++)
        {
            Assert.StartsWith("Koeffizient[" + i + "] = ", koeff[i]);
            double wert = double.Parse(koeff[i].Substring(koeff[i].IndexOf('=') + 1), CultureInfo.InvariantCulture);
            // The bound is relative: for p = 3.0 it accepts 2.9997 to 3.0003.
            Assert.InRange(wert, p[i] - 1e-4 * Math.Abs(p[i]), p[i] + 1e-4 * Math.Abs(p[i]));
        }
    }

    [Fact]
    public void Falsche_Argumentzahl_meldet_error_und_schreibt_nichts()
    {
        string aus = Path.Combine(Tmp, "args.out");
        // The file is deleted first so that the final File.Exists check only passes if Main
        // created nothing.
        if (File.Exists(aus)) File.Delete(aus);
        // Restoring the console in finally keeps later tests' output going to the real console
        // even if Main throws.
        var alt = Console.Out;
        var sw = new StringWriter();
        Console.SetOut(sw);
        try { TestMPFit.Main(new[] { "FitPeda", "x.in", aus }); }
        finally { Console.SetOut(alt); }
        Assert.Contains("error ... ", sw.ToString());
        Assert.False(File.Exists(aus));
    }

    [Fact]
    public void Unlesbare_Daten_und_unbekannte_Funktion_stehen_in_der_Ausgabe()
    {
        string ini = Datei("err.ini", "100\n0.01\n");
        string aus = Path.Combine(Tmp, "err.out");

        TestMPFit.Main(new[] { "FitPeda", Path.Combine(Tmp, "fehlt.in"), aus, ini });
        Assert.Equal("input Daten konnten nicht gelesen werden !", File.ReadAllText(aus).Trim());

        TestMPFit.Main(new[] { "FitGauss", Datei("err.in", "1 2\n2 3\n"), aus, ini });
        Assert.Equal("keine Funktion angegeben", File.ReadAllText(aus).Trim());
    }
}
