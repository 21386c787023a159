Module HTMLHelp

    ' Die Hilfe des Programms: VEL3.chm neben der exe (nicht im Quellbaum), geöffnet mit Windows Forms' Help.
    ' art = HTML Help Befehl (1 bei allen Aufrufern), topic = Seite in der chm, z.B. "dBuV_Seite/dBuV_Start.html#dummy"
    Public Function Hilfe_Datei() As String
        Return Application.StartupPath & "\VEL3.chm"
    End Function

    Public Sub ZeigeHelpTopic(art As Integer, topic As String)
        Help.ShowHelp(Hauptfenster, Hilfe_Datei(), topic)
    End Sub

    Public Sub ZeigeInhalt(art As Integer)
        Help.ShowHelp(Hauptfenster, Hilfe_Datei())
    End Sub

End Module
