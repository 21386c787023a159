' Holds the state of a Windows form as fields shared by its partial parts: a string table, three
' picture-box arrays, crosshair points with marker and cursor-value arrays for the time-data and
' result views, selection lists and a frequency array. The constructor runs InitializeComponent,
' and Dispose releases components before the base form.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    'Fenster Container Data
    Dim Daten_Simulation_Array(7, 9) As String

    Dim max_zeilen_Grid As Integer = 8
    Dim max_spalten As Integer = 4
    ''' <summary>
    ''' The bound is max_zeilen_Grid - 1, so with 8 each of these three arrays holds 8 elements,
    ''' indexed 0 to 7.
    ''' </summary>
    Dim pb_plus(max_zeilen_Grid - 1) As PictureBox
    Dim pb_minus(max_zeilen_Grid - 1) As PictureBox
    Dim pb_insert(max_zeilen_Grid - 1) As PictureBox
    Dim pb_top_(8) As Integer

    Dim pt_Fadenkreuz_dBuV_Zeitdaten As Point = New Point
    Dim pt_Fadenkreuz_dBuV_Ergebnisse As Point = New Point

    Dim pt_Fadenkreuz_dBuV_Zeitdaten_Marker_Punkte_Array(0) As Point
    Dim pt_Fadenkreuz_dBuV_Ergebnisse_Marker_Punkte_Array(0) As Point

    ''' <summary>
    ''' Bounds (2, 0, 0) give a 3 × 1 × 1 array.
    ''' </summary>
    Dim pt_Fadenkreuz_dBuV_Zeitdaten_Cursor_in_Daten_Werte_umgewandelt_Array(2, 0, 0) As Double
    Dim pt_Fadenkreuz_dBuV_Ergebnisse_Cursor_in_Daten_Werte_umgewandelt_Array(2, 0, 0) As Double

    Dim dBuV_Ergebnisse_Zomm_space_min_max_Textfenster(3) As Double

    Dim Welche_dBuV_Zeitsignale_wurden_Selektiert As New ArrayList
    Dim Welche_dBuV_Ergebnisse_wurden_Selektiert As New ArrayList

    Dim Frequenz_Punkte_Array_neu_from_File() As Double = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
