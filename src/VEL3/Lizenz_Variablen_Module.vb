''' <summary>
''' Holds license state as public fields in a module, so any form or module can read them directly
''' without a reference. Nothing here assigns them: every Boolean starts as False, so each feature
''' and sub-feature stays off until other code sets it, and Lizenz_Datum_bis starts as Nothing. Six
''' groups (Messempfang, S_Parameter, 3D, Kabel, Imunity, Modelle) each have eleven flags: the plain
''' group name plus the same suffixes 1 to 9 and A. Notfall_Betrieb and Check_User_Name stand
''' outside these groups.
''' </summary>
Module Lizenz_Variablen_Module

    ' Funktionen aus dem Lizenz file (user_Log_in_Module): je Modul der Hauptschalter und die Unterfunktionen 1 ... 9, A
    Public Lizenz_Datum_bis As String
    Public Notfall_Betrieb As Boolean
    Public Check_User_Name As Boolean

    Public Funktion_Messempfang As Boolean
    Public Funktion_Messempfang1 As Boolean
    Public Funktion_Messempfang2 As Boolean
    Public Funktion_Messempfang3 As Boolean
    Public Funktion_Messempfang4 As Boolean
    Public Funktion_Messempfang5 As Boolean
    Public Funktion_Messempfang6 As Boolean
    Public Funktion_Messempfang7 As Boolean
    Public Funktion_Messempfang8 As Boolean
    Public Funktion_Messempfang9 As Boolean
    Public Funktion_MessempfangA As Boolean

    Public Funktion_S_Parameter As Boolean
    Public Funktion_S_Parameter1 As Boolean
    Public Funktion_S_Parameter2 As Boolean
    Public Funktion_S_Parameter3 As Boolean
    Public Funktion_S_Parameter4 As Boolean
    Public Funktion_S_Parameter5 As Boolean
    Public Funktion_S_Parameter6 As Boolean
    Public Funktion_S_Parameter7 As Boolean
    Public Funktion_S_Parameter8 As Boolean
    Public Funktion_S_Parameter9 As Boolean
    Public Funktion_S_ParameterA As Boolean

    Public Funktion_3D As Boolean
    Public Funktion_3D1 As Boolean
    Public Funktion_3D2 As Boolean
    Public Funktion_3D3 As Boolean
    Public Funktion_3D4 As Boolean
    Public Funktion_3D5 As Boolean
    Public Funktion_3D6 As Boolean
    Public Funktion_3D7 As Boolean
    Public Funktion_3D8 As Boolean
    Public Funktion_3D9 As Boolean
    Public Funktion_3DA As Boolean

    Public Funktion_Kabel As Boolean
    Public Funktion_Kabel1 As Boolean
    Public Funktion_Kabel2 As Boolean
    Public Funktion_Kabel3 As Boolean
    Public Funktion_Kabel4 As Boolean
    Public Funktion_Kabel5 As Boolean
    Public Funktion_Kabel6 As Boolean
    Public Funktion_Kabel7 As Boolean
    Public Funktion_Kabel8 As Boolean
    Public Funktion_Kabel9 As Boolean
    Public Funktion_KabelA As Boolean

    Public Funktion_Imunity As Boolean
    Public Funktion_Imunity1 As Boolean
    Public Funktion_Imunity2 As Boolean
    Public Funktion_Imunity3 As Boolean
    Public Funktion_Imunity4 As Boolean
    Public Funktion_Imunity5 As Boolean
    Public Funktion_Imunity6 As Boolean
    Public Funktion_Imunity7 As Boolean
    Public Funktion_Imunity8 As Boolean
    Public Funktion_Imunity9 As Boolean
    Public Funktion_ImunityA As Boolean

    Public Funktion_Modelle As Boolean
    Public Funktion_Modelle1 As Boolean
    Public Funktion_Modelle2 As Boolean
    Public Funktion_Modelle3 As Boolean
    Public Funktion_Modelle4 As Boolean
    Public Funktion_Modelle5 As Boolean
    Public Funktion_Modelle6 As Boolean
    Public Funktion_Modelle7 As Boolean
    Public Funktion_Modelle8 As Boolean
    Public Funktion_Modelle9 As Boolean
    Public Funktion_ModelleA As Boolean

End Module
