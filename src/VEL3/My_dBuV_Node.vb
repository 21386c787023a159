''' <summary>
''' Holds one entry's plotted data inside a Windows Forms tree, so the node can be placed in a
''' TreeView and carry its data with it. The node stores an x array and up to four y arrays, a min
''' and max value for each y series, and a min and max for x. It also keeps integer style values per
''' series, a settings array, and raw file data with info strings. Every member is a plain property
''' over a private field, with no validation and no computation. Values are never derived from one
''' another, so whoever fills the node must keep the arrays, limits and styles consistent.
''' </summary>
Public Class My_dBuV_Node
    Inherits System.Windows.Forms.TreeNode
    ''' <summary>
    ''' Typed as System.Array, so the element type and rank are not fixed here. The field is Nothing
    ''' until assigned, and nothing checks that its length matches the y arrays.
    ''' </summary>
    Private sx_data_Node As Array
    Private sy1_data_Node As Array
    Private sy2_data_Node As Array
    ''' <summary>
    ''' Unlike the other y2 members, this is a String and is stored independently of sy2_data_Node.
    ''' Changing the array does not update it.
    ''' </summary>
    Private sy2_data_Node_AVG_Phase As String
    Private sy3_data_Node As Array
    Private sy4_data_Node As Array
    ''' <summary>
    ''' The eight limit fields start at 0.0 and are never computed from the y arrays. A node whose
    ''' arrays are set without also setting these keeps reporting 0.0 for both min and max.
    ''' </summary>
    Private sy1_min_data_Node As Double
    Private sy2_min_data_Node As Double
    Private sy3_min_data_Node As Double
    Private sy4_min_data_Node As Double
    Private sy1_max_data_Node As Double
    Private sy2_max_data_Node As Double
    Private sy3_max_data_Node As Double
    Private sy4_max_data_Node As Double
    ''' <summary>
    ''' Like the y limits, these default to 0.0 and have no link to sx_data_Node. They stay valid
    ''' only if the code that sets the x array updates them too.
    ''' </summary>
    Private sx_data_Node_minimaler_Zeitschritt As Double
    Private sx_data_Node_maximaler_Zeitschritt As Double
    ''' <summary>
    ''' Kept separate from the twelve per-series style integers below. Setting it does not change
    ''' any of them.
    ''' </summary>
    Private sStrich_Farbe_dicke_index As Integer
    ''' <summary>
    ''' Each series has three integers, and any Integer value is accepted. Series that are never
    ''' assigned keep 0.
    ''' </summary>
    Private sFarbe_data_Node_y1 As Integer
    Private sStrich_Dicke_data_Node_y1 As Integer
    Private sStrich_Art_data_Node_y1 As Integer
    Private sFarbe_data_Node_y2 As Integer
    Private sStrich_Dicke_data_Node_y2 As Integer
    Private sStrich_Art_data_Node_y2 As Integer
    Private sFarbe_data_Node_y3 As Integer
    Private sStrich_Dicke_data_Node_y3 As Integer
    Private sStrich_Art_data_Node_y3 As Integer
    Private sFarbe_data_Node_y4 As Integer
    Private sStrich_Dicke_data_Node_y4 As Integer
    Private sStrich_Art_data_Node_y4 As Integer
    ''' <summary>
    ''' Another untyped array, stored as given. Its element layout is decided entirely by the code
    ''' that reads and writes it.
    ''' </summary>
    Private sSettings As Array
    ''' <summary>
    ''' One of two free-text strings on the node. Nothing parses or checks it here.
    ''' </summary>
    Private sFFT_info As String
    ''' <summary>
    ''' Stored alongside the processed x and y arrays but independent of them. Replacing one does
    ''' not touch the other.
    ''' </summary>
    Private sDatei_roh_Daten As Array
    Private sDatei_roh_Daten_info As String

    ''' <summary>
    ''' Each property pair maps one to one onto its private field, so reading returns exactly what
    ''' was last written. An unset string returns Nothing.
    ''' </summary>
    Public Property FFT_info() As String
        Get
            Return sFFT_info
        End Get
        Set(ByVal value As String)
            sFFT_info = value
        End Set
    End Property


    ''' <summary>
    ''' Set and read independently of x_data_Node. For example, assigning a new x array leaves this
    ''' at its previous value, or 0.0 if it was never set.
    ''' </summary>
    Public Property x_data_Node_minimaler_Zeitschritt() As Double
        Get
            Return sx_data_Node_minimaler_Zeitschritt
        End Get
        Set(ByVal value As Double)
            sx_data_Node_minimaler_Zeitschritt = value
        End Set
    End Property
    Public Property x_data_Node_maximaler_Zeitschritt() As Double
        Get
            Return sx_data_Node_maximaler_Zeitschritt
        End Get
        Set(ByVal value As Double)
            sx_data_Node_maximaler_Zeitschritt = value
        End Set
    End Property
    Public Property Datei_roh_Daten_info() As String
        Get
            Return sDatei_roh_Daten_info
        End Get
        Set(ByVal value As String)
            sDatei_roh_Daten_info = value
        End Set
    End Property
    ''' <summary>
    ''' Array is a reference type, so the getter hands back the stored array itself. A caller that
    ''' changes an element through the returned reference changes the node's data as well.
    ''' </summary>
    Public Property Datei_roh_Daten() As Array
        Get
            Return sDatei_roh_Daten
        End Get
        Set(ByVal value As Array)
            sDatei_roh_Daten = value
        End Set
    End Property
    Public Property Settings() As Array
        Get
            Return sSettings
        End Get
        Set(ByVal value As Array)
            sSettings = value
        End Set
    End Property
    ''' <summary>
    ''' Accepts any Integer with no range check. Code that uses it as an index must check the bounds
    ''' itself.
    ''' </summary>
    Public Property Strich_Farbe_dicke_index() As Integer
        Get
            Return sStrich_Farbe_dicke_index
        End Get
        Set(ByVal value As Integer)
            sStrich_Farbe_dicke_index = value
        End Set
    End Property
    Public Property Strich_Dicke_data_Node_y1() As Integer
        Get
            Return sStrich_Dicke_data_Node_y1
        End Get
        Set(ByVal value As Integer)
            sStrich_Dicke_data_Node_y1 = value
        End Set
    End Property
    Public Property Strich_Art_data_Node_y1() As Integer
        Get
            Return sStrich_Art_data_Node_y1
        End Get
        Set(ByVal value As Integer)
            sStrich_Art_data_Node_y1 = value
        End Set
    End Property
    Public Property Farbe_data_Node_y1() As Integer
        Get
            Return sFarbe_data_Node_y1
        End Get
        Set(ByVal value As Integer)
            sFarbe_data_Node_y1 = value
        End Set
    End Property

    Public Property Strich_Dicke_data_Node_y2() As Integer
        Get
            Return sStrich_Dicke_data_Node_y2
        End Get
        Set(ByVal value As Integer)
            sStrich_Dicke_data_Node_y2 = value
        End Set
    End Property
    Public Property Strich_Art_data_Node_y2() As Integer
        Get
            Return sStrich_Art_data_Node_y2
        End Get
        Set(ByVal value As Integer)
            sStrich_Art_data_Node_y2 = value
        End Set
    End Property
    Public Property Farbe_data_Node_y2() As Integer
        Get
            Return sFarbe_data_Node_y2
        End Get
        Set(ByVal value As Integer)
            sFarbe_data_Node_y2 = value
        End Set
    End Property
    Public Property Strich_Dicke_data_Node_y3() As Integer
        Get
            Return sStrich_Dicke_data_Node_y3
        End Get
        Set(ByVal value As Integer)
            sStrich_Dicke_data_Node_y3 = value
        End Set
    End Property
    Public Property Strich_Art_data_Node_y3() As Integer
        Get
            Return sStrich_Art_data_Node_y3
        End Get
        Set(ByVal value As Integer)
            sStrich_Art_data_Node_y3 = value
        End Set
    End Property
    Public Property Farbe_data_Node_y3() As Integer
        Get
            Return sFarbe_data_Node_y3
        End Get
        Set(ByVal value As Integer)
            sFarbe_data_Node_y3 = value
        End Set
    End Property
    Public Property Strich_Dicke_data_Node_y4() As Integer
        Get
            Return sStrich_Dicke_data_Node_y4
        End Get
        Set(ByVal value As Integer)
            sStrich_Dicke_data_Node_y4 = value
        End Set
    End Property
    Public Property Strich_Art_data_Node_y4() As Integer
        Get
            Return sStrich_Art_data_Node_y4
        End Get
        Set(ByVal value As Integer)
            sStrich_Art_data_Node_y4 = value
        End Set
    End Property
    Public Property Farbe_data_Node_y4() As Integer
        Get
            Return sFarbe_data_Node_y4
        End Get
        Set(ByVal value As Integer)
            sFarbe_data_Node_y4 = value
        End Set
    End Property

    ''' <summary>
    ''' Each limit property only stores a Double. Setting a min above the matching max is not
    ''' rejected.
    ''' </summary>
    Public Property y1_min_data_Node() As Double
        Get
            Return sy1_min_data_Node
        End Get
        Set(ByVal value As Double)
            sy1_min_data_Node = value
        End Set
    End Property

    Public Property y2_min_data_Node() As Double
        Get
            Return sy2_min_data_Node
        End Get
        Set(ByVal value As Double)
            sy2_min_data_Node = value
        End Set
    End Property

    Public Property y3_min_data_Node() As Double
        Get
            Return sy3_min_data_Node
        End Get
        Set(ByVal value As Double)
            sy3_min_data_Node = value
        End Set
    End Property

    Public Property y4_min_data_Node() As Double
        Get
            Return sy4_min_data_Node
        End Get
        Set(ByVal value As Double)
            sy4_min_data_Node = value
        End Set
    End Property

    ''' <summary>
    ''' The max setters mirror the min setters. No ordering between the min and max of a series is
    ''' enforced.
    ''' </summary>
    Public Property y1_max_data_Node() As Double
        Get
            Return sy1_max_data_Node
        End Get
        Set(ByVal value As Double)
            sy1_max_data_Node = value
        End Set
    End Property
    Public Property y2_max_data_Node() As Double
        Get
            Return sy2_max_data_Node
        End Get
        Set(ByVal value As Double)
            sy2_max_data_Node = value
        End Set
    End Property
    Public Property y3_max_data_Node() As Double
        Get
            Return sy3_max_data_Node
        End Get
        Set(ByVal value As Double)
            sy3_max_data_Node = value
        End Set
    End Property
    Public Property y4_max_data_Node() As Double
        Get
            Return sy4_max_data_Node
        End Get
        Set(ByVal value As Double)
            sy4_max_data_Node = value
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps the caller's reference rather than a copy. Later changes the caller makes
    ''' to that array are visible through this node.
    ''' </summary>
    Public Property x_data_Node() As Array
        Get
            Return sx_data_Node
        End Get
        Set(ByVal value As Array)
            sx_data_Node = value
        End Set
    End Property
    Public Property y1_data_Node() As Array
        Get
            Return sy1_data_Node
        End Get
        Set(ByVal value As Array)
            sy1_data_Node = value
        End Set
    End Property
    ''' <summary>
    ''' Read and written as text, with no tie to the contents of y2_data_Node.
    ''' </summary>
    Public Property y2_data_Node_AVG_Phase() As String
        Get
            Return sy2_data_Node_AVG_Phase
        End Get
        Set(ByVal value As String)
            sy2_data_Node_AVG_Phase = value
        End Set
    End Property
    Public Property y2_data_Node() As Array
        Get
            Return sy2_data_Node
        End Get
        Set(ByVal value As Array)
            sy2_data_Node = value
        End Set
    End Property
    Public Property y3_data_Node() As Array
        Get
            Return sy3_data_Node
        End Get
        Set(ByVal value As Array)
            sy3_data_Node = value
        End Set
    End Property
    ''' <summary>
    ''' As with the other three series, an unset y4 array returns Nothing. Readers must handle a
    ''' node that carries fewer than four series.
    ''' </summary>
    Public Property y4_data_Node() As Array
        Get
            Return sy4_data_Node
        End Get
        Set(ByVal value As Array)
            sy4_data_Node = value
        End Set
    End Property
End Class
