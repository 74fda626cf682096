''' <summary>
''' Occupancy of one grid cell: a party member or an enemy stands here.
''' </summary>
Public Class Battle_Tip
    Public actor_on, enemy_on As Boolean
End Class
