' Start of VEL3 (Hauptfenster_Load) with its licence check in force: no licence file exists, so the check must end
' in "no license file !", the licence form with this machine's data and all six module buttons disabled; and the
' licence reader's own error paths. No licence file, key or user name is used.
Public Class StartTests

    Public Sub New()
        Vorbereiten()
    End Sub

    <Fact>
    Public Sub Start_ohne_Lizenz_file()
        ' the modal message of the licence check is read and closed as a user would
        Dim LTSpice_vorher = LTSpice_Path        ' Load looks for LTspice; other tests keep theirs
        ' ini\ScaleMode.ini names the forms' AutoScaleMode (2 = Dpi)
        Dim ScaleMode_ini = Path.Combine(Application.StartupPath, "ini", "ScaleMode.ini")
        Dim ScaleMode_vorher = File.ReadAllText(ScaleMode_ini)
        File.WriteAllText(ScaleMode_ini, "AutoScaleMode=2")
        Dim h = VEL3.My.MyProject.Forms.Hauptfenster
        Dim Meldungen = Angezeigte_Meldungen(Sub() h.Show())
        LTSpice_Path = LTSpice_vorher
        File.WriteAllText(ScaleMode_ini, ScaleMode_vorher)
        Assert.Equal({AutoScaleMode.Dpi, AutoScaleMode.Dpi}, {VEL3.My.MyProject.Forms.Container_dBuV.AutoScaleMode, VEL3.My.MyProject.Forms.Material_Data.AutoScaleMode})

        Assert.Equal({"no license file !"}, Meldungen.ToArray)
        Assert.Equal("VEL 3.0 , license :  days", h.Text)
        For Each p In {h.dBuV_PictureBox, h.S_Parameter_PictureBox, h.Antenne_PictureBox, h.Kabel_PictureBox, h.V_m_PictureBox, h.Modelle_PictureBox}
            Assert.False(p.Enabled, p.Name)
        Next
        Dim cpu As String = File.ReadAllLines("/proc/cpuinfo").First(Function(z) z.StartsWith("model name")).Split(":"c)(1).Trim
        Assert.True(VEL3.My.MyProject.Forms.user_Form.Visible)
        Assert.Contains(cpu, VEL3.My.MyProject.Forms.user_Form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub Lizenz_Leser_ohne_file()
        Check_User_Name = True
        UserName_ganzer_Pfad = "vel3_test\kein_user"
        Assert.Equal("kein Lizenz file gefunden", user_daten_vergleichen_Lizenzfile())
    End Sub

    <Fact>
    Public Sub Lizenz_Leser_file_nicht_entschluesselbar()
        Check_User_Name = True
        UserName_ganzer_Pfad = "vel3_test\nicht_verschluesselt"
        ' with Check_User_Name the reader looks for license\<user>.lic beside the program
        Dim ordner = Path.Combine(Application.StartupPath, "license")
        Dim datei = Path.Combine(ordner, "vel3_test_nicht_verschluesselt.lic")
        Directory.CreateDirectory(ordner)
        ' 107 lines, as many as the reader reads, none of them an encrypted line
        File.WriteAllLines(datei, Enumerable.Range(0, 107).Select(Function(i) "Zeile " & i))
        Try
            Assert.Equal("fehler in entschlüsselung", user_daten_vergleichen_Lizenzfile())
        Finally
            File.Delete(datei)
            If Not Directory.EnumerateFileSystemEntries(ordner).Any Then Directory.Delete(ordner)
        End Try
    End Sub

End Class
