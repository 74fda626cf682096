' Runs turn order on a speed gauge and moves the active combatant. chara holds party members at 0
' to 4 and enemies at 5 to 9. turn_WHO fills each gauge by its Speed until one reaches 5000, then
' picks the highest. turn_start lets enemies act until a party member holds the turn and then
' waits for click_point, whose move leads back into turn_start.
Partial Public Class Battle
    Private turn_kettei As Boolean
    Dim sp_count_OK_sub() As Boolean
    Private sp_count_OK As Boolean
    Private sp_count() As Integer
    Private partys As Party
    Private drawings As Drawing
    Private chara() As Actor
    Private turn_chara As Integer
    Private enemy_act As Enemy_Action
    Private party_act As Party_Action

    Private click_x, click_y As Integer

    Public Sub New(ByVal party As Party, ByVal drawing As Drawing)
        Dim i As Integer
        partys = party
        drawings = drawing
        ' chara holds the same Actor objects as the Party, so moves made here show up there.
        ReDim sp_count(9), sp_count_OK_sub(9), chara(9)
        For i = 0 To 4
            chara(i) = party(i)
            chara(i + 5) = party.enemy_state(i)
        Next
        party_act = New Party_Action
        enemy_act = New Enemy_Action
    End Sub

    ''' <summary>
    ''' Chooses the next turn; enemies act at once until a party member has the turn.
    ''' </summary>
    Public Sub turn_start()
        turn_WHO()
        While turn_chara > 4
            enemy_act.enemy_action(chara(turn_chara), partys, drawings)
            turn_WHO()
        End While
    End Sub

    Public Sub turn_WHO()
        Dim i As Integer
        sp_count_OK = True
        For i = 0 To 9
            If sp_count(i) < 5000 Then
                sp_count_OK_sub(i) = True
            Else
                sp_count_OK_sub(i) = False
            End If
            sp_count_OK = sp_count_OK And sp_count_OK_sub(i)
        Next

        If sp_count_OK = True Then
            ' Gauges fill in whole passes, so every gauge gets its Speed before turn_kettei is
            ' checked. With the starting speeds, pass 36 brings party member 4 to 5040, the first
            ' past 5000.
            While Not turn_kettei
                For i = 0 To 9
                    sp_count(i) += chara(i).Speed
                    If sp_count(i) >= 5000 Then
                        turn_kettei = True
                    End If
                Next
            End While
        End If
        turn_kettei = False
        Dim high As Integer
        high = 4999
        ' Only counts of 5000 or more can win, and on a tie the lower index keeps the turn, so a
        ' party member comes before an enemy.
        For i = 0 To 9
            If sp_count(i) > high Then
                high = sp_count(i)
                turn_chara = i
            End If
        Next
        ' This is integer division, so 5040 becomes 1 and the winner's gauge restarts near zero.
        sp_count(turn_chara) \= 5000
    End Sub

    Public Function active_area_OK(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim a, b As Integer
        a = Math.Abs(x - chara(turn_chara).p_x)
        b = Math.Abs(y - chara(turn_chara).p_y)
        ' Distance is grid steps in x plus y: from (8,5) with move 4, the cell (10,7) is 2+2=4 and
        ' allowed.
        If (a + b) <= chara(turn_chara).move Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub click_point(ByVal x As Integer, ByVal y As Integer)
        ' Converts pixels to 40-pixel cells.
        click_x = x \ 40
        click_y = y \ 40
        If turn_chara <= 4 And active_area_OK(click_x, click_y) Then
            battle_action(turn_chara)
        End If

    End Sub

    Private Sub battle_action(ByVal n As Integer)
        ' Cells outside the grid and cells already taken are no move.
        If click_x > 15 Or click_y > 15 Then Exit Sub
        If drawings(click_x, click_y).actor_on Or drawings(click_x, click_y).enemy_on Then Exit Sub
        party_act.party_action(chara(n), drawings, click_x, click_y)
        turn_start()
    End Sub

End Class
