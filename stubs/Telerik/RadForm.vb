Public Class Stub
End Class
