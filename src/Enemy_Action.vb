''' <summary>
''' Battle keeps a field of this type; enemy_action moves an enemy on its turn.
''' </summary>
Public Class Enemy_Action
    ''' <summary>
    ''' Steps the enemy toward its nearest party member, one free cell at a time, at most move cells.
    ''' </summary>
    Public Sub enemy_action(ByVal chara As Actor, ByVal party As Party, ByVal drawing As Drawing)
        Dim i, x, y As Integer
        Dim target As Actor = party(0)
        For i = 1 To 4
            If distance(chara, party(i)) < distance(chara, target) Then target = party(i)
        Next
        For i = 1 To chara.move
            ' A step along x first, else along y; only toward the target and onto a free cell.
            x = chara.p_x + Math.Sign(target.p_x - chara.p_x)
            y = chara.p_y
            If x = chara.p_x OrElse drawing(x, y).actor_on OrElse drawing(x, y).enemy_on Then
                x = chara.p_x
                y = chara.p_y + Math.Sign(target.p_y - chara.p_y)
                If y = chara.p_y OrElse drawing(x, y).actor_on OrElse drawing(x, y).enemy_on Then Exit For
            End If
            drawing(chara.p_x, chara.p_y).enemy_on = False
            chara.p_x = x
            chara.p_y = y
            drawing(x, y).enemy_on = True
        Next
    End Sub

    ' Counted as Battle.active_area_OK counts it: x steps plus y steps.
    Private Function distance(ByVal a As Actor, ByVal b As Actor) As Integer
        Return Math.Abs(a.p_x - b.p_x) + Math.Abs(a.p_y - b.p_y)
    End Function
End Class
