''' <summary>
''' Battle keeps a field of this type.
''' </summary>
Public Class Party_Action
    Public Sub party_action()

    End Sub


End Class
