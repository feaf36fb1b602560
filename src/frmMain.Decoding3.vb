' Reverses three single characters with a mirror substitution and appends them to the decrypt
' output box. Each lowercase letter swaps with the letter at the same distance from the other end
' of the alphabet, and each digit d becomes 9 minus d. The method reads w, y and x without
' changing them. It builds its output from the box's current text, so each call extends whatever
' earlier calls left there. Applying the mapping twice returns the original character.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The function is declared without a return type, which Option Strict Off permits, so it is
    ''' typed Object. Its effect comes through txtDestinationDecrypt and strOutputDecrypt, not
    ''' through a returned value.
    ''' </summary>
    Private Function decoding3()
        Dim decodedW, decodedY, decodedX As String
        ' Each result starts empty, so a value that matches no branch adds nothing to the output
        ' instead of raising an error. Examples are a punctuation mark or a string longer than one
        ' character.
        decodedW = ""
        decodedY = ""
        decodedX = ""
        ' Letters map by position: a letter n places after "a" becomes the letter n places before
        ' "z". For example, "c" (2) gives "x" (25 - 2 = 23). Only the first matching branch runs,
        ' and each branch tests one exact single-character string.
        If w = "z" Then
            decodedW = "a"
        ElseIf w = "y" Then
            decodedW = "b"
        ElseIf w = "x" Then
            decodedW = "c"
        ElseIf w = "w" Then
            decodedW = "d"
        ElseIf w = "v" Then
            decodedW = "e"
        ElseIf w = "u" Then
            decodedW = "f"
        ElseIf w = "t" Then
            decodedW = "g"
        ElseIf w = "s" Then
            decodedW = "h"
        ElseIf w = "r" Then
            decodedW = "i"
        ElseIf w = "q" Then
            decodedW = "j"
        ElseIf w = "p" Then
            decodedW = "k"
        ElseIf w = "o" Then
            decodedW = "l"
        ElseIf w = "n" Then
            decodedW = "m"
        ElseIf w = "m" Then
            decodedW = "n"
        ElseIf w = "l" Then
            decodedW = "o"
        ElseIf w = "k" Then
            decodedW = "p"
        ElseIf w = "j" Then
            decodedW = "q"
        ElseIf w = "i" Then
            decodedW = "r"
        ElseIf w = "h" Then
            decodedW = "s"
        ElseIf w = "g" Then
            decodedW = "t"
        ElseIf w = "f" Then
            decodedW = "u"
        ElseIf w = "e" Then
            decodedW = "v"
        ElseIf w = "d" Then
            decodedW = "w"
        ElseIf w = "c" Then
            decodedW = "x"
        ElseIf w = "b" Then
            decodedW = "y"
        ElseIf w = "a" Then
            decodedW = "z"
        ElseIf w = "9" Then
            decodedW = "0"
        ElseIf w = "8" Then
            decodedW = "1"
        ElseIf w = "7" Then
            decodedW = "2"
        ElseIf w = "6" Then
            decodedW = "3"
        ElseIf w = "5" Then
            decodedW = "4"
        ElseIf w = "4" Then
            decodedW = "5"
        ElseIf w = "3" Then
            decodedW = "6"
        ElseIf w = "2" Then
            decodedW = "7"
        ElseIf w = "1" Then
            decodedW = "8"
        ElseIf w = "0" Then
            decodedW = "9"
        End If

        ' This is the same mapping as for w, applied to y. It is kept in its own variable so the
        ' output can be assembled in a different order from the one used to compute it.
        If y = "z" Then
            decodedY = "a"
        ElseIf y = "y" Then
            decodedY = "b"
        ElseIf y = "x" Then
            decodedY = "c"
        ElseIf y = "w" Then
            decodedY = "d"
        ElseIf y = "v" Then
            decodedY = "e"
        ElseIf y = "u" Then
            decodedY = "f"
        ElseIf y = "t" Then
            decodedY = "g"
        ElseIf y = "s" Then
            decodedY = "h"
        ElseIf y = "r" Then
            decodedY = "i"
        ElseIf y = "q" Then
            decodedY = "j"
        ElseIf y = "p" Then
            decodedY = "k"
        ElseIf y = "o" Then
            decodedY = "l"
        ElseIf y = "n" Then
            decodedY = "m"
        ElseIf y = "m" Then
            decodedY = "n"
        ElseIf y = "l" Then
            decodedY = "o"
        ElseIf y = "k" Then
            decodedY = "p"
        ElseIf y = "j" Then
            decodedY = "q"
        ElseIf y = "i" Then
            decodedY = "r"
        ElseIf y = "h" Then
            decodedY = "s"
        ElseIf y = "g" Then
            decodedY = "t"
        ElseIf y = "f" Then
            decodedY = "u"
        ElseIf y = "e" Then
            decodedY = "v"
        ElseIf y = "d" Then
            decodedY = "w"
        ElseIf y = "c" Then
            decodedY = "x"
        ElseIf y = "b" Then
            decodedY = "y"
        ElseIf y = "a" Then
            decodedY = "z"
        ElseIf y = "9" Then
            decodedY = "0"
        ElseIf y = "8" Then
            decodedY = "1"
        ElseIf y = "7" Then
            decodedY = "2"
        ElseIf y = "6" Then
            decodedY = "3"
        ElseIf y = "5" Then
            decodedY = "4"
        ElseIf y = "4" Then
            decodedY = "5"
        ElseIf y = "3" Then
            decodedY = "6"
        ElseIf y = "2" Then
            decodedY = "7"
        ElseIf y = "1" Then
            decodedY = "8"
        ElseIf y = "0" Then
            decodedY = "9"
        End If

        ' This is the same mapping again, applied to x.
        If x = "z" Then
            decodedX = "a"
        ElseIf x = "y" Then
            decodedX = "b"
        ElseIf x = "x" Then
            decodedX = "c"
        ElseIf x = "w" Then
            decodedX = "d"
        ElseIf x = "v" Then
            decodedX = "e"
        ElseIf x = "u" Then
            decodedX = "f"
        ElseIf x = "t" Then
            decodedX = "g"
        ElseIf x = "s" Then
            decodedX = "h"
        ElseIf x = "r" Then
            decodedX = "i"
        ElseIf x = "q" Then
            decodedX = "j"
        ElseIf x = "p" Then
            decodedX = "k"
        ElseIf x = "o" Then
            decodedX = "l"
        ElseIf x = "n" Then
            decodedX = "m"
        ElseIf x = "m" Then
            decodedX = "n"
        ElseIf x = "l" Then
            decodedX = "o"
        ElseIf x = "k" Then
            decodedX = "p"
        ElseIf x = "j" Then
            decodedX = "q"
        ElseIf x = "i" Then
            decodedX = "r"
        ElseIf x = "h" Then
            decodedX = "s"
        ElseIf x = "g" Then
            decodedX = "t"
        ElseIf x = "f" Then
            decodedX = "u"
        ElseIf x = "e" Then
            decodedX = "v"
        ElseIf x = "d" Then
            decodedX = "w"
        ElseIf x = "c" Then
            decodedX = "x"
        ElseIf x = "b" Then
            decodedX = "y"
        ElseIf x = "a" Then
            decodedX = "z"
        ElseIf x = "9" Then
            decodedX = "0"
        ElseIf x = "8" Then
            decodedX = "1"
        ElseIf x = "7" Then
            decodedX = "2"
        ElseIf x = "6" Then
            decodedX = "3"
        ElseIf x = "5" Then
            decodedX = "4"
        ElseIf x = "4" Then
            decodedX = "5"
        ElseIf x = "3" Then
            decodedX = "6"
        ElseIf x = "2" Then
            decodedX = "7"
        ElseIf x = "1" Then
            decodedX = "8"
        ElseIf x = "0" Then
            decodedX = "9"
        End If
        ' The pieces are joined as X, Y, W, the reverse of the order they were decoded in. Trim
        ' strips leading and trailing spaces from the existing text before the dot separator is
        ' added. With x = "z", y = "y", w = "a" and a box holding " 12 ", the result is "12.abz".
        ' If none of the three matches, only the dot is added.
        strOutputDecrypt = Trim(txtDestinationDecrypt.Text) & "." & decodedX & decodedY & decodedW
        ' Writing back replaces the box contents, so repeated calls keep appending dot-separated
        ' groups. strOutputDecrypt holds a copy of the same string.
        txtDestinationDecrypt.Text = strOutputDecrypt
    End Function


End Class
