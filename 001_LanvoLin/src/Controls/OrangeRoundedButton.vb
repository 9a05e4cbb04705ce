Namespace Controls
    Public Class OrangeRoundedButton
        Inherits SelnoviaButton

        Public Sub New()
            ButtonType = RoundedButtonType.Orange
        End Sub
    End Class
End Namespace
