' Holds the input data and derived values for the design of one floor slab: spans, thickness,
' support widths, prefabricated-slab options, loads, and the reinforcement and limit-state
' results. Most numeric setters check their range and throw ArgumentException with a French
' message, so bad input fails on assignment. Geometrie reads H, Lx, Ly, Prefa_h, modele_calcul and
' the support widths LappG/LappD (plus LappH/LappB under model 2), so those must be set before it
' is called; it fills the read-only section and span properties. Init_Ferraillage derives the
' maximum bar spacings from Choix_Esp and H. Members marked XmlIgnore hold computed results that
' are not written when the object is XML-serialized.
Imports System.Math
Imports VB = Microsoft.VisualBasic

<Serializable()> _
Public Class Plancher
    Private _Lx As Double
    Public Property Nom As String
    Public Property Lx As Double
        Get
            Return _Lx
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then
                Throw New ArgumentException("La valeur de la distance entres appuis suivant X de la dalle n'est pas numérique.")
            End If
            ' Zero and negative spans are refused; Geometrie divides by Lx, and by Lx*Ly, so a
            ' zero span would make the degression coefficient infinite.
            If value <= 0 Then
                Throw New ArgumentException("La valeur de la distance entres appuis suivant X de la dalle doit être positive.")
            End If

            _Lx = value
        End Set
    End Property
    Private _Ly As Double
    Public Property Ly As Double
        Get
            Return _Ly
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then
                Throw New ArgumentException("La valeur de la distance entres appuis suivant Y de la dalle n'est pas numérique.")
            End If
            If value <= 0 Then
                Throw New ArgumentException("La valeur de la distance entres appuis suivant Y de la dalle doit être positive.")
            End If

            _Ly = value
        End Set
    End Property
    Public Property Isostatique As Boolean

    Private _h As Double
    Public Property H As Double
        Get
            Return _h
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then
                Throw New ArgumentException("La valeur Epaisseur de la dalle n'est pas numérique.")
            End If
            ' The bound is strict and in metres: 0.05 itself is rejected, 0.06 is accepted; H
            ' drives the inertia, the support widths and the spacing limits.
            If value <= 0.05 Then
                Throw New ArgumentException("La valeur Epaisseur de la dalle doit être supérieure à 5 cm.")
            End If

            _h = value
        End Set
    End Property

    Private _modele_calcul As Integer
    Public Property modele_calcul As Integer
        Get
            Return _modele_calcul
        End Get
        Set(value As Integer)
            If Not IsNumeric(value) Then
                Throw New ArgumentException("La valeur Modèle de calcul n'est pas numérique.")
            End If
            ' Only 1 and 2 pass; the backing field stays 0 until assigned, and any value other
            ' than 2 makes Geometrie skip the Y-direction effective span.
            If (value <> 1) And (value <> 2) Then
                Throw New ArgumentException("La valeur Modèle de calcul doit être égale à 1 ou 2.")
            End If

            _modele_calcul = value
        End Set
    End Property
    Private _Repartition As Integer = 1
    ''' <summary>
    ''' 1: régulière sur tout le panneau 
    ''' 2 : Uniquement en travée de rive (lx/4)
    ''' </summary>
    Public Property Repartition As Integer
        Get
            Return _Repartition
        End Get
        Set(value As Integer)
            If Not IsNumeric(value) Then
                Throw New ArgumentException("La valeur Répartition n'est pas numérique.")
            End If
            If (value <> 1) And (value <> 2) Then
                Throw New ArgumentException("La valeur Répartition doit être égale à 1 ou 2.")
            End If

            _Repartition = value
        End Set
    End Property
    Private _Interval As Double = 2
    Public Property Interval As Double
        Get
            Return _Interval
        End Get
        Set(value As Double)
            If Not IsNumeric(value) Then
                Throw New ArgumentException("La valeur Intervalle n'est pas numérique.")
            End If
            ' The bound is inclusive, so 1.0 is accepted; the default is 2.
            If value < 1.0 Then
                Throw New ArgumentException("La valeur Intervalle doit être supérieure à 1.")
            End If

            _Interval = value
        End Set
    End Property
    Private _Intervalle As Double
    Private _IntervalAinf As Double
    Public Property Prefa As Boolean = False
    Public Property Prefa_h As Double
    Public Property Prefa_L As Double

    Public Property Prefa_Num As New List(Of Integer)
    Public Property Prefa_Ly As New List(Of Double)
    Public Property Prefa_Lx As New List(Of Double)


    Public Property Prefa_Reprise As Integer

    Public Property Prefa_nb As Integer
    Public Property Prefa_esp As Double
    Public Property Prefa_ReposLisse As Integer
    Public Property Prefa_ReposG As Double = 0.0
    Public Property Prefa_ReposD As Double = 0.0


    Public Property Prefa_etai As Boolean = True
    Public Property Prefa_t As Integer = 30
    Public Property Prefa_fragile As Boolean = True
    Public Property Prefa_Contrainte As Boolean = False
    Public Property Prefa_etai_L As Double
    Public Property type_prefa As Boolean = False

    Public Property Prefa_TS_joint As New Ferraillage_TS
    Public Property Prefa_TS_RiveLaterale As New Ferraillage_TS

    ''' <summary>
    ''' Serialized under the element name Prefa_model, not the property name, so XML files must use
    ''' that name on both write and read.
    ''' </summary>
    <Xml.Serialization.XmlArray(ElementName:="Prefa_model")>
    <Xml.Serialization.XmlArrayItem("Prefa_model", GetType(Integer))>
    Public Property Prefa_modele As New List(Of Integer)

    <Xml.Serialization.XmlArray(ElementName:="_Tremie")>
    <Xml.Serialization.XmlArrayItem("_Tremie", GetType(Tremie))>
    Public Property _Tremie As New List(Of Tremie)

    'Inertie
    Private x_I As Double
    ''' <summary>
    ''' Second moment of area of a 1 m wide strip, H³/12; for H = 0.20 this gives 0.008/12 ≈
    ''' 0.000667.
    ''' </summary>
    ReadOnly Property Inert As Double
        Get
            Return x_I
        End Get
    End Property
    'Hauteur du noyau central/a la fibre la plus tendue de la section supposée non fissurée
    Private x_VS As Double
    ''' <summary>
    ''' Equals H/2 after Geometrie, so iv and iv1 are equal: both are I/(H/2) = H²/6, e.g. 0.00667
    ''' for H = 0.20.
    ''' </summary>
    ReadOnly Property vs As Double
        Get
            Return x_VS
        End Get
    End Property
    Private x_iv As Double
    ReadOnly Property iv As Double
        Get
            Return x_iv
        End Get
    End Property

    ReadOnly Property iv1 As Double
        Get
            Return x_iv1
        End Get
    End Property

    'Longueur efficace suivant x
    Private x_Lcx As Double
    ''' <summary>
    ''' Truncated down to whole centimetres in Geometrie, never rounded up.
    ''' </summary>
    ReadOnly Property Lcx As Double
        Get
            Return x_Lcx
        End Get
    End Property
    'Longueur efficace suivant y
    Private x_Lcy As Double
    ReadOnly Property Lcy As Double
        Get
            Return x_Lcy
        End Get
    End Property

    Private x_iv1 As Double
    'largeur d appui suivant X
    Private x_a1 As Double
    ''' <summary>
    ''' After Geometrie these hold the X-direction widths, except under model 2, where they are
    ''' overwritten with the Y-direction widths from LappH and LappB.
    ''' </summary>
    ReadOnly Property a1 As Double
        Get
            Return x_a1
        End Get
    End Property
    Private x_a2 As Double
    ReadOnly Property a2 As Double
        Get
            Return x_a2
        End Get
    End Property
    ''' <summary>
    ''' Geometrie stores its degression coefficient here; the public αa property further down is a
    ''' separate value with default 1 and is not written by this method.
    ''' </summary>
    Private x_αa As Double
    Private x_g_Or_x As Double
    Private x_g_Or_y As Double

    ''' <summary>
    ''' n_Trav picks which end gets a 7 cm minimum support width when Prefa_h is at least 0.04: 1
    ''' raises a1, 2 raises a2, and any other value raises neither. Calling it again recomputes
    ''' every derived field from the current inputs.
    ''' </summary>
    Public Sub Geometrie(n_Trav As Integer)

        x_I = 1 * H ^ 3 / 12
        x_VS = H / 2
        x_iv = x_I / x_VS
        x_iv1 = x_I / (H - x_VS)
        'Verification des cotés
        'Suivant x desolidarisation du mur
        'Evaluation des largeurs d appui (AN7.3.3) (7.14)

        If 0.5 * H < 0.5 * LappG Then
            ' Each support contributes the smaller of H/2 and half its width: with H = 0.20 and
            ' LappG = 0.30, a1 = 0.10; with LappG = 0.16, a1 = 0.08.
            x_a1 = 0.5 * H
        Else
            x_a1 = 0.5 * LappG
        End If

        If 0.5 * H < 0.5 * LappD Then
            x_a2 = 0.5 * H
        Else
            x_a2 = 0.5 * LappD
        End If

        'Cote prefa
        'pour 4cm; alpha=1 sinon degression pour h=22,à 0.9
        If Prefa_h < 0.04 Then
            ' The branch also covers Prefa_h left at 0, i.e. slabs without a prefabricated layer.
            ' Degression here uses both spans: Lx = 5, Ly = 4 gives 0.77 + 3.5/20 = 0.945, while
            ' Lx = 3, Ly = 1 exceeds 1 and is capped to 1. A False degression flag forces 1
            ' whatever the spans.
            x_Lcx = Lx + x_a1 + x_a2
            x_Lcy = Ly
            x_αa = 0.77 + 3.5 / (Ly * Lx)
            If x_αa >= 1 Then x_αa = 1.0
            If General.Aff.degression = False Then x_αa = 1
        Else
            'Selon Setra

            Select Case n_Trav
                Case 1
                    ' Max only widens the width: a computed 0.05 becomes 0.07, a computed 0.10 is
                    ' kept.
                    x_a1 = Max(x_a1, 0.07)
                Case 2
                    x_a2 = Max(x_a2, 0.07)
            End Select

            ' Without the epsilon, a sum meant to be 4.30 but held slightly below it in floating
            ' point would truncate to 4.29 at the Fix step below.
            x_Lcx = Lx + x_a1 + x_a2 + 0.0000000001
            'Petite erreur d'arrondi
            x_Lcy = Ly
            ' Only Lx enters here: Lx = 5 gives 0.77 + 3.5/62.5 = 0.826. Lx = 8 gives 0.7919, kept
            ' because it is at least 0.7875. Lx = 10 gives 0.784, which drops to the floor 0.77.
            ' Spans up to about 2.47 m are capped to 1.
            x_αa = 0.77 + 3.5 / (2.5 * Lx ^ 2)
            If x_αa >= 1 Then x_αa = 1.0
            If x_αa < 0.7875 Then x_αa = 0.77
            If General.Aff.degression = False Then x_αa = 1
        End If
        ' Fix truncates toward zero before dividing by 100, so 5.1999 becomes 519 and then 5.19.
        x_Lcx = CInt(Fix(x_Lcx * 100)) / 100


        ' Model 2 also gives a finite effective span along Y; model 1 leaves Lcy equal to Ly.
        If modele_calcul = 2 Then
            'Suivant y ductilité du poteau
            'Evaluation des largeurs d appui (AN7.3.3) (7.14)

            If 0.5 * H < 0.5 * LappH Then
                x_a1 = 0.5 * H
            Else
                x_a1 = 0.5 * LappH
            End If

            If 0.5 * H < 0.5 * LappB Then
                x_a2 = 0.5 * H
            Else
                x_a2 = 0.5 * LappB
            End If

            ' Same epsilon and centimetre truncation as for Lcx, applied to the Y span.
            x_Lcy = Ly + x_a1 + x_a2 + 0.0000000001
            'Petite erreur d'arrondi
            x_Lcy = CInt(Fix(x_Lcy * 100)) / 100
            'Cote prefa
            'pour 4cm; alpha=1 sinon degression pour h=22,à 0.9
            If Prefa_h < 0.04 Then
                ' Re-clamps the value from the first branch, which only capped it at 1, so the
                ' 0.7875 floor now applies too. For Lx = 20, Ly = 12 the coefficient is 0.7846: it
                ' stays 0.7846 under model 1 but becomes 0.77 under model 2.
                If x_αa >= 1 Then x_αa = 1.0
                If x_αa < 0.7875 Then x_αa = 0.77
                If General.Aff.degression = False Then x_αa = 1
            Else
                ' Same formula and clamps as the prefabricated branch above, so the result matches
                ' what that branch already stored.
                x_αa = 0.77 + 3.5 / (2.5 * Lx ^ 2)
                If x_αa >= 1 Then x_αa = 1.0
                If x_αa < 0.7875 Then x_αa = 0.77
                If General.Aff.degression = False Then x_αa = 1
            End If

        End If

    End Sub

    Private _ν_fl As Double
    ''' <summary>
    ''' Plancher bidirectionnel: coeffcient de poisson du béton fissuré
    ''' </summary>
    ''' <returns></returns>
    Property ν_fl As Double
        Get
            Return _ν_fl
        End Get
        Set(ByVal value As Double)
            If Not VB.IsNumeric(value) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur du coefficient de Poisson n'est pas numérique.")
            End If

            ' The accepted range is 0 up to but excluding 1; 0 is valid, 1 throws.
            If (value < 0) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur du coefficient de Poisson doit être positive.")
            End If

            If (value >= 1) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur du coefficient de Poisson doit être inférieure à 1.")
            End If
            _ν_fl = value
        End Set
    End Property
    Private _ν_eff As Double
    ''' <summary>
    ''' Plancher bidirectionnel: coeffcient de poisson du béton non fissuré
    ''' </summary>
    ''' <returns></returns>
    Property ν_eff As Double
        Get
            Return _ν_eff
        End Get
        Set(ByVal value As Double)
            If Not VB.IsNumeric(value) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur du coefficient de Poisson n'est pas numérique.")
            End If

            ' Same 0 ≤ ν < 1 range as ν_fl.
            If (value < 0) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur du coefficient de Poisson doit être positive.")
            End If

            If (value >= 1) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur du coefficient de Poisson doit être inférieure à 1.")
            End If
            _ν_eff = value
        End Set
    End Property

    Private _rang As Integer = 12
    Public Property Rang As Integer
        Get
            Return _rang
        End Get
        Set(ByVal value As Integer)
            If Not VB.IsNumeric(value) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur Précision du calcul demandé n'est pas numérique.")
            End If

            ' Accepted values run from 6 to 20 inclusive; the default is 12.
            If (value < 6) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur Précision du calcul demandé doit être supérieur à 5.")
            End If

            If (value > 20) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur Précision du calcul demandé doit être inférieure à 21.")
            End If
            _rang = value
        End Set
    End Property

    Private _taille As Double = 0.2
    Public Property Taille As Double
        Get
            Return _taille
        End Get
        Set(ByVal value As Double)
            If Not VB.IsNumeric(value) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur taille de la maille de calcul demandé n'est pas numérique.")
            End If

            ' Accepted mesh sizes run from 0.10 to 1.00 m inclusive; the default is 0.20.
            If (value < 0.1) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur taille de la maille de calcul demandé doit être supérieur ou égal à 10 cm.")
            End If

            If (value > 1) Then
                Throw New ArgumentException("Plancher bidirectionnel: La valeur taille de la maille de calcul demandé doit être inférieur à 1 m.")
            End If
            _taille = value
        End Set
    End Property
    Public Property AppuiG As Integer = 1
    ''' <summary>
    ''' Support widths used by Geometrie, halved and capped at H/2: LappG and LappD along X, LappH
    ''' and LappB along Y under model 2. Left at 0 they give a zero support width.
    ''' </summary>
    Public Property LappG As Double
    Public Property AppuiD As Integer = 1
    Public Property LappD As Double
    Public Property AppuiH As Integer = 1
    Public Property LappH As Double
    Public Property AppuiB As Integer = 1
    Public Property LappB As Double
    Public Property LapHA As Double = 0.05
    Public Property App_Monolith As Boolean = False


    <Xml.Serialization.XmlArray(ElementName:="Chge")>
    <Xml.Serialization.XmlArrayItem("Chge", GetType(Charge))>
    Public Property Chge As New List(Of Charge)

    ''' <summary>
    ''' π/4 and π/2 radians (45° and 90°); with no setter, only these initializers assign them.
    ''' </summary>
    Private _Θ_Tr As Double = PI / 4
    Public ReadOnly Property Θ_Tr() As Double
        Get
            Return _Θ_Tr
        End Get
    End Property

    Private _α_tr As Double = PI / 2
    Public ReadOnly Property α_tr() As Double
        Get
            Return _α_tr
        End Get
    End Property


    Public Property al As Double
    Public Property δ1 As Double = 0
    Public Property δ2 As Double = 0
    Public Property Type_Acier_Travée As Integer
    Public Property Type_Acier_Appui_Gauche As Integer
    Public Property Type_Acier_Appui_Droit As Integer

    Public Property MaxnbLitTravee As Integer
    Public Property MaxnbLitAppui As Integer
    Public Property Lit2CouvertureTravee As Boolean = False
    Public Property Choix_Esp As Integer = 1

    Public Property EspMax As Double
    Public Property Espmin As Double
    Public Property EspMaxPrincipal As Double
    Public Property EspminPrincipal As Double
    Public Property EspMaxSecondaire As Double
    Public Property EspminSecondaire As Double

    ''' <summary>
    ''' Computed reinforcement results, excluded from XML so that a reloaded slab starts with empty
    ''' lists and must be recalculated.
    ''' </summary>
    <Xml.Serialization.XmlIgnore>
    Public Property As_Inf_X As New List(Of Double)
    <Xml.Serialization.XmlIgnore>
    Public Property As_Inf_Y As New List(Of Double)
    <Xml.Serialization.XmlIgnore>
    Public Property TS_trav As New List(Of Ferraillage_TS)
    <Xml.Serialization.XmlIgnore>
    Public Property TS_trav_Portefeuille As New List(Of Ferraillage_TS)
    <Xml.Serialization.XmlIgnore>
    Public Property TS_AppG As New List(Of Ferraillage_TS)
    <Xml.Serialization.XmlIgnore>
    Public Property TS_AppD As New List(Of Ferraillage_TS)
    <Xml.Serialization.XmlIgnore>
    Public Property TS_AppH As New List(Of Ferraillage_TS)
    <Xml.Serialization.XmlIgnore>
    Public Property TS_AppB As New List(Of Ferraillage_TS)
    <Xml.Serialization.XmlIgnore>
    Public Property LitInf As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitInf_Y As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitSupG As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitSupG_Y As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitSupD As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitSupD_Y As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitSupH As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitSupB As New List(Of Ferraillage_HA)
    <Xml.Serialization.XmlIgnore>
    Public Property LitAppG As New Ferraillage_HA
    <Xml.Serialization.XmlIgnore>
    Public Property LitAppD As New Ferraillage_HA
    Public Property HATr As New Ferraillage_HA_Tranchant

    Public Property enrInf As Double
    Public Property enrSup As Double
    Public Property enrLat As Double
    Public Property dInf As Double
    Public Property dSupG As Double
    Public Property dSupD As Double


    ''' <summary>
    ''' Reads only Choix_Esp and H and writes only the principal and secondary maxima; Espmin and
    ''' the minimum spacings are left unchanged. A Choix_Esp outside 1–3 leaves both maxima at their
    ''' previous values.
    ''' </summary>
    Public Sub Init_Ferraillage()

        Select Case Choix_Esp
            Case 1
                ' Case 1 caps the principal spacing at min(3H, 0.40): H = 0.12 gives 0.36, H =
                ' 0.20 gives 0.40.
                If 3 * H > 0.4 Then
                    EspMaxPrincipal = 0.4
                Else
                    EspMaxPrincipal = 3 * H
                End If
            Case 2
                ' Case 2 is tighter: min(2H, 0.25), so H = 0.12 gives 0.24.
                If 2 * H > 0.25 Then
                    EspMaxPrincipal = 0.25
                Else
                    EspMaxPrincipal = 2 * H
                End If
            Case 3
                ' Case 3 uses the user value EspMax for both directions, with no link to H.
                EspMaxPrincipal = EspMax
        End Select

        Select Case Choix_Esp
            Case 1
                ' Secondary bars allow wider spacing: case 1 gives min(3.5H, 0.45), e.g. 0.42 for
                ' H = 0.12; case 2 gives min(3H, 0.40), e.g. 0.36.
                If 3.5 * H > 0.45 Then
                    EspMaxSecondaire = 0.45
                Else
                    EspMaxSecondaire = 3.5 * H
                End If
            Case 2
                If 3 * H > 0.4 Then
                    EspMaxSecondaire = 0.4
                Else
                    EspMaxSecondaire = 3 * H
                End If
            Case 3
                EspMaxSecondaire = EspMax
        End Select

    End Sub

    ''' <summary>
    ''' Shear envelopes keyed by an integer index; they are not persisted and must be refilled after
    ''' loading.
    ''' </summary>
    <Xml.Serialization.XmlIgnore>
    Public Property VMaxELU As New Dictionary(Of Integer, Double)
    <Xml.Serialization.XmlIgnore>
    Public Property VminELU As New Dictionary(Of Integer, Double)
    ''' <summary>
    ''' Starts at 1 and is distinct from the coefficient Geometrie computes into x_αa.
    ''' </summary>
    Public Property αa As Double = 1
    <Xml.Serialization.XmlIgnore>
    Public ELU_Str As New List(Of Result)
    <Xml.Serialization.XmlIgnore>
    Public ELU_Str_Env As New Result
    <Xml.Serialization.XmlIgnore>
    Public ELU_EQ As New List(Of Result)
    <Xml.Serialization.XmlIgnore>
    Public ELS_Car As New List(Of Result)
    <Xml.Serialization.XmlIgnore>
    Public ELS_Car_Env As New Result
    <Xml.Serialization.XmlIgnore>
    Public ELS_QP As New List(Of Result)
    <Xml.Serialization.XmlIgnore>
    Public ELS_QP_Env As New Result
    ''' <summary>
    ''' Unlike the result lists above, this list is serialized and survives a save and reload.
    ''' </summary>
    Public Property Interval_Ainf As New List(Of Double)

    Public Property Enrobage As Boolean = False

    ''' <summary>
    ''' Independent flags; nothing in this class sets or checks them, so several can be True at
    ''' once.
    ''' </summary>
    Public Property X0 As Boolean = False
    Public Property XC1 As Boolean = False
    Public Property XC2 As Boolean = False
    Public Property XC3 As Boolean = False
    Public Property XC4 As Boolean = False
    Public Property XD1 As Boolean = False
    Public Property XD2 As Boolean = False
    Public Property XD3 As Boolean = False
    Public Property XS1 As Boolean = False
    Public Property XS2 As Boolean = False
    Public Property XS3 As Boolean = False
    Public Property XF1 As Boolean = False
    Public Property XF2 As Boolean = False
    Public Property XF3 As Boolean = False
    Public Property XF4 As Boolean = False
    Public Property XA1 As Boolean = False
    Public Property XA2 As Boolean = False
    Public Property XA3 As Boolean = False
    ''' <summary>
    ''' REI de la dalle 
    ''' </summary>
    ''' <value>
    ''' 1 :60minutes
    ''' 2 :90minutes
    ''' 3 :120minutes
    ''' </value>
    Public Property Feu_REI As Integer = 0
    Public Property feu_EpCarrelage As Double = 0.0
    ''' <summary>
    ''' Field initializers run before this body, so every list and default above is already in
    ''' place; XmlSerializer uses this parameterless constructor when it recreates the object.
    ''' </summary>
    Public Sub New()
        If Not Interval_Ainf.Count < 1 Then
            If Interval_Ainf(0) < 1 Then
                'renumerotation des intervalles
            End If
        End If
    End Sub
    Private Sub Poubelle()
    End Sub

End Class
