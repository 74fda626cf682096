''' <summary>
''' Battle keeps a field of this type; no members are defined.
''' </summary>
Public Class Enemy_Action
End Class
