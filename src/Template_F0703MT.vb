''' <summary>
''' Declares an empty public class that has no members or behavior of its own.
''' </summary>
Public Class Template_F0703MT

End Class
