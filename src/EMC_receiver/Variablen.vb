''' <summary>
''' Holds shared state for the whole project: file paths, selected node strings, frequency and
''' correction arrays, time data and a checkbox flag, all public.
''' </summary>
Module Variablen

    Public Path_for_Settings As String = ""
    Public Path_for_Log_File As String = ""

    ''' <summary>
    ''' Upper bounds are inclusive, so this holds 8 by 10 strings.
    ''' </summary>
    Public Daten_Simulation_Array(7, 9) As String

    Public Knoten_Select As String
    Public Knoten_Text As String
    Public Knoten_Name As String
    Public Knoten_Tag As String

    ''' <summary>
    ''' These arrays are declared without bounds, so they stay Nothing until assigned.
    ''' </summary>
    Public x_SignalFrequenz_Out_Array() As Decimal
    Public y1_SignalFrequenz_Out_Array() As Decimal
    Public y2_SignalFrequenz_Out_Array() As Decimal
    Public y3_SignalFrequenz_Out_Array() As Decimal
    Public y4_SignalFrequenz_Out_Array() As Decimal
    ''' <summary>
    ''' Bound 0 gives one element.
    ''' </summary>
    Public x_Korrektur_Daten_Array(0) As Decimal
    Public y_Korrektur_Daten_Array(0) As Decimal

    Public dBuV_max_Fenster_der_BW_Begrenzung_CheckBox_Box As Boolean

    Public x_Time_Data() As Double
    Public y_Time_Data() As Double


End Module
