''' <summary>
''' Declares a public class whose declaration here contains no members or behavior.
''' </summary>
Public Class TLP

End Class
