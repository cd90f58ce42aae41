' Shared text colours. Texto2a is Texto1a with alpha 150. color1 and color2 copy Texto1b and
' Texto1a once at initialisation, so later changes to those fields are not reflected.
Imports System.Drawing

Namespace Template
Public Module Colores
    Public Texto1a As Color = Color.FromArgb(41, 77, 115)
    Public Texto2a As Color = Color.FromArgb(150, 41, 77, 115)
    Public Texto1b As Color = Color.FromArgb(190, 210, 235)
    Public Texto2b As Color = Color.FromArgb(255, 225, 207)
    Public color1 As Color = Texto1b
    Public color2 As Color = Texto1a
End Module
End Namespace
