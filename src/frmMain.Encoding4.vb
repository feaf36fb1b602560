' Turns the first three characters of the form's extension value into a dash-separated string of
' number groups and shows it on the form. The encoding4 method reads extension and stores its
' first three characters, lowercased, in the p, q and r fields. It looks each one up in the same
' letter-and-digit table and joins the groups it finds with dashes. The result is written to both
' txtCodeEncrypt and lblCodeEncrypt, so extension must be set before the call, and the two
' controls always end up holding the same text.
Option Strict On
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a dash-separated code from the first three characters of extension and shows it in
    ''' txtCodeEncrypt and lblCodeEncrypt. For example, "TXT" or "txt" gives "900-1156-900", and "mp3" gives
    ''' "529-676-66".
    ''' </summary>
    Private Function encoding4() As Object
        ' Mid with a start position past the end of the string returns an empty string, so an
        ' extension shorter than three characters leaves the later fields empty; for "tx", r is
        ' empty and the code becomes "900-1156". These assignments overwrite p, q and r, so any
        ' earlier value they held is lost.
        p = Mid(extension, 1, 1)
        q = Mid(extension, 2, 1)
        r = Mid(extension, 3, 1)

        ' Lowercasing lets the tables below list only a to z. Digits pass through unchanged, and
        ' any other character, such as a dot or an accented letter, matches no branch.
        p = LCase(p)
        q = LCase(q)
        r = LCase(r)

        ' Starts empty because the first group is added without a leading dash, while the second
        ' and third groups each bring their own dash.
        Dim stringTable As String = ""
        ' Letters map to groups rising from 121 for a to 1296 for z, and digits map to groups
        ' falling from 99 for 0 to 00 for 9. The groups are strings, so the "00" for 9 keeps its
        ' leading zero, and a group is two, three or four characters long.
        If p = "a" Then
            stringTable = "121"
        ElseIf p = "b" Then
            stringTable = "144"
        ElseIf p = "c" Then
            stringTable = "169"
        ElseIf p = "d" Then
            stringTable = "196"
        ElseIf p = "e" Then
            stringTable = "225"
        ElseIf p = "f" Then
            stringTable = "256"
        ElseIf p = "g" Then
            stringTable = "289"
        ElseIf p = "h" Then
            stringTable = "324"
        ElseIf p = "i" Then
            stringTable = "361"
        ElseIf p = "j" Then
            stringTable = "400"
        ElseIf p = "k" Then
            stringTable = "441"
        ElseIf p = "l" Then
            stringTable = "484"
        ElseIf p = "m" Then
            stringTable = "529"
        ElseIf p = "n" Then
            stringTable = "576"
        ElseIf p = "o" Then
            stringTable = "625"
        ElseIf p = "p" Then
            stringTable = "676"
        ElseIf p = "q" Then
            stringTable = "729"
        ElseIf p = "r" Then
            stringTable = "784"
        ElseIf p = "s" Then
            stringTable = "841"
        ElseIf p = "t" Then
            stringTable = "900"
        ElseIf p = "u" Then
            stringTable = "961"
        ElseIf p = "v" Then
            stringTable = "1024"
        ElseIf p = "w" Then
            stringTable = "1089"
        ElseIf p = "x" Then
            stringTable = "1156"
        ElseIf p = "y" Then
            stringTable = "1225"
        ElseIf p = "z" Then
            stringTable = "1296"
        ElseIf p = "0" Then
            stringTable = "99"
        ElseIf p = "1" Then
            stringTable = "88"
        ElseIf p = "2" Then
            stringTable = "77"
        ElseIf p = "3" Then
            stringTable = "66"
        ElseIf p = "4" Then
            stringTable = "55"
        ElseIf p = "5" Then
            stringTable = "44"
        ElseIf p = "6" Then
            stringTable = "33"
        ElseIf p = "7" Then
            stringTable = "22"
        ElseIf p = "8" Then
            stringTable = "11"
        ElseIf p = "9" Then
            stringTable = "00"
        End If

        ' The second and third chains repeat the first table entry for entry, so a change to any
        ' mapping has to be made in all three places, or the same character will encode
        ' differently by position. If p matched nothing, stringTable is still empty here and the
        ' result starts with a dash: "#tx" gives "-900-1156".
        If q = "a" Then
            stringTable = stringTable & "-" & "121"
        ElseIf q = "b" Then
            stringTable = stringTable & "-" & "144"
        ElseIf q = "c" Then
            stringTable = stringTable & "-" & "169"
        ElseIf q = "d" Then
            stringTable = stringTable & "-" & "196"
        ElseIf q = "e" Then
            stringTable = stringTable & "-" & "225"
        ElseIf q = "f" Then
            stringTable = stringTable & "-" & "256"
        ElseIf q = "g" Then
            stringTable = stringTable & "-" & "289"
        ElseIf q = "h" Then
            stringTable = stringTable & "-" & "324"
        ElseIf q = "i" Then
            stringTable = stringTable & "-" & "361"
        ElseIf q = "j" Then
            stringTable = stringTable & "-" & "400"
        ElseIf q = "k" Then
            stringTable = stringTable & "-" & "441"
        ElseIf q = "l" Then
            stringTable = stringTable & "-" & "484"
        ElseIf q = "m" Then
            stringTable = stringTable & "-" & "529"
        ElseIf q = "n" Then
            stringTable = stringTable & "-" & "576"
        ElseIf q = "o" Then
            stringTable = stringTable & "-" & "625"
        ElseIf q = "p" Then
            stringTable = stringTable & "-" & "676"
        ElseIf q = "q" Then
            stringTable = stringTable & "-" & "729"
        ElseIf q = "r" Then
            stringTable = stringTable & "-" & "784"
        ElseIf q = "s" Then
            stringTable = stringTable & "-" & "841"
        ElseIf q = "t" Then
            stringTable = stringTable & "-" & "900"
        ElseIf q = "u" Then
            stringTable = stringTable & "-" & "961"
        ElseIf q = "v" Then
            stringTable = stringTable & "-" & "1024"
        ElseIf q = "w" Then
            stringTable = stringTable & "-" & "1089"
        ElseIf q = "x" Then
            stringTable = stringTable & "-" & "1156"
        ElseIf q = "y" Then
            stringTable = stringTable & "-" & "1225"
        ElseIf q = "z" Then
            stringTable = stringTable & "-" & "1296"
        ElseIf q = "0" Then
            stringTable = stringTable & "-" & "99"
        ElseIf q = "1" Then
            stringTable = stringTable & "-" & "88"
        ElseIf q = "2" Then
            stringTable = stringTable & "-" & "77"
        ElseIf q = "3" Then
            stringTable = stringTable & "-" & "66"
        ElseIf q = "4" Then
            stringTable = stringTable & "-" & "55"
        ElseIf q = "5" Then
            stringTable = stringTable & "-" & "44"
        ElseIf q = "6" Then
            stringTable = stringTable & "-" & "33"
        ElseIf q = "7" Then
            stringTable = stringTable & "-" & "22"
        ElseIf q = "8" Then
            stringTable = stringTable & "-" & "11"
        ElseIf q = "9" Then
            stringTable = stringTable & "-" & "00"
        End If

        ' A third character with no match adds nothing, not even a dash, so "tx!" gives the same
        ' "900-1156" as "tx". An extension in which none of the three characters match gives an
        ' empty string.
        If r = "a" Then
            stringTable = stringTable & "-" & "121"
        ElseIf r = "b" Then
            stringTable = stringTable & "-" & "144"
        ElseIf r = "c" Then
            stringTable = stringTable & "-" & "169"
        ElseIf r = "d" Then
            stringTable = stringTable & "-" & "196"
        ElseIf r = "e" Then
            stringTable = stringTable & "-" & "225"
        ElseIf r = "f" Then
            stringTable = stringTable & "-" & "256"
        ElseIf r = "g" Then
            stringTable = stringTable & "-" & "289"
        ElseIf r = "h" Then
            stringTable = stringTable & "-" & "324"
        ElseIf r = "i" Then
            stringTable = stringTable & "-" & "361"
        ElseIf r = "j" Then
            stringTable = stringTable & "-" & "400"
        ElseIf r = "k" Then
            stringTable = stringTable & "-" & "441"
        ElseIf r = "l" Then
            stringTable = stringTable & "-" & "484"
        ElseIf r = "m" Then
            stringTable = stringTable & "-" & "529"
        ElseIf r = "n" Then
            stringTable = stringTable & "-" & "576"
        ElseIf r = "o" Then
            stringTable = stringTable & "-" & "625"
        ElseIf r = "p" Then
            stringTable = stringTable & "-" & "676"
        ElseIf r = "q" Then
            stringTable = stringTable & "-" & "729"
        ElseIf r = "r" Then
            stringTable = stringTable & "-" & "784"
        ElseIf r = "s" Then
            stringTable = stringTable & "-" & "841"
        ElseIf r = "t" Then
            stringTable = stringTable & "-" & "900"
        ElseIf r = "u" Then
            stringTable = stringTable & "-" & "961"
        ElseIf r = "v" Then
            stringTable = stringTable & "-" & "1024"
        ElseIf r = "w" Then
            stringTable = stringTable & "-" & "1089"
        ElseIf r = "x" Then
            stringTable = stringTable & "-" & "1156"
        ElseIf r = "y" Then
            stringTable = stringTable & "-" & "1225"
        ElseIf r = "z" Then
            stringTable = stringTable & "-" & "1296"
        ElseIf r = "0" Then
            stringTable = stringTable & "-" & "99"
        ElseIf r = "1" Then
            stringTable = stringTable & "-" & "88"
        ElseIf r = "2" Then
            stringTable = stringTable & "-" & "77"
        ElseIf r = "3" Then
            stringTable = stringTable & "-" & "66"
        ElseIf r = "4" Then
            stringTable = stringTable & "-" & "55"
        ElseIf r = "5" Then
            stringTable = stringTable & "-" & "44"
        ElseIf r = "6" Then
            stringTable = stringTable & "-" & "33"
        ElseIf r = "7" Then
            stringTable = stringTable & "-" & "22"
        ElseIf r = "8" Then
            stringTable = stringTable & "-" & "11"
        ElseIf r = "9" Then
            stringTable = stringTable & "-" & "00"
        End If

        ' Both controls are set to the same text, so an extension with no matching characters
        ' blanks them instead of leaving an earlier code in place.
        txtCodeEncrypt.Text = stringTable
        lblCodeEncrypt.Text = stringTable
    End Function
End Class
