''' <summary>
''' A TreeNode that carries one data set for display in a TreeView. It holds an x array, five y
''' arrays, a minimum and maximum for each y series, two ArrayLists of lines, drawing integers and
''' several descriptive strings. Every member is a plain property over a private field, with no
''' logic, checks or change events, so the node keeps whatever its callers store. Nothing is
''' computed here: outside code fills the arrays and the limits separately, and setting one never
''' updates another. Reference fields start as Nothing and numeric ones as zero, so data must be
''' assigned before it is read.
''' </summary>
Public Class My_S_Parameter_Node
    Inherits TreeNode

    ''' <summary>
    ''' These are stored as untyped Array, so element type and rank are not enforced. A getter hands
    ''' back the same array object, so writing into the returned array changes the node's data
    ''' without going through a setter.
    ''' </summary>
    Private sx_data_Node As Array
    Private sy_data_Node_MAG_LOG As Array
    Private sy_data_Node_Phase As Array
    Private sy_data_Node_MAG_Lin As Array
    Private sy_data_Node_RE As Array
    Private sy_data_Node_IM As Array

    ''' <summary>
    ''' Dim at class level makes these fields Private. They start at 0.0 and this class never
    ''' derives them from the y arrays, so they stay zero until a caller sets them, even after new
    ''' arrays are assigned.
    ''' </summary>
    Dim sy_min_data_Node_MAG_LOG As Double
    Dim sy_min_data_Node_Phase As Double
    Dim sy_min_data_Node_MAG_LIN As Double
    Dim sy_min_data_Node_RE As Double
    Dim sy_min_data_Node_IM As Double

    ''' <summary>
    ''' These are the upper counterparts of the fields above. Nothing here keeps a maximum at or
    ''' above its minimum, so code that scales an axis from them cannot rely on that order.
    ''' </summary>
    Dim sy_max_data_Node_MAG_LOG As Double
    Dim sy_max_data_Node_Phase As Double
    Dim sy_max_data_Node_MAG_LIN As Double
    Dim sy_max_data_Node_RE As Double
    Dim sy_max_data_Node_IM As Double
    ''' <summary>
    ''' Like the other arrays, this is Nothing until it is assigned through Info_Text_Node.
    ''' </summary>
    Private sInfo_Text_Node As Array

    ''' <summary>
    ''' Both lists are Nothing until a caller assigns them. The properties pass the same ArrayList
    ''' instance in and out, so adding to a list from outside alters what this node holds.
    ''' </summary>
    Private s_data_Node_Kopfzeilen As ArrayList
    Private s_data_Node_Datenzeilen As ArrayList

    ''' <summary>
    ''' These are plain integers with no range check, and each is 0 if never set.
    ''' </summary>
    Private Farbe_data_Node As Integer
    Private Strich_Dicke_data_Node As Integer
    Private Strich_Art_data_Node As Integer

    ''' <summary>
    ''' The string fields hold Nothing until they are set, so calling a String method on one before
    ''' assignment throws a NullReferenceException.
    ''' </summary>
    Private S_Par_Daten_Typ As String
    Private S_Par_Knoten_Menue_Anzeige As String

    ''' <summary>
    ''' This is kept apart from S_param_data_Node_Strich_Farbe and S_param_data_Node_Strich_Dicke,
    ''' and setting one of them does not change the others.
    ''' </summary>
    Private sStrich_Farbe_dicke_index As Integer
    Private sKnoten_ID_Nummer As Integer

    ''' <summary>
    ''' The frequency unit is kept as a String while the impedance one is a Double, so the two are
    ''' set and read with different types.
    ''' </summary>
    Private S_Par_Daten_SI_Einheit_Frequenz As String
    Private S_Par_Daten_SI_Einheit_Impedanz As Double

    Private S_Par_Simulation_Setting As String
    Public Property Simulation_Setting As String
        Get
            Return S_Par_Simulation_Setting
        End Get
        Set(value As String)
            S_Par_Simulation_Setting = value
        End Set
    End Property
    Public Property Daten_SI_Einheit_Frequenz As String
        Get
            Return S_Par_Daten_SI_Einheit_Frequenz
        End Get
        Set(value As String)
            S_Par_Daten_SI_Einheit_Frequenz = value
        End Set
    End Property

    Public Property Daten_SI_Einheit_Impedanz As Double
        Get
            Return S_Par_Daten_SI_Einheit_Impedanz
        End Get
        Set(value As Double)
            S_Par_Daten_SI_Einheit_Impedanz = value
        End Set
    End Property


    Public Property Knoten_Menue_Anzeige As String
        Get
            Return S_Par_Knoten_Menue_Anzeige
        End Get
        Set(value As String)
            S_Par_Knoten_Menue_Anzeige = value
        End Set
    End Property
    Public Property Info_Text_Node As Array
        Get
            Return sInfo_Text_Node
        End Get
        Set(value As Array)
            sInfo_Text_Node = value
        End Set
    End Property
    ''' <summary>
    ''' This number is separate from TreeNode's own Index and Name, and nothing here keeps it unique
    ''' among nodes.
    ''' </summary>
    Public Property Knoten_ID_Nummer As Integer
        Get
            Return sKnoten_ID_Nummer
        End Get
        Set(value As Integer)
            sKnoten_ID_Nummer = value
        End Set
    End Property
    Public Property Strich_Farbe_dicke_index As Integer
        Get
            Return sStrich_Farbe_dicke_index
        End Get
        Set(value As Integer)
            sStrich_Farbe_dicke_index = value
        End Set
    End Property
    Public Property S_param_Daten_Typ As String
        Get
            Return S_Par_Daten_Typ
        End Get
        Set(value As String)
            S_Par_Daten_Typ = value
        End Set
    End Property
    Public Property S_param_data_Node_Strich_Farbe As Integer
        Get
            Return Farbe_data_Node
        End Get
        Set(value As Integer)
            Farbe_data_Node = value
        End Set
    End Property

    Public Property y_min_data_Node_MAG_LOG As Double
        Get
            Return sy_min_data_Node_MAG_LOG
        End Get
        Set(value As Double)
            sy_min_data_Node_MAG_LOG = value
        End Set
    End Property

    Public Property y_min_data_Node_Phase As Double
        Get
            Return sy_min_data_Node_Phase
        End Get
        Set(value As Double)
            sy_min_data_Node_Phase = value
        End Set
    End Property

    Public Property y_min_data_Node_MAG_LIN As Double
        Get
            Return sy_min_data_Node_MAG_LIN
        End Get
        Set(value As Double)
            sy_min_data_Node_MAG_LIN = value
        End Set
    End Property

    Public Property y_min_data_Node_RE As Double
        Get
            Return sy_min_data_Node_RE
        End Get
        Set(value As Double)
            sy_min_data_Node_RE = value
        End Set
    End Property

    Public Property y_min_data_Node_IM As Double
        Get
            Return sy_min_data_Node_IM
        End Get
        Set(value As Double)
            sy_min_data_Node_IM = value
        End Set
    End Property

    Public Property y_max_data_Node_MAG_LOG As Double
        Get
            Return sy_max_data_Node_MAG_LOG
        End Get
        Set(value As Double)
            sy_max_data_Node_MAG_LOG = value
        End Set
    End Property

    Public Property y_max_data_Node_Phase As Double
        Get
            Return sy_max_data_Node_Phase
        End Get
        Set(value As Double)
            sy_max_data_Node_Phase = value
        End Set
    End Property

    Public Property y_max_data_Node_MAG_LIN As Double
        Get
            Return sy_max_data_Node_MAG_LIN
        End Get
        Set(value As Double)
            sy_max_data_Node_MAG_LIN = value
        End Set
    End Property
    Public Property y_max_data_Node_RE As Double
        Get
            Return sy_max_data_Node_RE
        End Get
        Set(value As Double)
            sy_max_data_Node_RE = value
        End Set
    End Property
    Public Property y_max_data_Node_IM As Double
        Get
            Return sy_max_data_Node_IM
        End Get
        Set(value As Double)
            sy_max_data_Node_IM = value
        End Set
    End Property
    ''' <summary>
    ''' This array holds the x values. The class does not check that any y array has the same
    ''' length, so pairing x and y elements by index relies on callers filling them consistently.
    ''' </summary>
    Public Property x_data_Node As Array
        Get
            Return sx_data_Node
        End Get
        Set(value As Array)
            sx_data_Node = value
        End Set
    End Property
    ''' <summary>
    ''' The real and imaginary arrays are stored independently of the magnitude and phase arrays.
    ''' Assigning one does not recompute or clear the others, so callers must set every form they
    ''' intend to read.
    ''' </summary>
    Public Property y_data_Node_RE As Array
        Get
            Return sy_data_Node_RE
        End Get
        Set(value As Array)
            sy_data_Node_RE = value
        End Set
    End Property
    Public Property y_data_Node_IM As Array
        Get
            Return sy_data_Node_IM
        End Get
        Set(value As Array)
            sy_data_Node_IM = value
        End Set
    End Property
    Public Property y_data_Node_MAG_Lin As Array
        Get
            Return sy_data_Node_MAG_Lin
        End Get
        Set(value As Array)
            sy_data_Node_MAG_Lin = value
        End Set
    End Property
    Public Property y_data_Node_MAG_LOG As Array
        Get
            Return sy_data_Node_MAG_LOG
        End Get
        Set(value As Array)
            sy_data_Node_MAG_LOG = value
        End Set
    End Property
    Public Property y_data_Node_Phase As Array
        Get
            Return sy_data_Node_Phase
        End Get
        Set(value As Array)
            sy_data_Node_Phase = value
        End Set
    End Property
    Public Property S_param_data_Node_Kopfzeilen As ArrayList
        Get
            Return s_data_Node_Kopfzeilen
        End Get
        Set(value As ArrayList)
            s_data_Node_Kopfzeilen = value
        End Set
    End Property
    Public Property S_param_data_Node_Datenzeilen As ArrayList
        Get
            Return s_data_Node_Datenzeilen
        End Get
        Set(value As ArrayList)
            s_data_Node_Datenzeilen = value
        End Set
    End Property
    Public Property S_param_data_Node_Strich_Dicke As Integer
        Get
            Return Strich_Dicke_data_Node
        End Get
        Set(value As Integer)
            Strich_Dicke_data_Node = value
        End Set
    End Property

    ''' <summary>
    ''' Like the colour and thickness properties, this stores the integer exactly as given, with no
    ''' range check and no link to the other drawing values.
    ''' </summary>
    Public Property S_param_data_Node_Strich_Art As Integer
        Get
            Return Strich_Art_data_Node
        End Get
        Set(value As Integer)
            Strich_Art_data_Node = value
        End Set
    End Property



End Class
