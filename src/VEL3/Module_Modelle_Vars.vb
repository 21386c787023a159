' Declares public, module-wide defaults for the inductor impedance chart: pixel margins around the
' drawing area, x axis range, y ranges for magnitude and phase, and log/linear flags per axis. The
' log x axis starts at 0.1, since a logarithmic scale needs a positive start.
Option Strict On
Option Explicit On
Option Infer On


Module Module_Modelle_Vars

    Public Zeichenbereich_offset_links_Impedanz_Inductor As Integer = 100
    Public Zeichenbereich_offset_rechts_Impedanz_Inductor As Integer = 80
    Public Zeichenbereich_offset_oben_Impedanz_Inductor As Integer = 40
    Public Zeichenbereich_offset_unten_Impedanz_Inductor As Integer = 40
    Public x_Achse_Start_Wert_Impedanz_Inductor As Double = 0.1
    Public x_Achse_Ende_Wert_Impedanz_Inductor As Double = 1000
    Public y_Achse_Start_Wert_Mag_Impedanz_Inductor As Double = -100
    Public y_Achse_Ende_Wert_Mag_Impedanz_Inductor As Double = 0
    Public y_Achse_Start_Wert_Phase_Impedanz_Inductor As Double = -180
    Public y_Achse_Ende_Wert_Phase_Impedanz_Inductor As Double = 180

    Public x_Achse_Log_Impedanz_Inductor As Boolean = True
    Public y_Achse_Mag_Log_Impedanz_Inductor As Boolean = False
    Public y_Achse_Phase_Log_Impedanz_Inductor As Boolean = False

End Module
