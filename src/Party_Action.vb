''' <summary>
''' Battle keeps a field of this type.
''' </summary>
Public Class Party_Action
    ''' <summary>
    ''' Moves the actor to cell (x, y); its actor_on flag follows it.
    ''' </summary>
    Public Sub party_action(ByVal chara As Actor, ByVal drawing As Drawing, ByVal x As Integer, ByVal y As Integer)
        drawing(chara.p_x, chara.p_y).actor_on = False
        chara.p_x = x
        chara.p_y = y
        drawing(x, y).actor_on = True
    End Sub


End Class
