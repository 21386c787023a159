' Holds this form's shared fields with their starting values, for example the display mode "LOG"
' and the node counters at 1 and 7, plus the constructor that builds the designer controls and the
' disposal that releases them.
Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

#Region "Globale Variablen/Konstanten Deklaration"

    ''' <summary>
    ''' Read once when the form is created, from the Windows account running the process, so it does
    ''' not change if used later.
    ''' </summary>
    Private Username As String = System.Security.Principal.WindowsIdentity.GetCurrent().Name
    Private pt_Fadenkreuz_S_Parameter_Mag As New Point
    Private pt_Fadenkreuz_S_Parameter_Marker_Punkte_Array(0) As Point
    ''' <summary>
    ''' Dimensions (2, 0, 0) give a 3 x 1 x 1 array, so only the first index ranges over 0 to 2.
    ''' </summary>
    Private pt_Fadenkreuz_S_Parameter_Mag_Cursor_in_Daten_Werte_umgewandelt_Array(2, 0, 0) As Double
    Private pt_Fadenkreuz_S_Parameter_Phase As New Point
    Private S_Parameter_MAG_Zomm_pdraw As Boolean = False
    Private S_Parameter_Phase_Zomm_pdraw As Boolean = False
    Private Knoten_ID_Nummer As Integer = 1
    Private Zwischen_Knoten_ID_Nummer As Integer = 1
    Private neue_KnotenID As Integer = 7
    Private Was_wird_Angezeigt_MAG_LOG_LIN_RE_IM As String = "LOG"
    Private Welche_Daten_wurden_Selektiert As New ArrayList

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not when the finalizer
            ' passes False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if releasing the components throws, so the base form is always disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

End Class
