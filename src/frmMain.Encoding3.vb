' Builds a short code from the first three characters of the shared extension value by mirroring
' each one (a↔z, b↔y, …, 0↔9) and joining the results with hyphens in reverse order. The encoding3
' method reads the fields extension, p, q and r. It fills p, q and r as working state, then shows
' the finished string in txtCodeEncrypt and lblCodeEncrypt. For example, "Mp3" becomes "6-k-n".
' Characters other than letters and digits are dropped, so the output can have fewer than three
' parts.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result goes out only through the two controls written at the end, so a caller reads it
    ''' from txtCodeEncrypt or lblCodeEncrypt. It also overwrites the shared p, q and r, so their
    ''' earlier values are lost.
    ''' </summary>
    Private Function encoding3()
        ' Characters are taken from position 3 down to 1, which reverses their order in the
        ' output. Mid is 1-based and returns an empty string past the end, so an extension shorter
        ' than three characters leaves the later parts empty and unmatched.
        p = Mid(extension, 3, 1) 'nilai depan
        q = Mid(extension, 2, 1) 'nilai tengah
        r = Mid(extension, 1, 1) 'nilai akhir

        ' Lowercasing lets "A" and "a" hit the same branch, so the case of the input never shows
        ' in the output.
        p = LCase(p) 'mengubah menjadi huruf kecil
        q = LCase(q) 'mengubah menjadi huruf kecil
        r = LCase(r) 'mengubah menjadi huruf kecil

        ' The first part has no leading hyphen and later parts do. If p matches nothing, strSub
        ' stays empty and the result starts with a hyphen, e.g. "-k-n".
        Dim strSub As String = ""

        'proses encoding pertama sesuai dengan nilai p
        If p = "a" Then
            ' Each letter maps to its mirror in the alphabet: the letter at position n goes to
            ' position 27−n. "a" (1) goes to "z" (26), and "m" (13) goes to "n" (14).
            strSub = "z"
        ElseIf p = "b" Then
            strSub = "y"
        ElseIf p = "c" Then
            strSub = "x"
        ElseIf p = "d" Then
            strSub = "w"
        ElseIf p = "e" Then
            strSub = "v"
        ElseIf p = "f" Then
            strSub = "u"
        ElseIf p = "g" Then
            strSub = "t"
        ElseIf p = "h" Then
            strSub = "s"
        ElseIf p = "i" Then
            strSub = "r"
        ElseIf p = "j" Then
            strSub = "q"
        ElseIf p = "k" Then
            strSub = "p"
        ElseIf p = "l" Then
            strSub = "o"
        ElseIf p = "m" Then
            strSub = "n"
        ElseIf p = "n" Then
            strSub = "m"
        ElseIf p = "o" Then
            strSub = "l"
        ElseIf p = "p" Then
            strSub = "k"
        ElseIf p = "q" Then
            strSub = "j"
        ElseIf p = "r" Then
            strSub = "i"
        ElseIf p = "s" Then
            strSub = "h"
        ElseIf p = "t" Then
            strSub = "g"
        ElseIf p = "u" Then
            strSub = "f"
        ElseIf p = "v" Then
            strSub = "e"
        ElseIf p = "w" Then
            strSub = "d"
        ElseIf p = "x" Then
            strSub = "c"
        ElseIf p = "y" Then
            strSub = "b"
        ElseIf p = "z" Then
            strSub = "a"
        ElseIf p = "0" Then
            ' Each digit d becomes 9−d, so "3" becomes "6" and "9" becomes "0". The mapping is its
            ' own inverse, so applying it twice gives back the original character.
            strSub = "9"
        ElseIf p = "1" Then
            strSub = "8"
        ElseIf p = "2" Then
            strSub = "7"
        ElseIf p = "3" Then
            strSub = "6"
        ElseIf p = "4" Then
            strSub = "5"
        ElseIf p = "5" Then
            strSub = "4"
        ElseIf p = "6" Then
            strSub = "3"
        ElseIf p = "7" Then
            strSub = "2"
        ElseIf p = "8" Then
            strSub = "1"
        ElseIf p = "9" Then
            strSub = "0"
        End If

        'proses encoding kedua sesuai dengan nilai q
        If q = "a" Then
            ' Each second-stage branch appends a hyphen plus the mirrored character. When q
            ' matches no branch, nothing is appended, so neither the separator nor a character
            ' appears for that position.
            strSub = strSub & "-z"
        ElseIf q = "b" Then
            strSub = strSub & "-y"
        ElseIf q = "c" Then
            strSub = strSub & "-x"
        ElseIf q = "d" Then
            strSub = strSub & "-w"
        ElseIf q = "e" Then
            strSub = strSub & "-v"
        ElseIf q = "f" Then
            strSub = strSub & "-u"
        ElseIf q = "g" Then
            strSub = strSub & "-t"
        ElseIf q = "h" Then
            strSub = strSub & "-s"
        ElseIf q = "i" Then
            strSub = strSub & "-r"
        ElseIf q = "j" Then
            strSub = strSub & "-q"
        ElseIf q = "k" Then
            strSub = strSub & "-p"
        ElseIf q = "l" Then
            strSub = strSub & "-o"
        ElseIf q = "m" Then
            strSub = strSub & "-n"
        ElseIf q = "n" Then
            strSub = strSub & "-m"
        ElseIf q = "o" Then
            strSub = strSub & "-l"
        ElseIf q = "p" Then
            strSub = strSub & "-k"
        ElseIf q = "q" Then
            strSub = strSub & "-j"
        ElseIf q = "r" Then
            strSub = strSub & "-i"
        ElseIf q = "s" Then
            strSub = strSub & "-h"
        ElseIf q = "t" Then
            strSub = strSub & "-g"
        ElseIf q = "u" Then
            strSub = strSub & "-f"
        ElseIf q = "v" Then
            strSub = strSub & "-e"
        ElseIf q = "w" Then
            strSub = strSub & "-d"
        ElseIf q = "x" Then
            strSub = strSub & "-c"
        ElseIf q = "y" Then
            strSub = strSub & "-b"
        ElseIf q = "z" Then
            strSub = strSub & "-a"
        ElseIf q = "0" Then
            strSub = strSub & "-9"
        ElseIf q = "1" Then
            strSub = strSub & "-8"
        ElseIf q = "2" Then
            strSub = strSub & "-7"
        ElseIf q = "3" Then
            strSub = strSub & "-6"
        ElseIf q = "4" Then
            strSub = strSub & "-5"
        ElseIf q = "5" Then
            strSub = strSub & "-4"
        ElseIf q = "6" Then
            strSub = strSub & "-3"
        ElseIf q = "7" Then
            strSub = strSub & "-2"
        ElseIf q = "8" Then
            strSub = strSub & "-1"
        ElseIf q = "9" Then
            strSub = strSub & "-0"
        End If

        'proses encoding ketiga sesuai dengan nilai r
        If r = "a" Then
            ' r holds the first character of extension, so its mirror comes last. Tracing "txt":
            ' p="t"→"g", q="x"→"-c", r="t"→"-g", giving "g-c-g".
            strSub = strSub & "-z"
        ElseIf r = "b" Then
            strSub = strSub & "-y"
        ElseIf r = "c" Then
            strSub = strSub & "-x"
        ElseIf r = "d" Then
            strSub = strSub & "-w"
        ElseIf r = "e" Then
            strSub = strSub & "-v"
        ElseIf r = "f" Then
            strSub = strSub & "-u"
        ElseIf r = "g" Then
            strSub = strSub & "-t"
        ElseIf r = "h" Then
            strSub = strSub & "-s"
        ElseIf r = "i" Then
            strSub = strSub & "-r"
        ElseIf r = "j" Then
            strSub = strSub & "-q"
        ElseIf r = "k" Then
            strSub = strSub & "-p"
        ElseIf r = "l" Then
            strSub = strSub & "-o"
        ElseIf r = "m" Then
            strSub = strSub & "-n"
        ElseIf r = "n" Then
            strSub = strSub & "-m"
        ElseIf r = "o" Then
            strSub = strSub & "-l"
        ElseIf r = "p" Then
            strSub = strSub & "-k"
        ElseIf r = "q" Then
            strSub = strSub & "-j"
        ElseIf r = "r" Then
            strSub = strSub & "-i"
        ElseIf r = "s" Then
            strSub = strSub & "-h"
        ElseIf r = "t" Then
            strSub = strSub & "-g"
        ElseIf r = "u" Then
            strSub = strSub & "-f"
        ElseIf r = "v" Then
            strSub = strSub & "-e"
        ElseIf r = "w" Then
            strSub = strSub & "-d"
        ElseIf r = "x" Then
            strSub = strSub & "-c"
        ElseIf r = "y" Then
            strSub = strSub & "-b"
        ElseIf r = "z" Then
            strSub = strSub & "-a"
        ElseIf r = "0" Then
            strSub = strSub & "-9"
        ElseIf r = "1" Then
            strSub = strSub & "-8"
        ElseIf r = "2" Then
            strSub = strSub & "-7"
        ElseIf r = "3" Then
            strSub = strSub & "-6"
        ElseIf r = "4" Then
            strSub = strSub & "-5"
        ElseIf r = "5" Then
            strSub = strSub & "-4"
        ElseIf r = "6" Then
            strSub = strSub & "-3"
        ElseIf r = "7" Then
            strSub = strSub & "-2"
        ElseIf r = "8" Then
            strSub = strSub & "-1"
        ElseIf r = "9" Then
            strSub = strSub & "-0"
        End If

        ' Both controls get the same string. Code that reads either control sees the same code.
        txtCodeEncrypt.Text = strSub 'menambahkan teks ke txtCodeEncrypt.Text
        lblCodeEncrypt.Text = strSub 'output ke lblCodeEncrypt
    End Function

End Class
