''' <summary>
''' Declares a public class whose body here holds no fields, methods or state.
''' </summary>
Public Class MyMonthDG

End Class
