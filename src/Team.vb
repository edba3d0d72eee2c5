Imports System.Collections.Generic
Imports System.Windows.Forms

Public Class Team
    Private mName As String
    Private mPlayers As List(Of Player)
    Private mPlayerBind As BindingSource
    Private mGoals As Integer

    '<summary>
    ' Construtor da classe
    '</summary>
    Public Sub New()
        mPlayers = New List(Of Player)
        mPlayerBind = New BindingSource
        ' The binding source wraps the same list, so added players appear in bound controls.
        mPlayerBind.DataSource = mPlayers
    End Sub

    '<summary>
    ' Nome do time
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
    ' Retorna o jogador indexado a partir do parâmetro
    ' index: índice do jogador
    '</summary>
    Default Public ReadOnly Property Player(ByVal index As Integer) As Player
        Get
            ' An out-of-range index returns Nothing instead of throwing.
            If index > mPlayers.Count - 1 Then Return Nothing
            If index < 0 Then Return Nothing
            Return mPlayers(index)
        End Get
    End Property

    '<summary>
    ' Retorna o número de jogadores neste time
    '</summary>
    Public ReadOnly Property PlayerCount() As Integer
        Get
            Return mPlayers.Count
        End Get
    End Property

    Public Property Goals() As Integer
        Get
            Return mGoals
        End Get
        Set(ByVal Value As Integer)
            mGoals = Value
        End Set
    End Property

    '<summary>
    ' Adiciona um jogador p ao time
    '</summary>
    Public Sub addPlayer(ByVal p As Player)
        ' There is no duplicate check, and a player moved here stays in its previous team's list.
        mPlayers.Add(p)
        p.Team = Me
    End Sub

    '<summary>
    ' BindingSource
    '</summary>
    Public Function getPlayerBindingSource() As BindingSource
        getPlayerBindingSource = mPlayerBind
    End Function
End Class
