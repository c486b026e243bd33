Option Explicit On
Option Strict On

''' <summary>
''' Serializable, so every field, including auto-property backing fields and the warning list, is
''' part of the serialized state. Renaming or removing a field changes that state.
''' </summary>
<Serializable()> Public Class clsAffaire

    ' Déclaration des variables associées aux propriétés, ici avec une valeur initiale différente de celle par défaut
    Private _FileName As String = String.Empty
    Private _msgData As String = String.Empty
    Private _msgResult As String = String.Empty
    Private _i_result As Integer = 1
    Private _i_data As Integer = 1
    Private _Editeur As Integer = 1
    ''' <summary>
    ''' The four combination numbers are set by Combinaison_ELU_ELS. A type with no combination
    ''' stays at 0.
    ''' </summary>
    Private x_ELU As Integer        ' Combinaison n° xx pour ELU fondamental durable
    Private x_ELU_EQ As Integer    ' Combinaison n° xx pour l'ELU Equilibre
    Private x_ELS_car As Integer     ' Combinaison n° xx pour ELS Caractéristique
    Private x_ELS_QP As Integer     ' Combinaison n° xx pour ELS Quasi permanent

    Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(value As String)
            ' Rejects a name that reads as a number, such as "123". Text like "plan1" passes.
            If IsNumeric(value) Then Throw New ArgumentException("Le fichier ne peut pas être une valeur numérique.")
            _FileName = value
        End Set
    End Property

    Public Property msgData As String
        Get
            Return _msgData
        End Get
        Set(value As String)
            If IsNumeric(value) Then Throw New ArgumentException("Le fichier ne peut pas être une valeur numérique.")
            _msgData = value
        End Set
    End Property

    Public Property msgResult As String
        Get
            Return _msgResult
        End Get
        Set(value As String)
            If IsNumeric(value) Then Throw New ArgumentException("Le fichier ne peut pas être une valeur numérique.")
            _msgResult = value
        End Set
    End Property

    Public Property i_result As Integer
        Get
            Return _i_result
        End Get
        Set(value As Integer)
            If Not IsNumeric(value) Then Throw New ArgumentException("Le n° du répertoire des notes de calcul n'est pas numérique.")
            ' The value must be 1 or more. The default is 1, so a new object is already valid.
            If value < 1 Then Throw New ArgumentException("La n° du répertoire des notes de calcul doit être supérieur ou  égal à 1.")
            _i_result = value
        End Set
    End Property

    Public Property i_data As Integer
        Get
            Return _i_data
        End Get
        Set(value As Integer)
            If Not IsNumeric(value) Then Throw New ArgumentException("Le n° du répertoire du fichier de données n'est pas numérique.")
            ' Same rule as i_result: the value must be 1 or more.
            If value < 1 Then Throw New ArgumentException("La n° du répertoire du fichier de données doit être supérieur ou  égal à 1.")
            _i_data = value
        End Set
    End Property

    ' ------ Déclaration des membres de données privés, déclarés automatiquement par VB ----
    Public Property Redacteur As String
    Public Property Chantier As String

    Public Property Editeur As Integer
        Get
            Return _Editeur
        End Get
        Set(value As Integer)
            If Not IsNumeric(value) Then Throw New ArgumentException("Le n° de l'éditeur n'est pas numérique.")
            ' Same rule: the value must be 1 or more, and the default is 1.
            If value < 1 Then Throw New ArgumentException("La n° de l'éditeur doit être supérieur ou  égal à 1.")
            _Editeur = value
        End Set
    End Property

    Public Property Reco_Fr As Boolean = False
    Public Property Decalage_ET As Boolean = False

    Public Property MinorationQ_ET As Boolean = False ' (déprécié)
    Public Property St As Integer = 1     ' n° de condition de surface entourant la tige d'ancrage
    Public Property Reprise_M0_1_porteur As Boolean = False
    Public Property EncastPartiel_1_porteur As Boolean
    Public Property Reprise_M0_2_porteur As Boolean = False
    Public Property HA_Trans_Appui As Boolean = False
    Public Property FichierAide As Integer

    ''' <summary>
    ''' Each instance gets its own list, so warnings are not shared between objects.
    ''' </summary>
    Public Property msg_Avertiss As List(Of String) = New List(Of String)

    ' -------  Paramètres des Dalles alveolaires
    Public Property Option_Mandrin As Integer = 1

    '------ Paramètres pour Plancher modulaire (Plancher à sur-couche EC2)
    Public Property Etrier As Integer = 2
    Public Property NbLit_Couture As Integer = 2

    ' -------  Paramètres pour Plancher poutrelle-entrevous en béton armé (PEPAH)
    Public Property degression As Boolean = False
    Public Property Redistrib_limit As Boolean = False
    Public Property δ As Double = 1

    Public Property Ecretage_Moment As Boolean = False

    ' -------  Paramètres pour Humidité
    Public Property Duree As Integer = 2
    Public Property RH As Integer = 40
    Public Property t0 As Integer = 100
    Public Property tinf As Integer = 2
    ' -------  Paramètres pour Humidité Flèche
    Public Property RH_Fl As Integer = 40
    Public Property t0_Fl As Integer = 100
    Public Property tinf_Fl As Integer = 2
    Public Property φinf As Double = 0

    ' --------- Affichage Prédalles
    Public Property Affich_Predal As Boolean = True

    ' --------- Consoles sous Prédalles
    Public Property Consol_Equerre As Boolean = False
    Public Property Consol_ET As Double = 0.05
    Public Property Consol_a As Double = 0.1

    ' --------- Suspente
    Public Property Suspente_nb As Integer = 3
    Public Property Suspente_repris As Double = 1

    ' --------- Enrobage des armature
    Public Property Harmonisation_Enrobage As Boolean = False

    ' ------- Propriétés de lectures seules contenant les n° de combinaisons utiles pour chaque type de combinaison (retournées par la function Combinaison_ELU_ELS( )
    ReadOnly Property ELU() As Integer
        Get
            Return x_ELU
        End Get
    End Property

    ReadOnly Property ELU_EQ() As Integer
        Get
            Return x_ELU_EQ
        End Get
    End Property

    ReadOnly Property ELScar() As Integer
        Get
            Return x_ELS_car
        End Get
    End Property

    ReadOnly Property ELSQP() As Integer
        Get
            Return x_ELS_QP
        End Get
    End Property

    ''' <summary>
    ''' Keeps, for each type 1 to 4, the highest Num found in General.Combinaisons. Example:
    ''' combinations of type 1 numbered 3, 7 and 5 give ELU = 7.
    ''' </summary>
    Public Sub Combinaison_ELU_ELS()
        ' Détermine la combinaison maximale concernant l'ELU et la retourne par les variables x
        Dim Ci As New Combinaison
        x_ELU = 0 : x_ELU_EQ = 0 : x_ELS_car = 0 : x_ELS_QP = 0
        For Each Ci In General.Combinaisons
            Select Case Ci.Type
                Case 1 ' ELU fondamental durable
                    If x_ELU < Ci.Num Then
                        x_ELU = Ci.Num
                    End If
                Case 2 ' ELU equilibre
                    If x_ELU_EQ < Ci.Num Then
                        x_ELU_EQ = Ci.Num
                    End If
                Case 3 ' ELS Caractéristique 
                    If x_ELS_car < Ci.Num Then
                        x_ELS_car = Ci.Num
                    End If
                Case 4 ' ELS Quasi permanent
                    If x_ELS_QP < Ci.Num Then
                        x_ELS_QP = Ci.Num
                    End If
                ' Any type outside 1 to 4 reaches Stop, which halts at a debugger break.
                Case Else
                    Stop
            End Select
        Next Ci
    End Sub

End Class
