''' <summary>
''' Stats and grid cell of one combatant; Party and Battle hold the same instances.
''' </summary>
Public Class Actor
    Public HP As Integer
    Public M_HP As Integer
    Public Speed As Integer
    Public Strong As Integer
    Public Defend As Integer
    Public turn_p As Integer
    Public move As Integer
    Public p_x As Integer
    Public p_y As Integer
End Class
