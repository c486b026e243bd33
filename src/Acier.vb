''' <summary>
''' Holds the steel settings of a calculation: partial factors, grade, class-dependent ductility
''' values, two ratio settings with override flags, layout choices and a set of fixed lookup tables.
''' εuk and k are backed by private fields that only Initialisation fills from classe. So classe
''' must be set and Initialisation called before they are read, and again after loading from XML,
''' because XmlSerializer writes only public read/write members. The lookup tables come from their
''' initializers and are excluded from XML, while the Boolean lists Ha_Lg, Ha_Tr and TS are
''' serialized.
''' </summary>
<Serializable()>
Public Class Acier

    ''' <summary>
    ''' Backing fields for k and εuk; they stay 0 on a new object until Initialisation runs with a
    ''' classe of 1, 2 or 3.
    ''' </summary>
    Private x_k As Double, x_εuk As Double
    Public Property γsd As Double = 1.15 '1.15=EQU 1.4=XP
    Public Property γsa As Double = 1
    Public ReadOnly Property εuk() As Double
        Get
            Return x_εuk
        End Get
    End Property
    Public Property fyk As Integer
    Public ReadOnly Property k() As Double
        Get
            Return x_k
        End Get
    End Property
    Public Property classe As Integer
    ''' <summary>
    ''' A readonly field, so XmlSerializer does not write it; its value comes from the initializer.
    ''' </summary>
    Public ReadOnly Es As Integer = 200000

    Public Property n_Cont As Double = 15
    Public Property n_Forcer_Cont As Boolean = True 'False -> calcul automatique du Cont. True-> forcé

    Public Property n_Fl As Double = 15
    Public Property n_Forcer_Fl As Boolean = True 'False -> calcul automatique du Cont. True-> forcé

    Public Property angl_Arma As Integer = 135
    Public Property Position_Arma As Integer = 1 '1->XI dalles, 2->XI Cont, 3->Sxi cont

    Public Property HA_Lg_Max As Double = 12

    Public Property Position_Portefeuille As Boolean = True ' False->En haut, True->En Bas

    ''' <summary>
    ''' Both start empty; nothing in this class sizes them or ties their length to the tables below.
    ''' </summary>
    Public Property Ha_Lg As New List(Of Boolean)
    Public Property Ha_Tr As New List(Of Boolean)

    ''' <summary>
    ''' Ø_Norm, dmL, dmT and dmC are parallel ten-entry lists read with one index, e.g. index 3
    ''' gives 0.012, 0.125, 0.063 and 0.2. XmlIgnore stops XmlSerializer from calling Add on these
    ''' prefilled get-only lists during load, which would append stored entries after the
    ''' initializer's ones.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Ø_Norm As New List(Of Double) From {0.006, 0.008, 0.01, 0.012, 0.014, 0.016, 0.02, 0.025, 0.032, 0.04}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property dmL As New List(Of Double) From {0.063, 0.08, 0.1, 0.125, 0.16, 0.16, 0.2, 0.25, 0.32, 0.4}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property dmT As New List(Of Double) From {0.032, 0.04, 0.05, 0.063, 0.08, 0.08, 0.1, 0.125, 0.16, 0.2}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property dmC As New List(Of Double) From {0.1, 0.125, 0.16, 0.2, 0.2, 0.25, 0.32, 0.4, 0.5, 0.5}
    ''' <summary>
    ''' dmR has 22 entries and does not line up with Ø_Norm by index.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property dmR As New List(Of Double) From {0.016, 0.02, 0.025, 0.03, 0.032, 0.04, 0.05, 0.063, 0.07, 0.08, 0.1, 0.125, 0.15, 0.16, 0.2, 0.25, 0.3, 0.32, 0.4, 0.5, 0.63, 0.8}
    ''' <summary>
    ''' Its 13 entries follow the same index as the 13-entry tables below, one per name in nomTS.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property dmTS As New List(Of Double) From {0.06, 0.07, 0.07, 0.07, 0.07, 0.08, 0.09, 0.07, 0.07, 0.07, 0.07, 0.08, 0.09}

    ''' <summary>
    ''' Starts empty and is serialized; its length is not tied to nomTS here.
    ''' </summary>
    Public Property TS As New List(Of Boolean)

    ''' <summary>
    ''' This list and the ones down to Long_TS are 13 long and read with one index, e.g. index 5
    ''' gives nomTS "ST 50", Ølong 0.008, Esp_Long 0.1, As_long 0.000503 and nbre_fils_N 24. A new
    ''' row must be added at the same position in every list of the group.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Ølong As New List(Of Double) From {0.0055, 0.006, 0.007, 0.006, 0.007, 0.008, 0.009, 0.006, 0.007, 0.007, 0.007, 0.008, 0.009}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Esp_Long As New List(Of Double) From {0.2, 0.15, 0.15, 0.1, 0.1, 0.1, 0.1, 0.2, 0.15, 0.15, 0.1, 0.1, 0.1}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property As_long As New List(Of Double) From {0.000119, 0.000189, 0.000257, 0.000283, 0.000385, 0.000503, 0.000636, 0.000142, 0.000257, 0.000257, 0.000385, 0.000503, 0.000636}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property As_trans As New List(Of Double) From {0.000119, 0.000128, 0.000128, 0.000128, 0.000128, 0.000168, 0.000252, 0.000142, 0.000257, 0.000257, 0.000385, 0.000503, 0.000636}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Esp_trans As New List(Of Double) From {0.2, 0.3, 0.3, 0.3, 0.3, 0.3, 0.2, 0.2, 0.15, 0.15, 0.1, 0.1, 0.1}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Øtrans As New List(Of Double) From {0.0055, 0.007, 0.007, 0.007, 0.007, 0.008, 0.008, 0.006, 0.007, 0.007, 0.007, 0.008, 0.009}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property nbre_fils_N As New List(Of Integer) From {12, 16, 16, 24, 24, 24, 24, 12, 16, 16, 24, 24, 24}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property nbre_fils_ntrans As New List(Of Integer) From {24, 20, 20, 20, 20, 20, 30, 20, 40, 20, 60, 60, 60}

    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property nomTS As New List(Of String) From {"ST 10", "ST 20", "ST 25", "ST 30", "ST 35", "ST 50", "ST 60", "ST 15C", "ST 25C", "ST 25CS", "ST 40C", "ST 50C", "ST 65C"}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Poids_TS As New List(Of Double) From {1.87, 2.487, 3.02, 3.226, 4.026, 5.267, 6.986, 2.22, 4.026, 4.026, 6.04, 7.9, 9.98}
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Larg_TS As New List(Of Double) From {2.4, 2.4, 2.4, 2.4, 2.4, 2.4, 2.4, 2.4, 2.4, 2.4, 2.4, 2.4, 2.4}
    ''' <summary>
    ''' Every Larg_TS entry is 2.4; only the length varies, e.g. 3 for "ST 25CS" at index 9.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property Long_TS As New List(Of Double) From {4.8, 6, 6, 6, 6, 6, 6, 4, 6, 3, 6, 6, 6}

    ''' <summary>
    ''' Maps classe to εuk and k: 1 gives 2.5 and 1.05, 2 gives 5 and 1.08, 3 gives 7.5 and 1.15.
    ''' Any other classe matches no case and leaves both at their previous values. Run it after each
    ''' change of classe.
    ''' </summary>
    Public Sub Initialisation()
        Select Case classe
            Case 1
                x_εuk = 2.5
                x_k = 1.05
            Case 2
                x_εuk = 5
                x_k = 1.08
            Case 3
                x_εuk = 7.5
                x_k = 1.15
        End Select
    End Sub

End Class
