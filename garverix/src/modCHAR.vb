''' <summary>
''' Converts between integer codes and characters using two parallel tables that are filled on first
''' use. ChrK maps a code to its paired character and otherwise falls back to ChrW. AscK does the
''' reverse, then folds some accented letters to plain ones and maps other characters above 127 to a
''' space. Both functions call load first, so they share the tables.
''' </summary>
Public Module modCHAR
    ''' <summary>
    ''' Index i here pairs with index i in convertSTR, so both arrays must keep the same length and
    ''' order.
    ''' </summary>
    Private convertCODE() As Integer
    Private convertSTR() As Char

    Private Sub load()
        ' A non-Nothing convertCODE marks both tables as loaded.
        If Not convertCODE Is Nothing Then Exit Sub
        convertCODE = New Integer() {&H0, &H2, &H4, &H5, &H6, &H7, &H8, _
                                     &H9, &HE, &HF, &H11, &H1F, &H5B, &H5C, _
                                     &H5D, &H60, &H7B, &H7C, &H7D, &H7E, &H7F}
        convertSTR = New Char() {"@", "$", "è", "é", "ù", "ì", "ò", _
                                 "Ç", "Å", "å", "_", "É", "Ä", "Ö", _
                                 "Ñ", "¿", "ä", "ö", "ñ", "ü", "à"}
    End Sub
    Public Function ChrK(ByVal code As Integer) As Char
        load()
        Dim i As Integer = 0
        Dim k As Integer
        ' This is a linear scan where the first match wins; for example, &H11 sits at index 10 and
        ' returns "_".
        For Each k In convertCODE
            If k = code Then
                Return convertSTR(i)
            End If
            i = i + 1
        Next
        ' Codes not in the table come back as their Unicode character, so 65 gives "A".
        Return ChrW(code)
    End Function
    Public Function AscK(ByVal c As Char) As Integer
        load()
        Dim i As Integer = 0
        Dim k As Char
        ' The table is checked before the plain fallback, so "_" returns &H11 rather than its own
        ' code.
        For Each k In convertSTR
            If k = c Then
                Return convertCODE(i)
            End If
            i = i + 1
        Next
        Select Case c
            Case "á" ' A'
                Return AscW("a")
            Case "ë" ' E'
                Return AscW("e")
            Case "í", "ï" ' I'
                Return AscW("i")
            Case "ó" ' O'
                Return AscW("o")
            Case "ú" ' U'
                Return AscW("u")
            Case "À", "Á" ' A'
                Return AscW("A")
            Case "È", "Ë" ' E'
                Return AscW("E")
            Case "Ì", "Í", "Ï" ' I'
                Return AscW("I")
            Case "Ò", "Ó" ' O'
                Return AscW("O")
            Case "Ù", "Ú", "Ü" ' U'
                Return AscW("U")
            Case Else
                ' A character that is in neither the table nor the cases above and has an Asc
                ' value above 127 becomes 32.
                If Asc(c) > 127 Then
                    Return AscW(" ")
                Else : Return Asc(c)
                End If
        End Select
    End Function

End Module
