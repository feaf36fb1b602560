' Turns the three tokens of a scheme-6 code into a file extension and appends it to the decrypt
' destination. btnDecrypt_Click fills w, y and x from the first three dash-separated words of the
' code and saves the current destination. It calls decoding6 when the code ends in 6. Each token
' is looked up in a fixed table of letter and digit tokens, and the three characters are written
' in the order y, x, w. The two snapshot fields hold the destination and output name as they were
' before that append.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decrypt-side output name. The browse handler and OpenFromPath set it to the base file name
    ''' with .dxs removed, and each decoder overwrites it with the full destination path plus the
    ''' decoded extension.
    ''' </summary>
    Private strOutputDecrypt As String
    ''' <summary>
    ''' Copy of txtDestinationDecrypt.Text, taken in btnDecrypt_Click just before a decoder appends
    ''' an extension.
    ''' </summary>
    Private strDestinationBeforeDecrypt As String
    ''' <summary>
    ''' Copy of strOutputDecrypt, taken at the same moment as strDestinationBeforeDecrypt.
    ''' </summary>
    Private strOutputBeforeDecrypt As String

    ''' <summary>
    ''' Writes the extension as y's character, then x's, then w's. For example, the code
    ''' d8d-e9e-p20p-6 gives w = c, y = d and x = o, so .doc is appended. The effect is on
    ''' strOutputDecrypt and the destination box; the return value is Nothing.
    ''' </summary>
    Private Function decoding6() As Object
        ' Each part starts empty, so a missing or unknown token shortens the extension instead of
        ' raising an error.
        Dim b1 As String = ""
        Dim b2 As String = ""
        Dim b3 As String = ""


        ' Letter tokens run from b6b for a to a31a for z. The chain stops at the first token that
        ' matches.
        If w = "b6b" Then
            b1 = "a"
        ElseIf w = "c7c" Then
            b1 = "b"
        ElseIf w = "d8d" Then
            b1 = "c"
        ElseIf w = "e9e" Then
            b1 = "d"
        ElseIf w = "f10f" Then
            b1 = "e"
        ElseIf w = "g11g" Then
            b1 = "f"
        ElseIf w = "h12h" Then
            b1 = "g"
        ElseIf w = "i13i" Then
            b1 = "h"
        ElseIf w = "j14j" Then
            b1 = "i"
        ElseIf w = "k15k" Then
            b1 = "j"
        ElseIf w = "l16l" Then
            b1 = "k"
        ElseIf w = "m17m" Then
            b1 = "l"
        ElseIf w = "n18n" Then
            b1 = "m"
        ElseIf w = "o19o" Then
            b1 = "n"
        ElseIf w = "p20p" Then
            b1 = "o"
        ElseIf w = "q21q" Then
            b1 = "p"
        ElseIf w = "r22r" Then
            b1 = "q"
        ElseIf w = "s23s" Then
            b1 = "r"
        ElseIf w = "t24t" Then
            b1 = "s"
        ElseIf w = "u25u" Then
            b1 = "t"
        ElseIf w = "v26v" Then
            b1 = "u"
        ElseIf w = "w27w" Then
            b1 = "v"
        ElseIf w = "x28x" Then
            b1 = "w"
        ElseIf w = "y29y" Then
            b1 = "x"
        ElseIf w = "z30z" Then
            b1 = "y"
        ElseIf w = "a31a" Then
            b1 = "z"


        ElseIf w = "a9a" Then
            ' Digit tokens follow a second table, a9a for 0 through j0j for 9, and are tested
            ' after the letter tokens.
            b1 = "0"
        ElseIf w = "b8b" Then
            b1 = "1"
        ElseIf w = "c7c" Then
            b1 = "2"
        ElseIf w = "d6d" Then
            b1 = "3"
        ElseIf w = "e5e" Then
            b1 = "4"
        ElseIf w = "f4f" Then
            b1 = "5"
        ElseIf w = "g3g" Then
            b1 = "6"
        ElseIf w = "h2h" Then
            b1 = "7"
        ElseIf w = "i1i" Then
            b1 = "8"
        ElseIf w = "j0j" Then
            b1 = "9"
        End If

        ' The same table is applied to y, whose character comes first in the extension.
        If y = "b6b" Then
            b2 = "a"
        ElseIf y = "c7c" Then
            b2 = "b"
        ElseIf y = "d8d" Then
            b2 = "c"
        ElseIf y = "e9e" Then
            b2 = "d"
        ElseIf y = "f10f" Then
            b2 = "e"
        ElseIf y = "g11g" Then
            b2 = "f"
        ElseIf y = "h12h" Then
            b2 = "g"
        ElseIf y = "i13i" Then
            b2 = "h"
        ElseIf y = "j14j" Then
            b2 = "i"
        ElseIf y = "k15k" Then
            b2 = "j"
        ElseIf y = "l16l" Then
            b2 = "k"
        ElseIf y = "m17m" Then
            b2 = "l"
        ElseIf y = "n18n" Then
            b2 = "m"
        ElseIf y = "o19o" Then
            b2 = "n"
        ElseIf y = "p20p" Then
            b2 = "o"
        ElseIf y = "q21q" Then
            b2 = "p"
        ElseIf y = "r22r" Then
            b2 = "q"
        ElseIf y = "s23s" Then
            b2 = "r"
        ElseIf y = "t24t" Then
            b2 = "s"
        ElseIf y = "u25u" Then
            b2 = "t"
        ElseIf y = "v26v" Then
            b2 = "u"
        ElseIf y = "w27w" Then
            b2 = "v"
        ElseIf y = "x28x" Then
            b2 = "w"
        ElseIf y = "y29y" Then
            b2 = "x"
        ElseIf y = "z30z" Then
            b2 = "y"
        ElseIf y = "a31a" Then
            b2 = "z"

        ElseIf y = "a9a" Then
            b2 = "0"
        ElseIf y = "b8b" Then
            b2 = "1"
        ElseIf y = "c7c" Then
            b2 = "2"
        ElseIf y = "d6d" Then
            b2 = "3"
        ElseIf y = "e5e" Then
            b2 = "4"
        ElseIf y = "f4f" Then
            b2 = "5"
        ElseIf y = "g3g" Then
            b2 = "6"
        ElseIf y = "h2h" Then
            b2 = "7"
        ElseIf y = "i1i" Then
            b2 = "8"
        ElseIf y = "j0j" Then
            b2 = "9"
        End If


        ' The same table is applied to x, giving the middle character.
        If x = "b6b" Then
            b3 = "a"
        ElseIf x = "c7c" Then
            b3 = "b"
        ElseIf x = "d8d" Then
            b3 = "c"
        ElseIf x = "e9e" Then
            b3 = "d"
        ElseIf x = "f10f" Then
            b3 = "e"
        ElseIf x = "g11g" Then
            b3 = "f"
        ElseIf x = "h12h" Then
            b3 = "g"
        ElseIf x = "i13i" Then
            b3 = "h"
        ElseIf x = "j14j" Then
            b3 = "i"
        ElseIf x = "k15k" Then
            b3 = "j"
        ElseIf x = "l16l" Then
            b3 = "k"
        ElseIf x = "m17m" Then
            b3 = "l"
        ElseIf x = "n18n" Then
            b3 = "m"
        ElseIf x = "o19o" Then
            b3 = "n"
        ElseIf x = "p20p" Then
            b3 = "o"
        ElseIf x = "q21q" Then
            b3 = "p"
        ElseIf x = "r22r" Then
            b3 = "q"
        ElseIf x = "s23s" Then
            b3 = "r"
        ElseIf x = "t24t" Then
            b3 = "s"
        ElseIf x = "u25u" Then
            b3 = "t"
        ElseIf x = "v26v" Then
            b3 = "u"
        ElseIf x = "w27w" Then
            b3 = "v"
        ElseIf x = "x28x" Then
            b3 = "w"
        ElseIf x = "y29y" Then
            b3 = "x"
        ElseIf x = "z30z" Then
            b3 = "y"
        ElseIf x = "a31a" Then
            b3 = "z"

        ElseIf x = "a9a" Then
            b3 = "0"
        ElseIf x = "b8b" Then
            b3 = "1"
        ElseIf x = "c7c" Then
            b3 = "2"
        ElseIf x = "d6d" Then
            b3 = "3"
        ElseIf x = "e5e" Then
            b3 = "4"
        ElseIf x = "f4f" Then
            b3 = "5"
        ElseIf x = "g3g" Then
            b3 = "6"
        ElseIf x = "h2h" Then
            b3 = "7"
        ElseIf x = "i1i" Then
            b3 = "8"
        ElseIf x = "j0j" Then
            b3 = "9"
        End If

        ' Appends a dot and the three characters to the trimmed destination, so C:\docs\report.v1
        ' becomes C:\docs\report.v1.doc. If all three tokens are unknown, only a trailing dot is
        ' added.
        strOutputDecrypt = Trim(txtDestinationDecrypt.Text) & "." & b2 & b3 & b1
        ' The box now holds the path that btnDecrypt_Click passes to EncryptOrDecryptFile as the
        ' output file.
        txtDestinationDecrypt.Text = strOutputDecrypt
        Return Nothing
    End Function

End Class
