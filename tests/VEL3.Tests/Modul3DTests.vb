' 3D wire-antenna container (Container_3D_Module): the plain-VB pieces the container calls, run on
' made input without creating Container_3D (its WPF view does not load under Mono).
Public Class Modul3DTests

    Public Sub New()
        Vorbereiten()
    End Sub

    Private Shared Ordner As String = Path.Combine(Path.GetTempPath(), "vel3_3d")

    Shared Sub New()
        ' Under Mono (no WPF) the first call into a routine that names Container_3D, even in a branch
        ' not taken, throws its TypeLoadException once per process; later calls run.
        Try
            Container_3D_Module.erzeuge_Frequenz_Array_3D_Simualtion(1, 2, 1, "Linear sweep")
        Catch ex As TypeLoadException
        End Try
    End Sub

    <Fact>
    Public Sub Linearer_Frequenz_Sweep()
        ' as Button_Start_MoM: points - 1 steps from fstart to fstop
        Dim f As Array = Container_3D_Module.erzeuge_Frequenz_Array_3D_Simualtion(1, 11, 5, "Linear sweep")
        Assert.Equal(New Decimal() {1, 3, 5, 7, 9, 11}, CType(f, Decimal()))
    End Sub

    <Fact>
    Public Sub Log_Grid_Sweep_beginnt_beim_Startwert()
        ' start 1: steps of 1 up to the decade 10, then of 10; a start on the grid (100) is kept
        Dim f As Array = Container_3D_Module.erzeuge_Frequenz_Array_3D_Simualtion(1, 100, 0, "Log Grid sweep")
        Assert.Equal(New Decimal() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 20, 30, 40, 50, 60, 70, 80, 90, 100}, CType(f, Decimal()))
        f = Container_3D_Module.erzeuge_Frequenz_Array_3D_Simualtion(100, 1000, 0, "Log Grid sweep")
        Assert.Equal(New Decimal() {100, 200, 300, 400, 500, 600, 700, 800, 900, 1000}, CType(f, Decimal()))
    End Sub

    <Fact>
    Public Sub Stroeme_aus_NEC_Ausgabe()
        ' rows of the nec2c currents table; tag 1 (plain wires) is skipped, tags 200/201 are matched
        Directory.CreateDirectory(Ordner)
        Dim datei = Path.Combine(Ordner, "10_000.out")
        File.WriteAllLines(datei, {
            "                           -------- CURRENTS AND LOCATION --------",
            "                                  DISTANCES IN WAVELENGTHS",
            "",
            "   SEG  TAG    COORDINATES OF SEGM CENTER     SEGM    ------------- CURRENT (AMPS) -------------",
            "   No:  No:       X         Y         Z      LENGTH     REAL      IMAGINARY    MAGN        PHASE",
            "     1    1    0.0000    0.0000   -0.2274   0.04548  1.5810E-03 -1.1842E-03  1.9753E-03  -36.835",
            "     2  200    0.5003    0.0000   -0.0000   0.06671 -1.0077E-04  1.7340E-04  2.0055E-04  120.162",
            "     3  201    0.0000    0.0000    0.0000   0.04548  8.9793E-03 -5.1153E-03  1.0334E-02  -29.669",
            "",
            "                               ---------- POWER BUDGET ---------"})
        Dim Liste(2, 6, 1) As String
        Liste(0, 0, 0) = "200"
        Liste(1, 0, 0) = "201"
        Container_3D_Module.lese_Strom_Daten(datei, 1, Liste)
        Assert.Equal("2.0055E-04", Liste(0, 4, 1))
        Assert.Equal("120.162", Liste(0, 5, 1))
        Assert.Equal("1.0334E-02", Liste(1, 4, 1))
        Assert.Equal("-29.669", Liste(1, 5, 1))
        Assert.Null(Liste(0, 4, 0))
    End Sub

    <Fact>
    Public Sub Modellgruppe_speichern_und_lesen()
        ' Modelle.txt of a saved project: a wire and a group of two wires come back as they were
        Directory.CreateDirectory(Ordner)
        Dim datei = Path.Combine(Ordner, "Modelle.txt")
        Dim tv As New TreeView
        tv.Nodes.Add("Modelle")
        tv.Nodes(0).Nodes.Add("GW,1,0,0,0,0,0,0,1,0.001", "w1")
        Dim g = tv.Nodes(0).Nodes.Add("Modell_Gruppe", "KabelSalat")
        g.Nodes.Add("GW,1,0,0,0,1,0,0,2,0.001", "w2")
        g.Nodes.Add("GW,1,0,0,0,2,0,0,3,0.001", "w3")
        Container_3D_Module.Speicher_Unterknoten_Daten(datei, tv, 0, -1, "guid")

        Dim tv2 As New TreeView
        tv2.Nodes.Add("Modelle")
        Container_3D_Module.Lese_Unterknoten_Daten(datei, tv2, 0, -1, "guid")
        Assert.Equal(2, tv2.Nodes(0).Nodes.Count)
        Assert.Equal("w1", tv2.Nodes(0).Nodes(0).Text)
        Assert.Equal(0, tv2.Nodes(0).Nodes(0).Nodes.Count)
        Assert.Equal("Modell_Gruppe", tv2.Nodes(0).Nodes(1).Name)
        Assert.Equal("KabelSalat", tv2.Nodes(0).Nodes(1).Text)
        Assert.Equal("GW,1,0,0,0,2,0,0,3,0.001", tv2.Nodes(0).Nodes(1).Nodes(1).Name)
    End Sub

End Class
