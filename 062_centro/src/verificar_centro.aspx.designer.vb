Option Strict On
Option Explicit On

Partial Public Class verificar_centro
End Class
