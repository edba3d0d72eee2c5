''' <summary>
''' Jogador em campo
''' </summary>
<Serializable()> Public Class Player
    Private mPid As Integer
    Private mName As String
    Private mNumber As Integer
    Private mRole As String
    Private mPos As Point
    ''' <summary>
    ''' A bound of 15 gives 16 elements, enough for every eAbility value from 0 to 14.
    ''' </summary>
    Private mAbility(15) As Integer
    ''' <summary>
    ''' -1 means no user controls this player, and ToString checks for it.
    ''' </summary>
    Private mUserID As Integer = -1
    Private mTeam As Team

    ''' <summary>
    ''' Every instance registers itself in sPlayers and is never removed, so getByPID finds any
    ''' player ever created.
    ''' </summary>
    Private Shared sPlayers As New List(Of Player)

    ''' <summary>
    ''' This is a linear search that returns Nothing when no player has the given pid.
    ''' </summary>
    Public Shared Function getByPID(ByVal pid As Integer) As Player
        For Each pl As Player In sPlayers
            If pl.PID = pid Then Return pl
        Next pl
        Return Nothing
    End Function

    Public Sub New()
        '<summary>
        ' Construtor da classe
        '</summary>
        mPid = currPID
        ' IDs come from one global counter, so they are unique across both teams, and the first
        ' player gets 0.
        currPID += 1

        sPlayers.Add(Me)
    End Sub

    '<summary>
    ' Identificador auxiliar do jogador, não é usado pela aplicação
    '</summary>
    Public ReadOnly Property PID() As Integer
        Get
            PID = mPid
        End Get
    End Property

    '<summary>
    ' Nome do jogador
    '</summary>
    Public Property Name() As String
        Get
            Name = mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property

    '<summary>
    ' Número da camisa do jogador
    '</summary>
    Public Property Number() As Integer
        Get
            Number = mNumber
        End Get
        Set(ByVal Value As Integer)
            mNumber = Value
        End Set
    End Property

    '<summary>
    ' Posição do jogador em campo: DEF/VOL/ATA/GK
    '</summary>
    Public Property Role() As String
        Get
            Role = mRole
        End Get
        Set(ByVal Value As String)
            mRole = Value
        End Set
    End Property

    '<summary>
    ' Posição cartesiana do jogador em campo
    '</summary>
    Public Property Position() As Point
        Get
            Position = mPos
        End Get
        Set(ByVal Value As Point)
            mPos = Value
        End Set
    End Property

    '<summary>
    ' Habilidade do jogador indicada pelo parâmetro
    ' abil: identificador da habilidade, ver enumerado Ability
    '</summary>
    Default Public Property Ability(ByVal abil As eAbility) As Integer
        Get
            ' A value outside 0 to 15 throws IndexOutOfRangeException.
            Return mAbility(abil)
        End Get
        Set(ByVal value As Integer)
            mAbility(abil) = value
        End Set
    End Property

    '<summary>
    ' Identifica se o usuário com o ID mencionado irá controlar este jogador
    '</summary>
    Public Property UserID() As Integer
        Get
            Return mUserID
        End Get
        Set(ByVal value As Integer)
            mUserID = value
            ' ToString depends on UserID, so bound controls are refreshed, but only for a player
            ' that belongs to a team.
            If Not mTeam Is Nothing Then mTeam.getPlayerBindingSource.ResetBindings(False)
        End Set
    End Property

    '<summary>
    ' Time onde o jogador está inserido
    '</summary>
    Public Property Team() As Team
        Get
            Team = mTeam
        End Get
        Set(ByVal value As Team)
            ' This does not add the player to the team's list, which only addPlayer does.
            mTeam = value
        End Set
    End Property
    Public Overrides Function ToString() As String
        If Me.mUserID = -1 Then
            Return mName
        Else
            ' Example output: "Silva [3]".
            Return mName & " [" & Convert.ToString(mUserID) & "]"
        End If
    End Function

End Class
