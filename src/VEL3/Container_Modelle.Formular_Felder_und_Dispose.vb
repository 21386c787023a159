' Holds the model form's field state and its constructor, and releases the designer's component
' container when the form is disposed.
Option Explicit On
Option Strict Off

Imports System.Numerics
Imports System.Windows.Markup

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Public Modelle_Form_Load As Boolean = True
    Private zeichne_alle_Unterknoten_bei_einem_Kondensator As Boolean = False
    Private zeichne_alle_Unterknoten_bei_einer_Induktivitaet As Boolean = False

    ''' <summary>
    ''' Each array starts with one row of two columns, so it is never Nothing before it is first
    ''' filled.
    ''' </summary>
    Private FILE_HEADER_INFORMATION As String(,) = New String(0, 1) {}
    Private COMPONENT_DESCRIPTION As String(,) = New String(0, 1) {}
    Private ComboBox_Rising_Array As String(,) = New String(0, 1) {}
    Private ComboBox_Faling_Array As String(,) = New String(0, 1) {}
    Private ersterPoint_Zomm As New System.Drawing.Point

    Private MovePoint_Zomm As New System.Drawing.Point
    Private Zomm_pdraw As Boolean = False
    Private Knoten_ID_Nummer As Integer = 1
    Private Zwischen_Knoten_ID_Nummer As Integer = 1
    Private neue_KnotenID As Integer = 8

    ''' <summary>
    ''' InitializeComponent builds the controls, so it must run before any of them is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not when called from
            ' the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base cleanup runs even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
