''' <summary>
''' Builds five party members and five enemies with starting speed, move and cell, and hands them
''' out by index 0 to 4. The default property gives party members, and enemy_state gives enemies.
''' </summary>
Public Class Party
    'パラメータ
    Public member_num As Integer
    Private party_member(4) As Actor
    Private enemy(4) As Actor

    'コンストラクタ
    Public Sub New()
        Dim i As Integer

        For i = 0 To 4
            party_member(i) = New Actor
            enemy(i) = New Actor
            ' Starting values: party in column 8 from (8,5), enemies in column 2; speeds interleave.
            party_member(i).Speed = 100 + 10 * i
            party_member(i).move = 4
            party_member(i).p_x = 8
            ' Party cells run (8,5), (8,7), (8,9), (8,11), (8,13).
            party_member(i).p_y = 5 + 2 * i
            ' Enemy speeds run 95 to 135, each 5 below the matching party member.
            enemy(i).Speed = 95 + 10 * i
            enemy(i).move = 3
            enemy(i).p_x = 2
            ' Enemy cells run (2,1), (2,4), (2,7), (2,10), (2,13).
            enemy(i).p_y = 1 + 3 * i
        Next

    End Sub

    Default Public Property party_state(ByVal x As Integer) As Actor
        Get
            Return party_member(x)
        End Get
        Set(ByVal Value As Actor)
            party_member(x) = Value
        End Set
    End Property

    Public Property enemy_state(ByVal x As Integer) As Actor
        Get
            Return enemy(x)
        End Get
        Set(ByVal Value As Actor)
            enemy(x) = Value
        End Set
    End Property


End Class
