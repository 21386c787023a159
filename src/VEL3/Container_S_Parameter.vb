' Declares the state of a Windows Forms window: menu items whose click events can be bound with
' Handles clauses, mouse-button, key and blocking flags, selection colours, drag and zoom anchor
' points for separate magnitude and phase views, and node references. Because the class is
' Partial, every declaration of Container_S_Parameter shares these Private fields.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.ComponentModel.ByteConverter
Imports System.Numerics.Complex
Imports System.ComponentModel.DataAnnotations


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    'Windows Form-Designer erforderlich
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' WithEvents lets handlers attach with Handles; assigning a new instance moves those handlers
    ''' to it.
    ''' </summary>
    Friend WithEvents DeleteDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToCSVDataFreqHzMAGToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToCSVDataFreqHzMAGPhaseToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Unassigned String fields start as Nothing and Boolean fields as False.
    ''' </summary>
    Private welche_Maus_Taste As String
    Private Knoten_Selektiert_Back_Farbe As Color
    Private Knoten_Selektiert_Fore_Farbe As Color
    Private STRG_press_S_Parameter As Boolean
    Private Knoten_Darstellung_S_Parameter As String
    Private Knopf_Blockieren As Boolean
    Private Form_S_Parameter_Activated As Boolean
    Private Form_S_Parameter_wird_geschlossen As Boolean


    ''' <summary>
    ''' Point is a value type, so these anchors read (0,0) until set, and assignment copies them.
    ''' </summary>
    Private nStartPos As System.Drawing.Point
    Private nDragPos As System.Drawing.Point

    ' https://stackoverflow.com/questions/23702916/how-to-get-coordinate-mouse-point-in-picturebox-and-also-when-the-size-of-image
    ' So wird die Position der Maus in der Picturebox ermittelt

    Private draw_S_Parameter_Mag As Boolean


    Private draw_S_Parameter_Phase As Boolean

    ' ! Klasse um XY Koordinaten zu speichern 
    ' http://msdn.microsoft.com/en-us/library/system.windows.point(v=vs.110).aspx

    ' https://msdn.microsoft.com/en-us/library/system.windows.media.visual.pointtoscreen(v=vs.110).aspx


    Private welche_pictureBox_wurde_Angeklickt_S_Parameter As String

    Private aktueller_Node As My_S_Parameter_Node

    Private S_parameter_welche_Maus_Taste As String
    ''' <summary>
    ''' Typed Object, so member access on it is late-bound and checked only at run time.
    ''' </summary>
    Private Letzter_Node_Maus_Klick As Object

    Private maus_knopf_S_Parameter_MAG As String

    Private S_Parameter_MAG_ersterPoint_Zomm As Point


    Private maus_knopf_S_Parameter_Phase As String

    Private S_Parameter_Phase_ersterPoint_Zomm As Point

    Private tmp_Knoten As My_S_Parameter_Node

    Private Knoten_ID_Nummer_gefunden As My_S_Parameter_Node

    Private Vector_Fitting_Stop As Boolean

    ''' <summary>
    ''' Stays Nothing until an array is assigned.
    ''' </summary>
    Private Show_String_Array() As String


End Class
