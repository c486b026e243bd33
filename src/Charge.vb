Option Explicit On
Option Strict On
Imports System.Math
''' <summary>
''' One load. a, b, c and d place it along the span between the support faces. Ox, Oy, Lx and Ly
''' place it on the slab, measured from the slab's upper-left edge.
''' </summary>
<Serializable()> Public Class Charge

    ''' <summary>
    ''' The class is Serializable, so its private fields are written and read directly; a
    ''' deserialized Charge keeps the stored values without passing through the setter checks below.
    ''' A new Charge starts with _num at 0, a value the Num setter itself rejects.
    ''' </summary>
    Private _num As Integer

    ''' <summary>
    ''' P1 and P2 are the load values: left or single, and right, per the setter messages. Their
    ''' setters accept any non-negative Double.
    ''' </summary>
    Private _P1 As Double
    Private _P2 As Double
    ''' <summary>
    ''' a, b, c and d are each checked on their own, against negatives only. Nothing in this class
    ''' ties them to each other or to a span length, so no total is enforced.
    ''' </summary>
    Private _a As Double
    Private _b As Double
    Private _c As Double
    Private _d As Double

    ''' <summary>
    ''' Ox and Oy locate point O on the slab and are separate from the span positions a to d. Lx and
    ''' Ly give the load's size along X and Y.
    ''' </summary>
    Private _Ox As Double
    Private _Oy As Double
    Private _Lx As Double
    Private _Ly As Double

    Public Property Num As Integer
        Get
            Return _num
        End Get
        Set(value As Integer)
            ' IsNumeric given a typed Integer always returns True, so this line never throws and
            ' the sign test that follows is the only real filter. The same holds for the IsNumeric
            ' calls in the Double setters.
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur n° de cas de charge n'est pas numérique.")
            ' Zero is rejected here, unlike the other setters of this class.
            If value <= 0 Then Throw New ArgumentException("La valeur n° de cas de charge doit être positive.")
            ' Both checks throw before this assignment, so a rejected value leaves the earlier
            ' number in place. For example, setting 0 after 3 keeps 3.
            _num = value
        End Set
    End Property

    Public Property P1 As Double
        Get
            Return _P1
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur charge valeur gauche ou unique n'est pas numérique.")
            ' Zero is accepted despite the message. NaN also passes, since it never compares below
            ' 0. The same holds for the other Double setters.
            If value < 0 Then Throw New ArgumentException("La valeur charge valeur gauche ou unique doit être positive.")
            _P1 = value
        End Set
    End Property

    Public Property P2 As Double
        Get
            Return _P2
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur charge valeur droite n'est pas numérique.")
            If value < 0 Then Throw New ArgumentException("La valeur charge valeur droite doit être positive ou nulle.")
            _P2 = value
        End Set
    End Property

    Public Property a As Double
        Get
            Return _a
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur distance charge depuis nu appui gauche n'est pas numérique.")
            If value < 0 Then Throw New ArgumentException("La valeur distance charge depuis nu appui gauche doit être positive ou nulle.")
            _a = value
        End Set
    End Property

    Public Property b As Double
        Get
            Return _b
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur longueur application charge n'est pas numérique.")
            ' A length b of 0 passes this check, because only values below zero are refused.
            If value < 0 Then Throw New ArgumentException("La valeur longueur application charge doit être positive.")
            _b = value
        End Set
    End Property

    Public Property c As Double
        Get
            Return _c
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur distance charge (complémentaire) n'est pas numérique.")
            If value < 0 Then Throw New ArgumentException("La valeur distance charge (complémentaire) doit être positive.")
            _c = value
        End Set
    End Property

    Public Property d As Double
        Get
            Return _d
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur distance charge depuis nu appui droit n'est pas numérique.")
            If value < 0 Then Throw New ArgumentException("La valeur distance charge depuis nu appui droit doit être positive.")
            _d = value
        End Set
    End Property

    ''' <summary>
    ''' Nature and schem are plain auto-properties with no range check, so codes other than the
    ''' listed ones are stored as given.
    ''' </summary>
    Public Property Nature As Integer ' 0 : Permanente Part, 1 : Permanente Impo, 2 : Exploitation
    Public Property schem As Integer ' 0 : Schémas définis par l'utilisateur,
    '1 : Triangulaire, 2 : Trapezcentre, 3 : Trapezgauche, 4 : Trapezdroit,
    '5 : Ponctuelle, 6 : Tronc(Pt / m2), 7 : Tronc(kN / ml)

    Public Property suspendue As Integer
    ''' <summary>
    ''' taux and suspendue accept any value, including negatives. suspendue is typed Integer, so it
    ''' is not limited to two states.
    ''' </summary>
    Public Property taux As Double
    '8 : Suspendu

    Public Property Ox As Double
        Get
            Return _Ox
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur Abscisse du point O depuis le bord supérieur gauche de la dalle n'est pas numérique.")
            If value < 0 Then Throw New ArgumentException("La valeur Abscisse du point O depuis le bord supérieur gauche de la dalle doit être positive ou nulle.")
            ' A negative value throws before this assignment, leaving the previous _Ox unchanged.
            ' The other setters follow the same order.
            _Ox = value
        End Set
    End Property

    Public Property Oy As Double
        Get
            Return _Oy
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur Ordonnée du point O depuis le bord supérieur gauche de la dalle n'est pas numérique.")
            If value < 0 Then Throw New ArgumentException("La valeur Ordonnée du point O depuis le bord supérieur gauche de la dalle doit être positive ou nulle.")
            _Oy = value
        End Set
    End Property

    Public Property Lx As Double
        Get
            Return _Lx
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur Dimension de la charge dans le sens X n'est pas numérique.")
            ' This raises Exception, not ArgumentException, so a handler for ArgumentException
            ' alone does not catch it.
            If value < 0 Then Throw New Exception("La valeur Dimension de la charge dans le sens X doit être positive.")
            _Lx = value
        End Set
    End Property

    Public Property Ly As Double
        Get
            Return _Ly
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then Throw New ArgumentException("La valeur Dimension de la charge dans le sens Y n'est pas numérique.")
            If value < 0 Then Throw New ArgumentException("La valeur Dimension de la charge dans le sens Y doit être positive.")
            _Ly = value
        End Set
    End Property

End Class
