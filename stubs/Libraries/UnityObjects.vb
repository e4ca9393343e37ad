' Stand-in for the ERP's object library (UnityObjects): the type alone, as the program only
' declares a variable of it.
Namespace UnityObjects
    Public Class UnityApplication
    End Class
End Namespace
