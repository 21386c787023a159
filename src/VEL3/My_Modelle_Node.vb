''' <summary>
''' Attaches a bundle of plot data and model attributes to a Windows Forms tree node, so that each
''' entry in a TreeView carries its own data. Each field has exactly one public property whose Set
''' stores the value and whose Get returns it, with no checks, conversion or derived values. The
''' fields fall into separate groups: an x array with five y arrays and their min/max bounds, a
''' second x array with y1/y2 arrays and bounds, text lists, drawing settings, fitting values, IBIS
''' arrays and core dimensions. Nothing links one group to another, so callers fill and read each
''' group in whatever order they need.
''' </summary>
Public Class My_Modelle_Node
    Inherits System.Windows.Forms.TreeNode

    ''' <summary>
    ''' Shared x axis for the five y arrays declared next. Nothing here checks that those arrays
    ''' match its length, so any code that pairs x(i) with y(i) must keep the lengths equal itself.
    ''' </summary>
    Dim sx_data_Node As Array

    ''' <summary>
    ''' The five y arrays are independent references. Replacing one through its property leaves the
    ''' others and the x array unchanged, and each stays Nothing until it is assigned.
    ''' </summary>
    Dim sy_data_Node_MAG_LOG As Array
    Dim sy_data_Node_Phase As Array
    Dim sy_data_Node_MAG_Lin As Array
    Dim sy_data_Node_RE As Array
    Dim sy_data_Node_IM As Array

    ''' <summary>
    ''' The lower bounds start at 0, the Double default, and are not derived from the arrays. If
    ''' y_data_Node_RE is set to values 5 to 9 and y_min_data_Node_RE is never set, a reader still
    ''' gets 0, so the caller must store the bounds along with the data.
    ''' </summary>
    Dim sy_min_data_Node_MAG_LOG As Double
    Dim sy_min_data_Node_Phase As Double
    Dim sy_min_data_Node_MAG_LIN As Double
    Dim sy_min_data_Node_RE As Double
    Dim sy_min_data_Node_IM As Double

    ''' <summary>
    ''' The upper bounds follow the same rule. Neither setter compares min against max, so a caller
    ''' can store min 10 and max 2 without any error here.
    ''' </summary>
    Dim sy_max_data_Node_MAG_LOG As Double
    Dim sy_max_data_Node_Phase As Double
    Dim sy_max_data_Node_MAG_LIN As Double
    Dim sy_max_data_Node_RE As Double
    Dim sy_max_data_Node_IM As Double

    ''' <summary>
    ''' The frequency unit is kept as a String, while the impedance entry on the next line is a
    ''' Double. Code that reads one must treat it as text and the other as a number.
    ''' </summary>
    Dim S_Par_Daten_SI_Einheit_Frequenz As String
    ''' <summary>
    ''' Holds 0 until set. A Double default of 0 cannot be told apart from an explicitly stored 0.
    ''' </summary>
    Dim S_Par_Daten_SI_Einheit_Impedanz As Double

    Dim S_Par_Knoten_Menue_Anzeige As String
    ''' <summary>
    ''' An untyped Array of info entries. Readers must know the element type the writer used,
    ''' because the property returns the array as plain Array.
    ''' </summary>
    Dim sInfo_Text_Node As Array
    ''' <summary>
    ''' Defaults to 0, and nothing here keeps it unique across nodes. Any lookup by this number
    ''' depends on the code that assigns it.
    ''' </summary>
    Dim sKnoten_ID_Nummer As Integer

    Dim s_Info_welcher_Algo As String

    ''' <summary>
    ''' A second x axis, used only with the y1/y2 arrays below. It is separate from sx_data_Node, so
    ''' the two x series can differ in length and content.
    ''' </summary>
    Dim Modell_x_data_Node As Array

    Dim Modell_y1_data_Node As Array
    Dim Modell_y2_data_Node As Array

    ''' <summary>
    ''' Bounds for the y1/y2 pair. Like the other bounds, they are plain stored values that start at
    ''' 0 and are not recomputed when Modell_y1_data_Node or Modell_y2_data_Node change.
    ''' </summary>
    Dim sy1_min_data_Node As Double
    Dim sy2_min_data_Node As Double

    Dim sy1_max_data_Node As Double
    Dim sy2_max_data_Node As Double

    Dim Modell_data_Node_Kopfzeilen As ArrayList  'hier stehen alle Informationstexte vor dem Daten drin
    ''' <summary>
    ''' Both lists are Nothing until assigned. ArrayList stores items as Object, so readers have to
    ''' cast each entry back to the type the writer put in.
    ''' </summary>
    Dim Modell_data_Node_Datenzeilen As ArrayList  'hier stehen da nur die Daten in 3 Variablen, x, y1, y2


    ''' <summary>
    ''' Declared Private, while the neighbouring fields use Dim; inside a class both mean private.
    ''' These three integers are reached through the Modelle_data_Node_Strich_* properties at the
    ''' end of the class.
    ''' </summary>
    Private Modell_Farbe_data_Node As Integer
    Private Modell_Strich_Dicke_data_Node As Integer
    Private Modell_Strich_Art_data_Node As Integer

    Dim Modell_Daten_Typ As String
    Dim Modell_Daten_Name As String

    Dim Modell_Fitting_Typ As String
    ''' <summary>
    ''' Untyped array of coefficients. Its length and element type depend entirely on the caller,
    ''' and nothing here ties it to Modell_Fitting_Typ.
    ''' </summary>
    Dim Modell_Fitting_Koeffizienten As Array
    Dim Modell_Fitting_String_Kondensator As String

    ''' <summary>
    ''' Two Doubles that start at 0. They are stored independently of
    ''' Modell_Fitting_String_Kondensator, so changing one does not update the others.
    ''' </summary>
    Dim Modell_Fitting_Kondensator_Er As Double
    Dim Modell_Fitting_Kondensator_a3 As Double
    ''' <summary>
    ''' Kept apart from every x/y array in this class, so storing data here does not affect what the
    ''' plot arrays hold.
    ''' </summary>
    Dim Modell_Orginal_Daten As Array

    ''' <summary>
    ''' Integer that defaults to 0 and is exposed as Modelle_Info_Ebene. No range is enforced.
    ''' </summary>
    Dim Modell_Info_Ebene As Integer

    ''' <summary>
    ''' IBIS arrays, each stored and returned as a plain Array reference. Their shapes and element
    ''' types are set by whoever fills them.
    ''' </summary>
    Dim Modell_IBIS_Power_Clamp As Array
    Dim Modell_IBIS_GND_Clamp As Array
    Dim Modell_IBIS_PullUp As Array
    Dim Modell_IBIS_PullDown As Array

    ''' <summary>
    ''' The up/down arrays for the rising and falling cases are four independent fields. Setting one
    ''' leaves the other three untouched.
    ''' </summary>
    Dim Modell_IBIS_Rising_Waveform_down As Array
    Dim Modell_IBIS_Rising_Waveform_up As Array

    Dim Modell_IBIS_Faling_Waveform_down As Array
    Dim Modell_IBIS_Faling_Waveform_up As Array
    Dim Modell_IBIS_KPU As Array
    Dim Modell_IBIS_KPD As Array

    ''' <summary>
    ''' The core dimensions are plain Doubles with no unit attached. Nothing checks that the outer
    ''' radius exceeds the inner one or that the length is positive.
    ''' </summary>
    Dim s_Modell_Kern_Radius_aussen As Double
    Dim s_Modell_Kern_Radius_innen As Double
    Dim s_Modell_Kern_Laenge As Double
    Dim s_Modell_Kern_Wire_Anzahl As Integer
    ''' <summary>
    ''' Every property below is a direct pass-through to one field, so reading a property right
    ''' after setting it returns the same value.
    ''' </summary>
    Public Property Info_welcher_Algo As String
        Set(value As String)
            s_Info_welcher_Algo = value
        End Set
        Get
            Return s_Info_welcher_Algo
        End Get
    End Property

    Public Property Modell_Kern_Radius_aussen As Double
        Set(value As Double)
            s_Modell_Kern_Radius_aussen = value
        End Set
        Get
            Return s_Modell_Kern_Radius_aussen
        End Get
    End Property
    Public Property Modell_Kern_Laenge As Double
        Set(value As Double)
            s_Modell_Kern_Laenge = value
        End Set
        Get
            Return s_Modell_Kern_Laenge
        End Get
    End Property
    Public Property Modell_Kern_Radius_innen As Double
        Set(value As Double)
            s_Modell_Kern_Radius_innen = value
        End Set
        Get
            Return s_Modell_Kern_Radius_innen
        End Get
    End Property

    ''' <summary>
    ''' Stored as Integer, so callers must round or convert fractional counts before assigning them.
    ''' </summary>
    Public Property Modell_Kern_Wire_Anzahl As Integer
        Set(value As Integer)
            s_Modell_Kern_Wire_Anzahl = value
        End Set
        Get
            Return s_Modell_Kern_Wire_Anzahl
        End Get
    End Property

    Public Property y_min_data_Node_MAG_LOG As Double
        Set(value As Double)
            sy_min_data_Node_MAG_LOG = value
        End Set
        Get
            Return sy_min_data_Node_MAG_LOG
        End Get
    End Property

    Public Property y_min_data_Node_Phase As Double
        Set(value As Double)
            sy_min_data_Node_Phase = value
        End Set
        Get
            Return sy_min_data_Node_Phase
        End Get
    End Property
    Public Property y_min_data_Node_MAG_LIN As Double
        Set(value As Double)
            sy_min_data_Node_MAG_LIN = value
        End Set
        Get
            Return sy_min_data_Node_MAG_LIN
        End Get
    End Property

    Public Property y_min_data_Node_RE As Double
        Set(value As Double)
            sy_min_data_Node_RE = value
        End Set
        Get
            Return sy_min_data_Node_RE
        End Get
    End Property
    Public Property y_min_data_Node_IM As Double
        Set(value As Double)
            sy_min_data_Node_IM = value
        End Set
        Get
            Return sy_min_data_Node_IM
        End Get
    End Property
    Public Property y_max_data_Node_MAG_LOG As Double
        Set(value As Double)
            sy_max_data_Node_MAG_LOG = value
        End Set
        Get
            Return sy_max_data_Node_MAG_LOG
        End Get
    End Property

    Public Property y_max_data_Node_Phase As Double
        Set(value As Double)
            sy_max_data_Node_Phase = value
        End Set
        Get
            Return sy_max_data_Node_Phase
        End Get
    End Property
    Public Property y_max_data_Node_MAG_LIN As Double
        Set(value As Double)
            sy_max_data_Node_MAG_LIN = value
        End Set
        Get
            Return sy_max_data_Node_MAG_LIN
        End Get
    End Property

    Public Property y_max_data_Node_RE As Double
        Set(value As Double)
            sy_max_data_Node_RE = value
        End Set
        Get
            Return sy_max_data_Node_RE
        End Get
    End Property

    Public Property y_max_data_Node_IM As Double
        Set(value As Double)
            sy_max_data_Node_IM = value
        End Set
        Get
            Return sy_max_data_Node_IM
        End Get
    End Property

    ''' <summary>
    ''' Arrays are reference types, so the getter hands out the same instance the setter received.
    ''' Editing its elements changes the node's data, and the node sees later edits made by whoever
    ''' assigned it.
    ''' </summary>
    Public Property x_data_Node As Array
        Set(value As Array)
            sx_data_Node = value
        End Set
        Get
            Return sx_data_Node
        End Get
    End Property

    Public Property y_data_Node_RE As Array
        Set(value As Array)
            sy_data_Node_RE = value
        End Set
        Get
            Return sy_data_Node_RE
        End Get
    End Property
    Public Property y_data_Node_IM As Array
        Set(value As Array)
            sy_data_Node_IM = value
        End Set
        Get
            Return sy_data_Node_IM
        End Get
    End Property

    Public Property y_data_Node_MAG_Lin As Array
        Set(value As Array)
            sy_data_Node_MAG_Lin = value
        End Set
        Get
            Return sy_data_Node_MAG_Lin
        End Get
    End Property

    Public Property y_data_Node_MAG_LOG As Array
        Set(value As Array)
            sy_data_Node_MAG_LOG = value
        End Set
        Get
            Return sy_data_Node_MAG_LOG
        End Get
    End Property

    Public Property y_data_Node_Phase As Array
        Set(value As Array)
            sy_data_Node_Phase = value
        End Set
        Get
            Return sy_data_Node_Phase
        End Get
    End Property

    Public Property Daten_SI_Einheit_Frequenz As String
        Set(value As String)
            S_Par_Daten_SI_Einheit_Frequenz = value
        End Set
        Get
            Return S_Par_Daten_SI_Einheit_Frequenz
        End Get
    End Property
    ''' <summary>
    ''' Note the type mismatch with Daten_SI_Einheit_Frequenz, which is a String. Assigning text
    ''' here would require a conversion and fail if the text is not numeric.
    ''' </summary>
    Public Property Daten_SI_Einheit_Impedanz As Double
        Set(value As Double)
            S_Par_Daten_SI_Einheit_Impedanz = value
        End Set
        Get
            Return S_Par_Daten_SI_Einheit_Impedanz
        End Get
    End Property
    Public Property Knoten_Menue_Anzeige As String
        Set(value As String)
            S_Par_Knoten_Menue_Anzeige = value
        End Set
        Get
            Return S_Par_Knoten_Menue_Anzeige
        End Get
    End Property

    Public Property Info_Text_Node As Array
        Set(value As Array)
            sInfo_Text_Node = value
        End Set
        Get
            Return sInfo_Text_Node
        End Get
    End Property

    ''' <summary>
    ''' Pass-through to sKnoten_ID_Nummer. It is unrelated to the Name or Tag members inherited from
    ''' TreeNode.
    ''' </summary>
    Public Property Knoten_ID_Nummer As Integer
        Set(value As Integer)
            sKnoten_ID_Nummer = value
        End Set
        Get
            Return sKnoten_ID_Nummer
        End Get
    End Property
    Public Property Modelle_IBIS_KPU As Array
        Set(value As Array)
            Modell_IBIS_KPU = value
        End Set
        Get
            Return Modell_IBIS_KPU
        End Get
    End Property
    Public Property Modelle_IBIS_KPD As Array
        Set(value As Array)
            Modell_IBIS_KPD = value
        End Set
        Get
            Return Modell_IBIS_KPD
        End Get
    End Property
    Public Property Modelle_IBIS_Rising_Waveform_down As Array
        Set(value As Array)
            Modell_IBIS_Rising_Waveform_down = value
        End Set
        Get
            Return Modell_IBIS_Rising_Waveform_down
        End Get
    End Property

    Public Property Modelle_IBIS_Rising_Waveform_up As Array
        Set(value As Array)
            Modell_IBIS_Rising_Waveform_up = value
        End Set
        Get
            Return Modell_IBIS_Rising_Waveform_up
        End Get
    End Property
    Public Property Modelle_IBIS_Faling_Waveform_down As Array
        Set(value As Array)
            Modell_IBIS_Faling_Waveform_down = value
        End Set
        Get
            Return Modell_IBIS_Faling_Waveform_down
        End Get
    End Property
    Public Property Modelle_IBIS_Faling_Waveform_up As Array
        Set(value As Array)
            Modell_IBIS_Faling_Waveform_up = value
        End Set
        Get
            Return Modell_IBIS_Faling_Waveform_up
        End Get
    End Property

    Public Property Modelle_IBIS_PullDown As Array
        Set(value As Array)
            Modell_IBIS_PullDown = value
        End Set
        Get
            Return Modell_IBIS_PullDown
        End Get
    End Property
    Public Property Modelle_IBIS_PullUp As Array
        Set(value As Array)
            Modell_IBIS_PullUp = value
        End Set
        Get
            Return Modell_IBIS_PullUp
        End Get
    End Property
    Public Property Modelle_IBIS_GND_Clamp As Array
        Set(value As Array)
            Modell_IBIS_GND_Clamp = value
        End Set
        Get
            Return Modell_IBIS_GND_Clamp
        End Get
    End Property
    Public Property Modelle_IBIS_Power_Clamp As Array
        Set(value As Array)
            Modell_IBIS_Power_Clamp = value
        End Set
        Get
            Return Modell_IBIS_Power_Clamp
        End Get
    End Property

    ''' <summary>
    ''' No bounds check is made, so negative values are stored as given.
    ''' </summary>
    Public Property Modelle_Info_Ebene As Integer
        Set(value As Integer)
            Modell_Info_Ebene = value
        End Set
        Get
            Return Modell_Info_Ebene
        End Get
    End Property

    ''' <summary>
    ''' The Orginal spelling is part of the public name, so callers must use it exactly as written.
    ''' </summary>
    Public Property Modelle_Orginal_Daten As Array
        Set(value As Array)
            Modell_Orginal_Daten = value
        End Set
        Get
            Return Modell_Orginal_Daten
        End Get
    End Property

    Public Property Modelle_Fitting_Kondensator_Er As Double
        Set(value As Double)
            Modell_Fitting_Kondensator_Er = value
        End Set
        Get
            Return Modell_Fitting_Kondensator_Er
        End Get
    End Property
    Public Property Modelle_Fitting_Kondensator_a3 As Double
        Set(value As Double)
            Modell_Fitting_Kondensator_a3 = value
        End Set
        Get
            Return Modell_Fitting_Kondensator_a3
        End Get
    End Property

    Public Property Modelle_Fitting_String_Kondensator As String
        Set(value As String)
            Modell_Fitting_String_Kondensator = value
        End Set
        Get
            Return Modell_Fitting_String_Kondensator
        End Get
    End Property

    Public Property Modelle_Fitting_Koeffizienten As Array
        Set(value As Array)
            Modell_Fitting_Koeffizienten = value
        End Set
        Get
            Return Modell_Fitting_Koeffizienten
        End Get
    End Property

    Public Property Modelle_Fitting_Typ As String
        Set(value As String)
            Modell_Fitting_Typ = value
        End Set
        Get
            Return Modell_Fitting_Typ
        End Get
    End Property
    Public Property Modelle_Daten_Name As String
        Set(value As String)
            Modell_Daten_Name = value
        End Set
        Get
            Return Modell_Daten_Name
        End Get
    End Property
    Public Property Modelle_Daten_Typ As String
        Set(value As String)
            Modell_Daten_Typ = value
        End Set
        Get
            Return Modell_Daten_Typ
        End Get
    End Property

    Public Property Modelle_x_data_Node As Array
        Set(value As Array)
            Modell_x_data_Node = value
        End Set
        Get
            Return Modell_x_data_Node
        End Get
    End Property
    Public Property Modelle_y1_data_Node As Array
        Set(value As Array)
            Modell_y1_data_Node = value
        End Set
        Get
            Return Modell_y1_data_Node
        End Get
    End Property
    Public Property Modelle_y2_data_Node As Array
        Set(value As Array)
            Modell_y2_data_Node = value
        End Set
        Get
            Return Modell_y2_data_Node
        End Get
    End Property
    ''' <summary>
    ''' The y1/y2 bounds are paired with Modelle_y1_data_Node and Modelle_y2_data_Node, not with the
    ''' five y arrays that share x_data_Node.
    ''' </summary>
    Public Property y1_min_data_Node As Double
        Set(value As Double)
            sy1_min_data_Node = value
        End Set
        Get
            Return sy1_min_data_Node
        End Get
    End Property
    Public Property y2_min_data_Node As Double
        Set(value As Double)
            sy2_min_data_Node = value
        End Set
        Get
            Return sy2_min_data_Node
        End Get
    End Property
    Public Property y1_max_data_Node As Double
        Set(value As Double)
            sy1_max_data_Node = value
        End Set
        Get
            Return sy1_max_data_Node
        End Get
    End Property
    Public Property y2_max_data_Node As Double
        Set(value As Double)
            sy2_max_data_Node = value
        End Set
        Get
            Return sy2_max_data_Node
        End Get
    End Property

    ''' <summary>
    ''' Returns the same ArrayList instance that was stored. Adding or removing lines through the
    ''' returned reference changes the node's list directly.
    ''' </summary>
    Public Property Modelle_data_Node_Kopfzeilen As System.Collections.ArrayList
        Set(value As System.Collections.ArrayList)
            Modell_data_Node_Kopfzeilen = value
        End Set
        Get
            Return Modell_data_Node_Kopfzeilen
        End Get
    End Property

    Public Property Modelle_data_Node_Datenzeilen As System.Collections.ArrayList
        Set(value As System.Collections.ArrayList)
            Modell_data_Node_Datenzeilen = value
        End Set
        Get
            Return Modell_data_Node_Datenzeilen
        End Get
    End Property
    ''' <summary>
    ''' The three drawing integers are returned exactly as stored. Any mapping to a pen width or
    ''' dash style happens in the code that draws with them.
    ''' </summary>
    Public Property Modelle_data_Node_Strich_Dicke As Integer
        Set(value As Integer)
            Modell_Strich_Dicke_data_Node = value
        End Set
        Get
            Return Modell_Strich_Dicke_data_Node
        End Get
    End Property
    Public Property Modelle_data_Node_Strich_Art As Integer
        Set(value As Integer)
            Modell_Strich_Art_data_Node = value
        End Set
        Get
            Return Modell_Strich_Art_data_Node
        End Get
    End Property
    ''' <summary>
    ''' Backed by Modell_Farbe_data_Node. The property names the colour last, while the field names
    ''' it first, which matters when searching the code for either name.
    ''' </summary>
    Public Property Modelle_data_Node_Strich_Farbe As Integer
        Set(value As Integer)
            Modell_Farbe_data_Node = value
        End Set
        Get
            Return Modell_Farbe_data_Node
        End Get
    End Property
End Class
