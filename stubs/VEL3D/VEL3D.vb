' Stand-in for VEL3D.exe, the NEC-2 wire solver VEL3's Container_3D runs (not to be had here).
' "VEL3D.exe -i <f>.nec -o <f>" hands the card deck on to Debian's nec2c, which writes <f>.out in the
' NEC-2 layout ("CURRENTS AND LOCATION" table) that Container_3D reads. On standard output it keeps
' VEL3's protocol: "Start", progress numbers (0..100), "ENDE"; any other line is an error text.
Module VEL3D

    Function Main(args() As String) As Integer
        Dim Ein As String = "", Aus As String = "", Ziel As String = ""
        For Each a As String In args                    ' VEL3 quotes the paths
            If a = "-i" Or a = "-o" Then
                Ziel = a
            ElseIf Ziel = "-i" Then
                Ein = a
            ElseIf Ziel = "-o" Then
                Aus = a
            End If
        Next
        If Path.DirectorySeparatorChar = "/"c Then
            Ein = Ein.Replace("\"c, "/"c)
            Aus = Aus.Replace("\"c, "/"c)
        End If
        Console.WriteLine("Start")
        If Ein = "" Or Aus = "" Then
            Console.WriteLine("usage: VEL3D.exe -i <deck>.nec -o <out>")
            Return 1
        End If
        Console.WriteLine("0")

        Dim p As New Process
        p.StartInfo.FileName = "nec2c"
        p.StartInfo.Arguments = "-i """ & Ein & """ -o """ & Aus & ".out"""
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.RedirectStandardError = True
        Dim Fehler As String
        Try
            p.Start()
            Dim Fehler_Text = p.StandardError.ReadToEndAsync()
            Dim Text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Fehler = (Text & Fehler_Text.Result).Trim()
            If p.ExitCode <> 0 And Fehler = "" Then Fehler = "nec2c exit code " & p.ExitCode
        Catch ex As Exception
            Fehler = "nec2c not started: " & ex.Message
        End Try
        If Fehler = "" And Not File.Exists(Aus & ".out") Then Fehler = "nec2c wrote no " & Aus & ".out"
        If Fehler <> "" Then
            For Each z As String In Fehler.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Console.WriteLine(z.Trim())
            Next
            Return 1
        End If
        Console.WriteLine("100")
        Console.WriteLine("ENDE")
        Return 0
    End Function

End Module
