' Stand-in for the outside control library UIComponents, written from the program's callers.
Namespace UIComponents

    ''' <summary>A TextBox with the colours the designers set; they are kept, and the box draws the TextBox's own border.</summary>
    Public Class XPTextBox
        Inherits TextBox

        Public Property BorderColor As Color = Color.Black
        Public Property UnderlineColor As Color = Color.Orange
    End Class

    ''' <summary>A component the main window declares; it holds nothing.</summary>
    Public Class TextStyle
        Inherits Component
    End Class

    ''' <summary>A component the main window declares; it holds nothing.</summary>
    Public Class ImageSet
        Inherits Component
    End Class

End Namespace
