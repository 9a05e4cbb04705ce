Option Strict On
Option Explicit On

Partial Public Class Admin_adev
End Class
