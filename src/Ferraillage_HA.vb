Imports System.Math

''' <summary>
''' Classe qui stocke les informations relatives à une barre au moins d'acier
''' </summary>
''' <remarks></remarks>
<Serializable()> Public Class Ferraillage_HA
    ''' <summary>
    ''' Nombre de barres
    ''' </summary>
    ''' <remarks></remarks>
    Public Property nbar As Integer
    ''' <summary>
    ''' Diamètre de la barre
    ''' </summary>
    ''' <remarks></remarks>
    Public Property φHA As Double
    ''' <summary>
    ''' Abscisse de treillis soudé 1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property X1acier As Double
    ''' <summary>
    ''' Abscisse de treillis soudé 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property X1acierLS As Double
    Public Property X2acier As Double
    Public Property X2acierLS As Double
    Public Property L11acier As Double
    Public Property L12acier As Double
    Public Property L13acier As Double
    Public Property φDM1 As Double
    Public Property L21acier As Double
    Public Property L22acier As Double
    Public Property L23acier As Double
    Public Property φDM2 As Double
    Public Property Lacier1 As Double
    Public Property Lacier2 As Double
    Public Property phiProj As Double
    ''' <summary>
    ''' Angle des goujons dans le plan orthogonal à la barre
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Angle As Integer = 120

    ''' <summary>
    ''' Type de goujon, dans le cas d'un barreau ou d'un étrier, sa valeur est égale à 1. sa valeur est égale à 2 lorsqu'il s'agit d'un pont
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Type As Integer
    Public Property EspMax As Double
    Public Property Espmin As Double

    ''' <summary>
    ''' Section d'acier entre plan limite x1 et x2 pour l'ELU fondamental
    ''' </summary>
    ''' <remarks></remarks>
    Public Property S1 As Double
    ''' <summary>
    ''' Section d'acier entre plan x2 et à droite du plan x2 pour l'ELU fondamental
    ''' </summary>
    ''' <remarks></remarks>
    Public Property S2 As Double

    Public Property Scourant As Double

    ''' <summary>
    ''' Rend la section de la barre d'acier
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Aire() As Double
        ' Section of all nbar bars, nbar·π·φ²/4 in the squared unit of φHA. For example, 3 bars of
        ' 12 give 3·π·144/4 ≈ 339.3; nbar = 0 gives 0.
        Return Me.nbar * PI * Me.φHA ^ 2 / 4
    End Function

End Class
''' <summary>
''' Classe qui définit les ferraillages en treillis soudés d'une poutre ou plancher
''' </summary>
''' <remarks></remarks>
<Serializable()> Public Class Ferraillage_TS
    ''' <summary>
    ''' The class is serialized, so renaming or removing an auto-property changes the stored field
    ''' names and can stop saved objects from loading.
    ''' </summary>
    Public Property indTS As Integer = 1
    Public Property X1acier As Double
    Public Property X1acierLS As Double
    Public Property X2acier As Double
    Public Property X2acierLS As Double
    Public Property L11acier As Double 'Longueur 1 de recouvrement
    Public Property L12acier As Double
    Public Property L13acier As Double
    Public Property φDM1 As Double
    Public Property L21acier As Double
    Public Property L22acier As Double
    Public Property L23acier As Double
    Public Property φDM2 As Double
    Public Property Lacier1 As Double
    Public Property Lacier2 As Double
    Public Property L31acier As Double
    Public Property L32acier As Double
    Public Property L33acier As Double
    ''' <summary>
    ''' Starts as an empty list rather than Nothing, so values can be added without creating it
    ''' first.
    ''' </summary>
    Public Property LacierY As New List(Of Double)
    Public Property nbrePanneaux As Integer = 1
    'Longueur de recouvrement sur un panneau de treillis
    Public Property RecouvTr As Double

    'répartition des espacements entre barres (tous attributs utile exclusivement dans l'historique)
    Private _Position As Integer = 1
    ''' <summary>
    ''' Both backing fields start at 1, so a new object already satisfies the setters' lower bound.
    ''' </summary>
    Private _Interval As Integer = 1

    Public Property Intervalle() As Integer
        Get
            Return _Interval
        End Get
        Set(ByVal value As Integer)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur Intervalle n'est pas numérique.")
            ' Zero and negative spacing intervals are rejected with an ArgumentException, so a
            ' stored interval is always at least 1.
            If value < 1 Then Throw New ArgumentException("La valeur Intervalle doit être supérieure ou égale à 1.")
            _Interval = value
        End Set
    End Property
    Public Property Position() As Integer
        Get
            Return _Position
        End Get
        Set(ByVal value As Integer)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur Position n'est pas numérique.")
            ' Same rule as Intervalle: the position must be 1 or more.
            If value < 1 Then Throw New ArgumentException("La valeur Position doit être supérieure ou égale à 1.")
            _Position = value
        End Set
    End Property
End Class
''' <summary>
''' Stocke les informations relatives aux résistances tranchants par les armatures d'âme
''' </summary>
''' <remarks></remarks>
<Serializable()> Public Class Ferraillage_HA_Tranchant
    Public Property φHA As Double
    Public Property st As New List(Of Double)
    Public Property st_Long As Double
    Public Property st_Trans As Double
    Public Property st_Long_about As Double
    Public Property st_Trans_About As Double
    Public Property nModele As Integer
    Public Property LtCadre As Double 'Longueur totale de cadre
    Public Property LtEpingle As Double
    Public Property nepingle As Integer

    ''' <summary>
    ''' Fixed at 1 for every instance and independent of the settable nModele.
    ''' </summary>
    Public ReadOnly modele As Integer = 1
    Public Property d_Tr As Double
    ''' <summary>
    ''' Rend la section de la barre d'acier
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Aire() As Double
        ' Section of a single bar, π·φ²/4, with no count or leg factor. For example, φHA = 8 gives
        ' ≈ 50.27.
        Return PI * Me.φHA ^ 2 / 4
    End Function
End Class
