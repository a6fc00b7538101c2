Option Strict On
Option Explicit On

Partial Public Class testmasterpage
End Class
