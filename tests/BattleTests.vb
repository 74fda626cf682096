' Each test joins the parts as Form1 does: Party, then Drawing(party), then Battle(party, drawing),
' and starts the battle as Form1_Load does. Party member 4 is the fastest, so it has the first turn,
' from (8,13); after it acts, enemy 4 has its turn, then party member 3.
Public Class BattleTests
    Private partys As New Party
    Private drawings As New Drawing(partys)
    Private battles As New Battle(partys, drawings)

    ' Pixel position in the middle of a cell, as Form1 hands it to click_point.
    Private Sub click_cell(ByVal x As Integer, ByVal y As Integer)
        battles.click_point(x * 40 + 20, y * 40 + 20)
    End Sub

    Private Function field() As String
        Dim s As String = ""
        Dim i, j As Integer
        For i = 0 To 4
            s &= partys(i).p_x & "," & partys(i).p_y & " " & partys.enemy_state(i).p_x & "," & partys.enemy_state(i).p_y & " "
        Next
        For i = 0 To 15
            For j = 0 To 15
                s &= If(drawings(i, j).actor_on, "a", "") & If(drawings(i, j).enemy_on, "e", "") & "."
            Next
        Next
        Return s
    End Function

    <Fact> Public Sub Draws_party_and_enemy_cells_in_their_colours()
        Dim bmp As New Bitmap(640, 640)
        drawings.Draw_Graphics(Graphics.FromImage(bmp))
        Assert.Equal(Color.Blue.ToArgb, bmp.GetPixel(partys(1).p_x * 40 + 20, partys(1).p_y * 40 + 20).ToArgb)
        Assert.Equal(Color.Red.ToArgb, bmp.GetPixel(partys.enemy_state(1).p_x * 40 + 20, partys.enemy_state(1).p_y * 40 + 20).ToArgb)
        Assert.Equal(0, bmp.GetPixel(15 * 40 + 20, 15 * 40 + 20).A)
    End Sub

    <Fact> Public Sub A_click_within_reach_moves_the_member_whose_turn_it_is()
        battles.turn_start()
        click_cell(9, 13)
        Assert.Equal(9, partys(4).p_x)
        Assert.Equal(13, partys(4).p_y)
        Assert.False(drawings(8, 13).actor_on)
        Assert.True(drawings(9, 13).actor_on)
    End Sub

    <Fact> Public Sub Clicks_that_are_no_move_change_nothing()
        battles.turn_start()
        drawings(9, 13).enemy_on = True
        Dim before As String = field()
        click_cell(0, 0)   ' out of reach
        click_cell(8, 13)  ' its own cell
        click_cell(8, 11)  ' party member 3
        click_cell(9, 13)  ' an enemy
        click_cell(8, 16)  ' within reach, outside the grid
        Assert.Equal(before, field())
        ' The turn stayed: party member 4 still moves.
        click_cell(7, 13)
        Assert.Equal(7, partys(4).p_x)
    End Sub

    <Fact> Public Sub An_enemy_whose_turn_came_steps_toward_the_nearest_party_member()
        Dim enemy As Actor = partys.enemy_state(4)
        Dim x As Integer = enemy.p_x, y As Integer = enemy.p_y
        battles.turn_start()
        click_cell(9, 13)
        Dim before, after As Integer
        before = 99 : after = 99
        For i As Integer = 0 To 4
            before = Math.Min(before, Math.Abs(partys(i).p_x - x) + Math.Abs(partys(i).p_y - y))
            after = Math.Min(after, Math.Abs(partys(i).p_x - enemy.p_x) + Math.Abs(partys(i).p_y - enemy.p_y))
        Next
        Assert.InRange(before - after, 1, enemy.move)
        Assert.False(drawings(x, y).enemy_on)
        Assert.True(drawings(enemy.p_x, enemy.p_y).enemy_on)
    End Sub
End Class
