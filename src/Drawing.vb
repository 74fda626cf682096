''' <summary>
''' Keeps the 16 by 16 grid of cell occupancy flags, marks the starting cells of all ten combatants
''' and paints them. Battle and the action classes read and set these flags through the default
''' property as they move actors.
''' </summary>
Public Class Drawing
    'パラメータ
    Private tipstate(15, 15) As Battle_Tip
    Private partys As New Party

    'コンストラクタ
    Public Sub New(ByVal party As Party)
        Dim i, j As Integer
        partys = party

        For i = 0 To 15
            For j = 0 To 15
                tipstate(i, j) = New Battle_Tip
            Next
        Next

        tipstate(8, 5).actor_on = True
        For i = 0 To 4
            ' Starting cells come from Party and all lie within 0 to 15.
            tipstate(party(i).p_x, party(i).p_y).actor_on = True
            tipstate(party.enemy_state(i).p_x, party.enemy_state(i).p_y).enemy_on = True
        Next

    End Sub

    '描画処理
    Public Sub Draw_Graphics(ByVal g As Graphics)
        Dim i, j As Integer
        ' 16 by 16 cells of 40 pixels, as Battle.click_point counts them.
        For i = 0 To 15
            For j = 0 To 15
                If tipstate(i, j).actor_on Then g.FillRectangle(Brushes.Blue, i * 40, j * 40, 40, 40)
                ' Red is drawn after blue, so red shows if both flags are set.
                If tipstate(i, j).enemy_on Then g.FillRectangle(Brushes.Red, i * 40, j * 40, 40, 40)
                g.DrawRectangle(Pens.Gray, i * 40, j * 40, 40, 40)
            Next
        Next
    End Sub

    Default Public Property Tip_State(ByVal x As Integer, ByVal y As Integer) As Battle_Tip
        Get
            ' There is no bounds check, so x or y outside 0 to 15 throws IndexOutOfRangeException.
            Return tipstate(x, y)
        End Get
        Set(ByVal Value As Battle_Tip)
            tipstate(x, y) = Value
        End Set
    End Property

End Class
