Option Strict On
Option Explicit On


Partial Public Class Admin_about

End Class
