Option Strict On
Option Explicit On


Partial Public Class MapToSchool
End Class
