' Decodes three short tokens, read from w, y and x, into one character each and appends them to
' the decrypt destination textbox. Each token goes through the same fixed table: the strings "3",
' "6", … "78" (multiples of three) give the letters a to z, and the doubled letters "aa" to "jj"
' give the digits 0 to 9. The three characters are joined after a dot in the order w, x, y. The
' result is kept in strOutputDecrypt and also shown in txtDestinationDecrypt. The function assigns
' no return value.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Function decoding5()

        ' Each buffer starts empty, so a token that matches no branch adds nothing to the output,
        ' with no error or placeholder.
        Dim strTmp1 As String = ""
        Dim strTmp2 As String = ""
        Dim strTmp3 As String = ""

        ' Matching is exact string equality, not a numeric comparison, so "03", "3 " or "4" fall
        ' through every branch. The letter's position is the number divided by three: "24" / 3 = 8
        ' gives h, the eighth letter, and "78" / 3 = 26 gives z.
        If w = "3" Then
            strTmp1 = "a"
        ElseIf w = "6" Then
            strTmp1 = "b"
        ElseIf w = "9" Then
            strTmp1 = "c"
        ElseIf w = "12" Then
            strTmp1 = "d"
        ElseIf w = "15" Then
            strTmp1 = "e"
        ElseIf w = "18" Then
            strTmp1 = "f"
        ElseIf w = "21" Then
            strTmp1 = "g"
        ElseIf w = "24" Then
            strTmp1 = "h"
        ElseIf w = "27" Then
            strTmp1 = "i"
        ElseIf w = "30" Then
            strTmp1 = "j"
        ElseIf w = "33" Then
            strTmp1 = "k"
        ElseIf w = "36" Then
            strTmp1 = "l"
        ElseIf w = "39" Then
            strTmp1 = "m"
        ElseIf w = "42" Then
            strTmp1 = "n"
        ElseIf w = "45" Then
            strTmp1 = "o"
        ElseIf w = "48" Then
            strTmp1 = "p"
        ElseIf w = "51" Then
            strTmp1 = "q"
        ElseIf w = "54" Then
            strTmp1 = "r"
        ElseIf w = "57" Then
            strTmp1 = "s"
        ElseIf w = "60" Then
            strTmp1 = "t"
        ElseIf w = "63" Then
            strTmp1 = "u"
        ElseIf w = "66" Then
            strTmp1 = "v"
        ElseIf w = "69" Then
            strTmp1 = "w"
        ElseIf w = "72" Then
            strTmp1 = "x"
        ElseIf w = "75" Then
            strTmp1 = "y"
        ElseIf w = "78" Then
            strTmp1 = "z"
        ElseIf w = "aa" Then
            strTmp1 = "0"
        ElseIf w = "bb" Then
            strTmp1 = "1"
        ElseIf w = "cc" Then
            strTmp1 = "2"
        ElseIf w = "dd" Then
            strTmp1 = "3"
        ElseIf w = "ee" Then
            strTmp1 = "4"
        ElseIf w = "ff" Then
            strTmp1 = "5"
        ElseIf w = "gg" Then
            strTmp1 = "6"
        ElseIf w = "hh" Then
            strTmp1 = "7"
        ElseIf w = "ii" Then
            strTmp1 = "8"
        ElseIf w = "jj" Then
            strTmp1 = "9"
        End If

        ' This is the same table as for w, applied to y. Its character goes last in the output
        ' even though it is decoded second. Any change to the table must be made in all three
        ' chains to keep them in step.
        If y = "3" Then
            strTmp2 = "a"
        ElseIf y = "6" Then
            strTmp2 = "b"
        ElseIf y = "9" Then
            strTmp2 = "c"
        ElseIf y = "12" Then
            strTmp2 = "d"
        ElseIf y = "15" Then
            strTmp2 = "e"
        ElseIf y = "18" Then
            strTmp2 = "f"
        ElseIf y = "21" Then
            strTmp2 = "g"
        ElseIf y = "24" Then
            strTmp2 = "h"
        ElseIf y = "27" Then
            strTmp2 = "i"
        ElseIf y = "30" Then
            strTmp2 = "j"
        ElseIf y = "33" Then
            strTmp2 = "k"
        ElseIf y = "36" Then
            strTmp2 = "l"
        ElseIf y = "39" Then
            strTmp2 = "m"
        ElseIf y = "42" Then
            strTmp2 = "n"
        ElseIf y = "45" Then
            strTmp2 = "o"
        ElseIf y = "48" Then
            strTmp2 = "p"
        ElseIf y = "51" Then
            strTmp2 = "q"
        ElseIf y = "54" Then
            strTmp2 = "r"
        ElseIf y = "57" Then
            strTmp2 = "s"
        ElseIf y = "60" Then
            strTmp2 = "t"
        ElseIf y = "63" Then
            strTmp2 = "u"
        ElseIf y = "66" Then
            strTmp2 = "v"
        ElseIf y = "69" Then
            strTmp2 = "w"
        ElseIf y = "72" Then
            strTmp2 = "x"
        ElseIf y = "75" Then
            strTmp2 = "y"
        ElseIf y = "78" Then
            strTmp2 = "z"
        ElseIf y = "aa" Then
            strTmp2 = "0"
        ElseIf y = "bb" Then
            strTmp2 = "1"
        ElseIf y = "cc" Then
            strTmp2 = "2"
        ElseIf y = "dd" Then
            strTmp2 = "3"
        ElseIf y = "ee" Then
            strTmp2 = "4"
        ElseIf y = "ff" Then
            strTmp2 = "5"
        ElseIf y = "gg" Then
            strTmp2 = "6"
        ElseIf y = "hh" Then
            strTmp2 = "7"
        ElseIf y = "ii" Then
            strTmp2 = "8"
        ElseIf y = "jj" Then
            strTmp2 = "9"
        End If

        ' The same table is applied again for x, whose character sits in the middle of the joined
        ' result.
        If x = "3" Then
            strTmp3 = "a"
        ElseIf x = "6" Then
            strTmp3 = "b"
        ElseIf x = "9" Then
            strTmp3 = "c"
        ElseIf x = "12" Then
            strTmp3 = "d"
        ElseIf x = "15" Then
            strTmp3 = "e"
        ElseIf x = "18" Then
            strTmp3 = "f"
        ElseIf x = "21" Then
            strTmp3 = "g"
        ElseIf x = "24" Then
            strTmp3 = "h"
        ElseIf x = "27" Then
            strTmp3 = "i"
        ElseIf x = "30" Then
            strTmp3 = "j"
        ElseIf x = "33" Then
            strTmp3 = "k"
        ElseIf x = "36" Then
            strTmp3 = "l"
        ElseIf x = "39" Then
            strTmp3 = "m"
        ElseIf x = "42" Then
            strTmp3 = "n"
        ElseIf x = "45" Then
            strTmp3 = "o"
        ElseIf x = "48" Then
            strTmp3 = "p"
        ElseIf x = "51" Then
            strTmp3 = "q"
        ElseIf x = "54" Then
            strTmp3 = "r"
        ElseIf x = "57" Then
            strTmp3 = "s"
        ElseIf x = "60" Then
            strTmp3 = "t"
        ElseIf x = "63" Then
            strTmp3 = "u"
        ElseIf x = "66" Then
            strTmp3 = "v"
        ElseIf x = "69" Then
            strTmp3 = "w"
        ElseIf x = "72" Then
            strTmp3 = "x"
        ElseIf x = "75" Then
            strTmp3 = "y"
        ElseIf x = "78" Then
            strTmp3 = "z"
        ElseIf x = "aa" Then
            strTmp3 = "0"
        ElseIf x = "bb" Then
            strTmp3 = "1"
        ElseIf x = "cc" Then
            strTmp3 = "2"
        ElseIf x = "dd" Then
            strTmp3 = "3"
        ElseIf x = "ee" Then
            strTmp3 = "4"
        ElseIf x = "ff" Then
            strTmp3 = "5"
        ElseIf x = "gg" Then
            strTmp3 = "6"
        ElseIf x = "hh" Then
            strTmp3 = "7"
        ElseIf x = "ii" Then
            strTmp3 = "8"
        ElseIf x = "jj" Then
            strTmp3 = "9"
        End If

        ' The order strTmp1, strTmp3, strTmp2 places the characters as w, x, y. The existing text
        ' is trimmed and kept, so each call appends a dot and up to three characters. For example,
        ' with text "ab", w = "24", x = "aa" and y = "3", the result is "ab.h0a". If no token
        ' matches, only the dot is added.
        strOutputDecrypt = (Trim(txtDestinationDecrypt.Text) & "." & strTmp1 & strTmp3 & strTmp2)
        ' Writing back into the same textbox means the next call appends to this result instead of
        ' replacing it.
        txtDestinationDecrypt.Text = strOutputDecrypt

    End Function

End Class
