' Turns the first three characters of the extension value into a dash-joined code and shows it on
' the form. Each character is lowercased, then a letter becomes its character code as decimal text
' (a is 97, z is 122) and a digit becomes a letter from q to z. Three separate If chains build the
' pieces into one shared string, and only the second and third chains add a leading dash. The
' result is written to txtCodeEncrypt and lblCodeEncrypt rather than returned.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a dash-joined code from the first three characters of extension and shows it in
    ''' txtCodeEncrypt and lblCodeEncrypt. Worked example: "Mp3" gives "109-112-t", and "docx" gives
    ''' "100-111-99".
    ''' </summary>
    Private Function encoding1()
        ' Mid takes one character each at positions 1, 2 and 3, and a position past the end of
        ' extension gives an empty string that matches no branch below, so "gz" encodes as
        ' "103-122" with no third part. p, q and r are not declared in this function, so they
        ' still hold the lowercased characters after it returns.
        p = Mid(extension, 1, 1)
        q = Mid(extension, 2, 1)
        r = Mid(extension, 3, 1)
        ' Lowercasing lets uppercase letters use the lowercase branches, so "M" and "m" both give
        ' 109, while digits pass through unchanged.
        p = LCase(p)
        q = LCase(q)
        r = LCase(r)
        ' first accumulates the whole code, not only the first piece, and stays empty if the first
        ' character is outside a to z and 0 to 9.
        Dim first As String = ""
        ' Each letter maps to its character code in decimal, written out as literal text rather
        ' than computed, and the second and third chains repeat the same table.
        If p = "a" Then
            first = "97"
        ElseIf p = "b" Then
            first = "98"
        ElseIf p = "c" Then
            first = "99"
        ElseIf p = "d" Then
            first = "100"
        ElseIf p = "e" Then
            first = "101"
        ElseIf p = "f" Then
            first = "102"
        ElseIf p = "g" Then
            first = "103"
        ElseIf p = "h" Then
            first = "104"
        ElseIf p = "i" Then
            first = "105"
        ElseIf p = "j" Then
            first = "106"
        ElseIf p = "k" Then
            first = "107"
        ElseIf p = "l" Then
            first = "108"
        ElseIf p = "m" Then
            first = "109"
        ElseIf p = "n" Then
            first = "110"
        ElseIf p = "o" Then
            first = "111"
        ElseIf p = "p" Then
            first = "112"
        ElseIf p = "q" Then
            first = "113"
        ElseIf p = "r" Then
            first = "114"
        ElseIf p = "s" Then
            first = "115"
        ElseIf p = "t" Then
            first = "116"
        ElseIf p = "u" Then
            first = "117"
        ElseIf p = "v" Then
            first = "118"
        ElseIf p = "w" Then
            first = "119"
        ElseIf p = "x" Then
            first = "120"
        ElseIf p = "y" Then
            first = "121"
        ElseIf p = "z" Then
            first = "122"
        ElseIf p = "0" Then
            first = "q"
        ElseIf p = "1" Then
            first = "r"
        ElseIf p = "2" Then
            first = "s"
        ElseIf p = "3" Then
            first = "t"
        ElseIf p = "4" Then
            first = "u"
        ElseIf p = "5" Then
            first = "v"
        ElseIf p = "6" Then
            first = "w"
        ElseIf p = "7" Then
            first = "x"
        ElseIf p = "8" Then
            first = "y"
        ElseIf p = "9" Then
            first = "z"
        End If

        ' Every matched branch here and in the third chain adds a dash before its piece whether or
        ' not the first chain matched, so an unmatched first character leaves a leading dash and
        ' "_js" gives "-106-115".
        If q = "a" Then
            first = first + "-97"
        ElseIf q = "b" Then
            first = first + "-98"
        ElseIf q = "c" Then
            first = first + "-99"
        ElseIf q = "d" Then
            first = first + "-100"
        ElseIf q = "e" Then
            first = first + "-101"
        ElseIf q = "f" Then
            first = first + "-102"
        ElseIf q = "g" Then
            first = first + "-103"
        ElseIf q = "h" Then
            first = first + "-104"
        ElseIf q = "i" Then
            first = first + "-105"
        ElseIf q = "j" Then
            first = first + "-106"
        ElseIf q = "k" Then
            first = first + "-107"
        ElseIf q = "l" Then
            first = first + "-108"
        ElseIf q = "m" Then
            first = first + "-109"
        ElseIf q = "n" Then
            first = first + "-110"
        ElseIf q = "o" Then
            first = first + "-111"
        ElseIf q = "p" Then
            first = first + "-112"
        ElseIf q = "q" Then
            first = first + "-113"
        ElseIf q = "r" Then
            first = first + "-114"
        ElseIf q = "s" Then
            first = first + "-115"
        ElseIf q = "t" Then
            first = first + "-116"
        ElseIf q = "u" Then
            first = first + "-117"
        ElseIf q = "v" Then
            first = first + "-118"
        ElseIf q = "w" Then
            first = first + "-119"
        ElseIf q = "x" Then
            first = first + "-120"
        ElseIf q = "y" Then
            first = first + "-121"
        ElseIf q = "z" Then
            first = first + "-122"
        ElseIf q = "0" Then
            first = first + "-q"
        ElseIf q = "1" Then
            first = first + "-r"
        ElseIf q = "2" Then
            first = first + "-s"
        ElseIf q = "3" Then
            first = first + "-t"
        ElseIf q = "4" Then
            first = first + "-u"
        ElseIf q = "5" Then
            first = first + "-v"
        ElseIf q = "6" Then
            first = first + "-w"
        ElseIf q = "7" Then
            first = first + "-x"
        ElseIf q = "8" Then
            first = first + "-y"
        ElseIf q = "9" Then
            first = first + "-z"
        End If
        ' A character that matches no branch, such as punctuation or a non-Latin letter, is
        ' dropped along with its dash, so "a.b" gives "97-98".
        If r = "a" Then
            first = first + "-97"
        ElseIf r = "b" Then
            first = first + "-98"
        ElseIf r = "c" Then
            first = first + "-99"
        ElseIf r = "d" Then
            first = first + "-100"
        ElseIf r = "e" Then
            first = first + "-101"
        ElseIf r = "f" Then
            first = first + "-102"
        ElseIf r = "g" Then
            first = first + "-103"
        ElseIf r = "h" Then
            first = first + "-104"
        ElseIf r = "i" Then
            first = first + "-105"
        ElseIf r = "j" Then
            first = first + "-106"
        ElseIf r = "k" Then
            first = first + "-107"
        ElseIf r = "l" Then
            first = first + "-108"
        ElseIf r = "m" Then
            first = first + "-109"
        ElseIf r = "n" Then
            first = first + "-110"
        ElseIf r = "o" Then
            first = first + "-111"
        ElseIf r = "p" Then
            first = first + "-112"
        ElseIf r = "q" Then
            first = first + "-113"
        ElseIf r = "r" Then
            first = first + "-114"
        ElseIf r = "s" Then
            first = first + "-115"
        ElseIf r = "t" Then
            first = first + "-116"
        ElseIf r = "u" Then
            first = first + "-117"
        ElseIf r = "v" Then
            first = first + "-118"
        ElseIf r = "w" Then
            first = first + "-119"
        ElseIf r = "x" Then
            first = first + "-120"
        ElseIf r = "y" Then
            first = first + "-121"
        ElseIf r = "z" Then
            first = first + "-122"
        ElseIf r = "0" Then
            first = first + "-q"
        ElseIf r = "1" Then
            first = first + "-r"
        ElseIf r = "2" Then
            first = first + "-s"
        ElseIf r = "3" Then
            first = first + "-t"
        ElseIf r = "4" Then
            first = first + "-u"
        ElseIf r = "5" Then
            first = first + "-v"
        ElseIf r = "6" Then
            first = first + "-w"
        ElseIf r = "7" Then
            first = first + "-x"
        ElseIf r = "8" Then
            first = first + "-y"
        ElseIf r = "9" Then
            first = first + "-z"
        End If
        ' The function sets no return value, so callers read the code from these two controls.
        txtCodeEncrypt.Text = first
        lblCodeEncrypt.Text = first

    End Function
End Class
