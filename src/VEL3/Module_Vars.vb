' Holds application-wide state as public module fields that forms and modules share: flags for
' loading, simulation exit, running FFT and shutdown, plus fonts for signal display, user data
' arrays and values used to look up LTSpice.
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Xml.XPath
Imports System.Exception
Imports System.Windows.Forms
Imports System.Threading.Thread


Module Module_Vars

    Public Form_Wird_geladen As Boolean
    Public Lizenz_File As String
    Public Main_Form_load As Boolean
    Public simulation_exit As Boolean
    Public max_Sample_points_abhänging_vonVersion_x86_oder_64 As Integer
    Public Material_Datenbank_Aufruf As String
    Public Material_Eigenschaften_selected As String
    Public FFT_läuft As Boolean
    Public Welche_Meldung_fuer_Modelle As String
    Public Schrift_Zeit_Signal As New Font("Arial", 8)
    Public Schrift_Ergebnis_Signal As New Font("Arial", 8)
    Public User_Data(0) As String
    Public check_User_Data(0) As String
    Public Anwendung_Beenden As Boolean = False
    Public selected_Limit_Lines() As My_dBuV_Node = Nothing
    Public LTSpice_Path As String = Nothing
    Public LTSpice_suche_index As Integer = 0
    ''' <summary>
    ''' The bound 3 is the upper index, so this array holds four names, indexes 0 to 3.
    ''' </summary>
    Public LTSpice_Name_der_EXE(3) As String
End Module
