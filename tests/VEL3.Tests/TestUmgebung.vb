' VEL3 reads ini\ and data\ and runs its solvers from Solver\ beside Application.StartupPath. Under dotnet test on
' Mono that is the test host's folder, not the test output: once per run, what earlier runs left there is cleared
' and VEL3's build output (ini\ with the LTspice path its build writes, data\, Solver\) is copied in, and
' LTSpice_Path is read from ini\Spice.ini as Hauptfenster_Load does.
Public Module TestUmgebung

    Private Bereit As Boolean

    Public Sub Vorbereiten()
        If Bereit Then Return
        Bereit = True
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Dim Konfiguration As String = d.Parent.Name                                 ' bin\<Debug>\net48
        Do Until Directory.Exists(Path.Combine(d.FullName, "src", "VEL3"))
            d = d.Parent
        Loop
        Dim VEL3_bin = Path.Combine(d.FullName, "src", "VEL3", "bin", Konfiguration, "net48")
        For Each alt In {"ini", "data", "Solver", "license", "MISC", "tmp_S_Par", "tmp_Fit_Calc", "tmp3D"}
            If Directory.Exists(Path.Combine(Application.StartupPath, alt)) Then Directory.Delete(Path.Combine(Application.StartupPath, alt), True)
        Next
        For Each ordner In {"ini", "data", "Solver"}
            Directory.CreateDirectory(Path.Combine(Application.StartupPath, ordner))
            For Each f In Directory.GetFiles(Path.Combine(VEL3_bin, ordner))
                File.Copy(f, Path.Combine(Application.StartupPath, ordner, Path.GetFileName(f)), True)
            Next
        Next
        If File.Exists(Path.Combine(Application.StartupPath, "ini", "Spice.ini")) Then LTSpice_Path = File.ReadAllLines(Path.Combine(Application.StartupPath, "ini", "Spice.ini"))(0)
    End Sub

    ' runs a job and gives back the texts of the message boxes it shows, each read and closed as a user would
    Public Function Angezeigte_Meldungen(job As Action) As List(Of String)
        Dim Meldungen As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Meldungen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)).Trim)
                                       f.Close()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
        job()
        t.Stop()
        Return Meldungen
    End Function

End Module
