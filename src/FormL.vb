''' <summary>
''' Help > License: shows the text of the licence file in FormH's read-only window.
''' </summary>
Public Class FormL
    Inherits FormH

    Public Sub New()
        MyBase.New("DrElsavex-EULA.txt", "Channel 88 License")
    End Sub

End Class
