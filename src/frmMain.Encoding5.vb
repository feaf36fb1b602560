' Turns the first three characters of a file extension into a hyphen-separated code string and
' shows it on the form. The function reads the shared extension value, takes its first, third and
' second characters, lowercases them and maps each through the same letter-and-digit table. The
' mapped pieces are joined in that order, and the result is written to both the encrypt text box
' and the encrypt label.
Imports System
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing.Graphics
Imports System.Windows.Forms
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the label from the first three characters of extension, in the order first, third,
    ''' second, and writes it to txtCodeEncrypt and lblCodeEncrypt. For example, "txt" gives 60-60-72.
    ''' </summary>
    Private Function encoding5()

        ' Mid is 1-based and returns an empty string when the position lies past the end, so a
        ' short extension leaves the missing positions empty instead of failing; characters after
        ' the third are never read.
        p = Mid(extension, 1, 1)
        q = Mid(extension, 3, 1)
        r = Mid(extension, 2, 1)

        ' Lowercasing lets "TXT" and "txt" produce the same code, because every branch below
        ' compares only against lowercase letters and digits.
        p = LCase(p)
        q = LCase(q)
        r = LCase(r)

        ' Starting from an empty string matters when p matches no branch: code then stays empty,
        ' and the next segment begins with a hyphen.
        Dim code As String = ""

        ' Each letter maps to three times its alphabet position, from a=1 giving 3 up to z=26
        ' giving 78; for instance "m", the 13th letter, gives 39.
        If p = "a" Then
            code = "3"
        ElseIf p = "b" Then
            code = "6"
        ElseIf p = "c" Then
            code = "9"
        ElseIf p = "d" Then
            code = "12"
        ElseIf p = "e" Then
            code = "15"
        ElseIf p = "f" Then
            code = "18"
        ElseIf p = "g" Then
            code = "21"
        ElseIf p = "h" Then
            code = "24"
        ElseIf p = "i" Then
            code = "27"
        ElseIf p = "j" Then
            code = "30"
        ElseIf p = "k" Then
            code = "33"
        ElseIf p = "l" Then
            code = "36"
        ElseIf p = "m" Then
            code = "39"
        ElseIf p = "n" Then
            code = "42"
        ElseIf p = "o" Then
            code = "45"
        ElseIf p = "p" Then
            code = "48"
        ElseIf p = "q" Then
            code = "51"
        ElseIf p = "r" Then
            code = "54"
        ElseIf p = "s" Then
            code = "57"
        ElseIf p = "t" Then
            code = "60"
        ElseIf p = "u" Then
            code = "63"
        ElseIf p = "v" Then
            code = "66"
        ElseIf p = "w" Then
            code = "69"
        ElseIf p = "x" Then
            code = "72"
        ElseIf p = "y" Then
            code = "75"
        ElseIf p = "z" Then
            code = "78"
        ElseIf p = "0" Then
            code = "aa"
        ElseIf p = "1" Then
            code = "bb"
        ElseIf p = "2" Then
            code = "cc"
        ElseIf p = "3" Then
            code = "dd"
        ElseIf p = "4" Then
            code = "ee"
        ElseIf p = "5" Then
            code = "ff"
        ElseIf p = "6" Then
            code = "gg"
        ElseIf p = "7" Then
            code = "hh"
        ElseIf p = "8" Then
            code = "ii"
        ElseIf p = "9" Then
            code = "jj"

        End If

        ' The third character uses the same table as p, but every piece carries a leading hyphen.
        ' A blank or unlisted character, such as punctuation, a space or a non-Latin letter, adds
        ' nothing, so "c" alone yields just "9".
        If q = "a" Then
            code = code + "-3"
        ElseIf q = "b" Then
            code = code + "-6"
        ElseIf q = "c" Then
            code = code + "-9"
        ElseIf q = "d" Then
            code = code + "-12"
        ElseIf q = "e" Then
            code = code + "-15"
        ElseIf q = "f" Then
            code = code + "-18"
        ElseIf q = "g" Then
            code = code + "-21"
        ElseIf q = "h" Then
            code = code + "-24"
        ElseIf q = "i" Then
            code = code + "-27"
        ElseIf q = "j" Then
            code = code + "-30"
        ElseIf q = "k" Then
            code = code + "-33"
        ElseIf q = "l" Then
            code = code + "-36"
        ElseIf q = "m" Then
            code = code + "-39"
        ElseIf q = "n" Then
            code = code + "-42"
        ElseIf q = "o" Then
            code = code + "-45"
        ElseIf q = "p" Then
            code = code + "-48"
        ElseIf q = "q" Then
            code = code + "-51"
        ElseIf q = "r" Then
            code = code + "-54"
        ElseIf q = "s" Then
            code = code + "-57"
        ElseIf q = "t" Then
            code = code + "-60"
        ElseIf q = "u" Then
            code = code + "-63"
        ElseIf q = "v" Then
            code = code + "-66"
        ElseIf q = "w" Then
            code = code + "-69"
        ElseIf q = "x" Then
            code = code + "-72"
        ElseIf q = "y" Then
            code = code + "-75"
        ElseIf q = "z" Then
            code = code + "-78"
        ElseIf q = "0" Then
            code = code + "-aa"
        ElseIf q = "1" Then
            code = code + "-bb"
        ElseIf q = "2" Then
            code = code + "-cc"
        ElseIf q = "3" Then
            code = code + "-dd"
        ElseIf q = "4" Then
            code = code + "-ee"
        ElseIf q = "5" Then
            code = code + "-ff"
        ElseIf q = "6" Then
            code = code + "-gg"
        ElseIf q = "7" Then
            code = code + "-hh"
        ElseIf q = "8" Then
            code = code + "-ii"
        ElseIf q = "9" Then
            code = code + "-jj"

        End If

        ' The second character is appended last. Because a blank q adds nothing, "ab" becomes
        ' "3-6" with one hyphen, and "_ab" yields "-6-3": the unlisted first character leaves code
        ' empty before q's "-6" and r's "-3" are added.
        If r = "a" Then
            code = code + "-3"
        ElseIf r = "b" Then
            code = code + "-6"
        ElseIf r = "c" Then
            code = code + "-9"
        ElseIf r = "d" Then
            code = code + "-12"
        ElseIf r = "e" Then
            code = code + "-15"
        ElseIf r = "f" Then
            code = code + "-18"
        ElseIf r = "g" Then
            code = code + "-21"
        ElseIf r = "h" Then
            code = code + "-24"
        ElseIf r = "i" Then
            code = code + "-27"
        ElseIf r = "j" Then
            code = code + "-30"
        ElseIf r = "k" Then
            code = code + "-33"
        ElseIf r = "l" Then
            code = code + "-36"
        ElseIf r = "m" Then
            code = code + "-39"
        ElseIf r = "n" Then
            code = code + "-42"
        ElseIf r = "o" Then
            code = code + "-45"
        ElseIf r = "p" Then
            code = code + "-48"
        ElseIf r = "q" Then
            code = code + "-51"
        ElseIf r = "r" Then
            code = code + "-54"
        ElseIf r = "s" Then
            code = code + "-57"
        ElseIf r = "t" Then
            code = code + "-60"
        ElseIf r = "u" Then
            code = code + "-63"
        ElseIf r = "v" Then
            code = code + "-66"
        ElseIf r = "w" Then
            code = code + "-69"
        ElseIf r = "x" Then
            code = code + "-72"
        ElseIf r = "y" Then
            code = code + "-75"
        ElseIf r = "z" Then
            code = code + "-78"
        ElseIf r = "0" Then
            code = code + "-aa"
        ElseIf r = "1" Then
            code = code + "-bb"
        ElseIf r = "2" Then
            code = code + "-cc"
        ElseIf r = "3" Then
            code = code + "-dd"
        ElseIf r = "4" Then
            code = code + "-ee"
        ElseIf r = "5" Then
            code = code + "-ff"
        ElseIf r = "6" Then
            code = code + "-gg"
        ElseIf r = "7" Then
            code = code + "-hh"
        ElseIf r = "8" Then
            code = code + "-ii"
        ElseIf r = "9" Then
            code = code + "-jj"

        End If

        ' The same string goes to both the editable text box and the label, so the two show
        ' identical codes after each call.
        Me.txtCodeEncrypt.Text = code
        Me.lblCodeEncrypt.Text = code

    End Function

End Class
