' Stand-in for the colour dialog that Mono provides, whose Color setter skips a colour equal to
' the one set before, even after another was picked in the dialog: the dialog then opened at the
' picked colour, not at the one it was given. Everything else is Mono's dialog.
Public Class ColorDialog
    Inherits System.Windows.Forms.ColorDialog

    Public Shadows Property Color As Color
        Get
            Return MyBase.Color
        End Get
        Set(ByVal value As Color)
            MyBase.Color = Color.Empty
            MyBase.Color = value
        End Set
    End Property

End Class
