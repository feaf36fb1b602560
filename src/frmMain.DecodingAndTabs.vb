' Drives the encrypt and decrypt tabs of the main form and the decoders that rebuild a file
' extension from a code. Browsing for a source on the encrypt tab proposes a .dxs destination
' whose name keeps the original extension, with its dots turned into underscores. It also draws a
' scheme number from GetRandomNumber and appends it to the code; btnEncrypt_Click then derives the
' key and IV from the password plus that code. On the decrypt tab, browsing or OpenFromPath sets
' the source and turns underscores back into dots. btnDecrypt_Click splits the code into w, y and
' x, lets the matching decoder append the extension to the destination, and derives the key from
' the same password-plus-code string. A browse or OpenFromPath has to come before the encrypt or
' decrypt click, since it fills the path fields those handlers read and enables their buttons.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations and Properties"
    ''' <summary>
    ''' File name of the chosen source with every dot turned into an underscore, extension still
    ''' included. btnChangeEncrypt_Click cuts that extension off again when it rebuilds the
    ''' destination.
    ''' </summary>
    Private strOutputEncrypt As String
    ''' <summary>
    ''' Set to a new instance by OpenFromPath.
    ''' </summary>
    Public pd As PersonalData
    ''' <summary>
    ''' Last character of the trimmed decrypt code. btnDecrypt_Click compares it with 1 to 6 to
    ''' choose a decoder, and any other character runs no decoder.
    ''' </summary>
    Private strScheme As String

    ''' <summary>
    ''' Shared by both browse handlers, which reset its title, filter, start folder and file name
    ''' before each showing.
    ''' </summary>
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Shared by both change handlers, which set its description before showing it.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
#End Region

#Region "Encryption - Decryption"
    ''' <summary>
    ''' Scheme-1 decoder. It maps each of w, y and x through a table of numeric tokens (97 for a up
    ''' to 122 for z) and single letters (q for 0 up to z for 9), then appends the results in the
    ''' order w, y, x. For example, 116-120-116-1 gives t, x, t and appends .txt. The function sets
    ''' no return value; its effect is on the destination box and strOutputDecrypt.
    ''' </summary>
    Private Function decoding1()
        ' Empty defaults mean an unmatched or missing token adds no character.
        Dim fa As String = ""
        Dim fb As String = ""
        Dim fc As String = ""
        ' Tokens are compared as whole strings, so a form such as 097 or one with an inner space
        ' matches nothing.
        If w = "97" Then
            fa = "a"
        ElseIf w = "98" Then
            fa = "b"
        ElseIf w = "99" Then
            fa = "c"
        ElseIf w = "100" Then
            fa = "d"
        ElseIf w = "101" Then
            fa = "e"
        ElseIf w = "102" Then
            fa = "f"
        ElseIf w = "103" Then
            fa = "g"
        ElseIf w = "104" Then
            fa = "h"
        ElseIf w = "105" Then
            fa = "i"
        ElseIf w = "106" Then
            fa = "j"
        ElseIf w = "107" Then
            fa = "k"
        ElseIf w = "108" Then
            fa = "l"
        ElseIf w = "109" Then
            fa = "m"
        ElseIf w = "110" Then
            fa = "n"
        ElseIf w = "111" Then
            fa = "o"
        ElseIf w = "112" Then
            fa = "p"
        ElseIf w = "113" Then
            fa = "q"
        ElseIf w = "114" Then
            fa = "r"
        ElseIf w = "115" Then
            fa = "s"
        ElseIf w = "116" Then
            fa = "t"
        ElseIf w = "117" Then
            fa = "u"
        ElseIf w = "118" Then
            fa = "v"
        ElseIf w = "119" Then
            fa = "w"
        ElseIf w = "120" Then
            fa = "x"
        ElseIf w = "121" Then
            fa = "y"
        ElseIf w = "122" Then
            fa = "z"
        ElseIf w = "q" Then
            ' Digits use single letters, which cannot collide with the all-numeric letter tokens,
            ' so branch order does not change the result.
            fa = "0"
        ElseIf w = "r" Then
            fa = "1"
        ElseIf w = "s" Then
            fa = "2"
        ElseIf w = "t" Then
            fa = "3"
        ElseIf w = "u" Then
            fa = "4"
        ElseIf w = "v" Then
            fa = "5"
        ElseIf w = "w" Then
            fa = "6"
        ElseIf w = "x" Then
            fa = "7"
        ElseIf w = "y" Then
            fa = "8"
        ElseIf w = "z" Then
            fa = "9"
        End If

        ' y goes through the same table and supplies the middle character.
        If y = "97" Then
            fb = "a"
        ElseIf y = "98" Then
            fb = "b"
        ElseIf y = "99" Then
            fb = "c"
        ElseIf y = "100" Then
            fb = "d"
        ElseIf y = "101" Then
            fb = "e"
        ElseIf y = "102" Then
            fb = "f"
        ElseIf y = "103" Then
            fb = "g"
        ElseIf y = "104" Then
            fb = "h"
        ElseIf y = "105" Then
            fb = "i"
        ElseIf y = "106" Then
            fb = "j"
        ElseIf y = "107" Then
            fb = "k"
        ElseIf y = "108" Then
            fb = "l"
        ElseIf y = "109" Then
            fb = "m"
        ElseIf y = "110" Then
            fb = "n"
        ElseIf y = "111" Then
            fb = "o"
        ElseIf y = "112" Then
            fb = "p"
        ElseIf y = "113" Then
            fb = "q"
        ElseIf y = "114" Then
            fb = "r"
        ElseIf y = "115" Then
            fb = "s"
        ElseIf y = "116" Then
            fb = "t"
        ElseIf y = "117" Then
            fb = "u"
        ElseIf y = "118" Then
            fb = "v"
        ElseIf y = "119" Then
            fb = "w"
        ElseIf y = "120" Then
            fb = "x"
        ElseIf y = "121" Then
            fb = "y"
        ElseIf y = "122" Then
            fb = "z"
        ElseIf y = "q" Then
            fb = "0"
        ElseIf y = "r" Then
            fb = "1"
        ElseIf y = "s" Then
            fb = "2"
        ElseIf y = "t" Then
            fb = "3"
        ElseIf y = "u" Then
            fb = "4"
        ElseIf y = "v" Then
            fb = "5"
        ElseIf y = "w" Then
            fb = "6"
        ElseIf y = "x" Then
            fb = "7"
        ElseIf y = "y" Then
            fb = "8"
        ElseIf y = "z" Then
            fb = "9"
        End If

        ' x goes through the same table and supplies the last character.
        If x = "97" Then
            fc = "a"
        ElseIf x = "98" Then
            fc = "b"
        ElseIf x = "99" Then
            fc = "c"
        ElseIf x = "100" Then
            fc = "d"
        ElseIf x = "101" Then
            fc = "e"
        ElseIf x = "102" Then
            fc = "f"
        ElseIf x = "103" Then
            fc = "g"
        ElseIf x = "104" Then
            fc = "h"
        ElseIf x = "105" Then
            fc = "i"
        ElseIf x = "106" Then
            fc = "j"
        ElseIf x = "107" Then
            fc = "k"
        ElseIf x = "108" Then
            fc = "l"
        ElseIf x = "109" Then
            fc = "m"
        ElseIf x = "110" Then
            fc = "n"
        ElseIf x = "111" Then
            fc = "o"
        ElseIf x = "112" Then
            fc = "p"
        ElseIf x = "113" Then
            fc = "q"
        ElseIf x = "114" Then
            fc = "r"
        ElseIf x = "115" Then
            fc = "s"
        ElseIf x = "116" Then
            fc = "t"
        ElseIf x = "117" Then
            fc = "u"
        ElseIf x = "118" Then
            fc = "v"
        ElseIf x = "119" Then
            fc = "w"
        ElseIf x = "120" Then
            fc = "x"
        ElseIf x = "121" Then
            fc = "y"
        ElseIf x = "122" Then
            fc = "z"
        ElseIf x = "q" Then
            fc = "0"
        ElseIf x = "r" Then
            fc = "1"
        ElseIf x = "s" Then
            fc = "2"
        ElseIf x = "t" Then
            fc = "3"
        ElseIf x = "u" Then
            fc = "4"
        ElseIf x = "v" Then
            fc = "5"
        ElseIf x = "w" Then
            fc = "6"
        ElseIf x = "x" Then
            fc = "7"
        ElseIf x = "y" Then
            fc = "8"
        ElseIf x = "z" Then
            fc = "9"
        End If

        ' Appends a dot and the characters for w, y and x, in that order, to the trimmed
        ' destination; C:\docs\report.v1 with 116-120-116 becomes C:\docs\report.v1.txt.
        ' strOutputDecrypt is overwritten with that full path.
        Me.strOutputDecrypt = Trim(txtDestinationDecrypt.Text) & "." & fa & fb & fc
        ' The updated box is the path btnDecrypt_Click later passes to EncryptOrDecryptFile.
        Me.txtDestinationDecrypt.Text = Me.strOutputDecrypt
    End Function

    ''' <summary>
    ''' Scheme-2 decoder. It uses the same token table as decoding1 but appends the characters in
    ''' reverse, x's, then y's, then w's. For example, 102-100-112-2 gives w = f, y = d and x = p,
    ''' written as .pdf.
    ''' </summary>
    Private Function decoding2()
        Dim fa As String = ""
        Dim fb As String = ""
        Dim fc As String = ""
        If w = "97" Then
            fa = "a"
        ElseIf w = "98" Then
            fa = "b"
        ElseIf w = "99" Then
            fa = "c"
        ElseIf w = "100" Then
            fa = "d"
        ElseIf w = "101" Then
            fa = "e"
        ElseIf w = "102" Then
            fa = "f"
        ElseIf w = "103" Then
            fa = "g"
        ElseIf w = "104" Then
            fa = "h"
        ElseIf w = "105" Then
            fa = "i"
        ElseIf w = "106" Then
            fa = "j"
        ElseIf w = "107" Then
            fa = "k"
        ElseIf w = "108" Then
            fa = "l"
        ElseIf w = "109" Then
            fa = "m"
        ElseIf w = "110" Then
            fa = "n"
        ElseIf w = "111" Then
            fa = "o"
        ElseIf w = "112" Then
            fa = "p"
        ElseIf w = "113" Then
            fa = "q"
        ElseIf w = "114" Then
            fa = "r"
        ElseIf w = "115" Then
            fa = "s"
        ElseIf w = "116" Then
            fa = "t"
        ElseIf w = "117" Then
            fa = "u"
        ElseIf w = "118" Then
            fa = "v"
        ElseIf w = "119" Then
            fa = "w"
        ElseIf w = "120" Then
            fa = "x"
        ElseIf w = "121" Then
            fa = "y"
        ElseIf w = "122" Then
            fa = "z"
        ElseIf w = "q" Then
            fa = "0"
        ElseIf w = "r" Then
            fa = "1"
        ElseIf w = "s" Then
            fa = "2"
        ElseIf w = "t" Then
            fa = "3"
        ElseIf w = "u" Then
            fa = "4"
        ElseIf w = "v" Then
            fa = "5"
        ElseIf w = "w" Then
            fa = "6"
        ElseIf w = "x" Then
            fa = "7"
        ElseIf w = "y" Then
            fa = "8"
        ElseIf w = "z" Then
            fa = "9"
        End If

        If y = "97" Then
            fb = "a"
        ElseIf y = "98" Then
            fb = "b"
        ElseIf y = "99" Then
            fb = "c"
        ElseIf y = "100" Then
            fb = "d"
        ElseIf y = "101" Then
            fb = "e"
        ElseIf y = "102" Then
            fb = "f"
        ElseIf y = "103" Then
            fb = "g"
        ElseIf y = "104" Then
            fb = "h"
        ElseIf y = "105" Then
            fb = "i"
        ElseIf y = "106" Then
            fb = "j"
        ElseIf y = "107" Then
            fb = "k"
        ElseIf y = "108" Then
            fb = "l"
        ElseIf y = "109" Then
            fb = "m"
        ElseIf y = "110" Then
            fb = "n"
        ElseIf y = "111" Then
            fb = "o"
        ElseIf y = "112" Then
            fb = "p"
        ElseIf y = "113" Then
            fb = "q"
        ElseIf y = "114" Then
            fb = "r"
        ElseIf y = "115" Then
            fb = "s"
        ElseIf y = "116" Then
            fb = "t"
        ElseIf y = "117" Then
            fb = "u"
        ElseIf y = "118" Then
            fb = "v"
        ElseIf y = "119" Then
            fb = "w"
        ElseIf y = "120" Then
            fb = "x"
        ElseIf y = "121" Then
            fb = "y"
        ElseIf y = "122" Then
            fb = "z"
        ElseIf y = "q" Then
            fb = "0"
        ElseIf y = "r" Then
            fb = "1"
        ElseIf y = "s" Then
            fb = "2"
        ElseIf y = "t" Then
            fb = "3"
        ElseIf y = "u" Then
            fb = "4"
        ElseIf y = "v" Then
            fb = "5"
        ElseIf y = "w" Then
            fb = "6"
        ElseIf y = "x" Then
            fb = "7"
        ElseIf y = "y" Then
            fb = "8"
        ElseIf y = "z" Then
            fb = "9"
        End If

        If x = "97" Then
            fc = "a"
        ElseIf x = "98" Then
            fc = "b"
        ElseIf x = "99" Then
            fc = "c"
        ElseIf x = "100" Then
            fc = "d"
        ElseIf x = "101" Then
            fc = "e"
        ElseIf x = "102" Then
            fc = "f"
        ElseIf x = "103" Then
            fc = "g"
        ElseIf x = "104" Then
            fc = "h"
        ElseIf x = "105" Then
            fc = "i"
        ElseIf x = "106" Then
            fc = "j"
        ElseIf x = "107" Then
            fc = "k"
        ElseIf x = "108" Then
            fc = "l"
        ElseIf x = "109" Then
            fc = "m"
        ElseIf x = "110" Then
            fc = "n"
        ElseIf x = "111" Then
            fc = "o"
        ElseIf x = "112" Then
            fc = "p"
        ElseIf x = "113" Then
            fc = "q"
        ElseIf x = "114" Then
            fc = "r"
        ElseIf x = "115" Then
            fc = "s"
        ElseIf x = "116" Then
            fc = "t"
        ElseIf x = "117" Then
            fc = "u"
        ElseIf x = "118" Then
            fc = "v"
        ElseIf x = "119" Then
            fc = "w"
        ElseIf x = "120" Then
            fc = "x"
        ElseIf x = "121" Then
            fc = "y"
        ElseIf x = "122" Then
            fc = "z"
        ElseIf x = "q" Then
            fc = "0"
        ElseIf x = "r" Then
            fc = "1"
        ElseIf x = "s" Then
            fc = "2"
        ElseIf x = "t" Then
            fc = "3"
        ElseIf x = "u" Then
            fc = "4"
        ElseIf x = "v" Then
            fc = "5"
        ElseIf x = "w" Then
            fc = "6"
        ElseIf x = "x" Then
            fc = "7"
        ElseIf x = "y" Then
            fc = "8"
        ElseIf x = "z" Then
            fc = "9"
        End If

        ' Writing fc first is the only difference from decoding1; in decoding1's order the same
        ' code 102-100-112 would give .fdp.
        Me.strOutputDecrypt = Trim(txtDestinationDecrypt.Text) & "." & fc & fb & fa
        Me.txtDestinationDecrypt.Text = Me.strOutputDecrypt
    End Function

    ''' <summary>
    ''' Scheme-4 decoder. Letters use tokens from 121 for a to 1296 for z, and digits use 99 for 0
    ''' down to 00 for 9. The characters are appended in the order w, y, x, so 1296-361-676-4 gives
    ''' z, i, p and appends .zip.
    ''' </summary>
    Private Function decoding4()
        Dim fa As String = ""
        Dim fb As String = ""
        Dim fc As String = ""
        ' The letter and digit tokens in this table share no values, so a token can match at most
        ' one branch.
        If w = "121" Then
            fa = "a"
        ElseIf w = "144" Then
            fa = "b"
        ElseIf w = "169" Then
            fa = "c"
        ElseIf w = "196" Then
            fa = "d"
        ElseIf w = "225" Then
            fa = "e"
        ElseIf w = "256" Then
            fa = "f"
        ElseIf w = "289" Then
            fa = "g"
        ElseIf w = "324" Then
            fa = "h"
        ElseIf w = "361" Then
            fa = "i"
        ElseIf w = "400" Then
            fa = "j"
        ElseIf w = "441" Then
            fa = "k"
        ElseIf w = "484" Then
            fa = "l"
        ElseIf w = "529" Then
            fa = "m"
        ElseIf w = "576" Then
            fa = "n"
        ElseIf w = "625" Then
            fa = "o"
        ElseIf w = "676" Then
            fa = "p"
        ElseIf w = "729" Then
            fa = "q"
        ElseIf w = "784" Then
            fa = "r"
        ElseIf w = "841" Then
            fa = "s"
        ElseIf w = "900" Then
            fa = "t"
        ElseIf w = "961" Then
            fa = "u"
        ElseIf w = "1024" Then
            fa = "v"
        ElseIf w = "1089" Then
            fa = "w"
        ElseIf w = "1156" Then
            fa = "x"
        ElseIf w = "1225" Then
            fa = "y"
        ElseIf w = "1296" Then
            fa = "z"
        ElseIf w = "99" Then
            fa = "0"
        ElseIf w = "88" Then
            fa = "1"
        ElseIf w = "77" Then
            fa = "2"
        ElseIf w = "66" Then
            fa = "3"
        ElseIf w = "55" Then
            fa = "4"
        ElseIf w = "44" Then
            fa = "5"
        ElseIf w = "33" Then
            fa = "6"
        ElseIf w = "22" Then
            fa = "7"
        ElseIf w = "11" Then
            fa = "8"
        ElseIf w = "00" Then
            ' The comparison is on strings, so only the two-character 00 yields 9; a single 0
            ' yields nothing.
            fa = "9"
        End If

        If y = "121" Then
            fb = "a"
        ElseIf y = "144" Then
            fb = "b"
        ElseIf y = "169" Then
            fb = "c"
        ElseIf y = "196" Then
            fb = "d"
        ElseIf y = "225" Then
            fb = "e"
        ElseIf y = "256" Then
            fb = "f"
        ElseIf y = "289" Then
            fb = "g"
        ElseIf y = "324" Then
            fb = "h"
        ElseIf y = "361" Then
            fb = "i"
        ElseIf y = "400" Then
            fb = "j"
        ElseIf y = "441" Then
            fb = "k"
        ElseIf y = "484" Then
            fb = "l"
        ElseIf y = "529" Then
            fb = "m"
        ElseIf y = "576" Then
            fb = "n"
        ElseIf y = "625" Then
            fb = "o"
        ElseIf y = "676" Then
            fb = "p"
        ElseIf y = "729" Then
            fb = "q"
        ElseIf y = "784" Then
            fb = "r"
        ElseIf y = "841" Then
            fb = "s"
        ElseIf y = "900" Then
            fb = "t"
        ElseIf y = "961" Then
            fb = "u"
        ElseIf y = "1024" Then
            fb = "v"
        ElseIf y = "1089" Then
            fb = "w"
        ElseIf y = "1156" Then
            fb = "x"
        ElseIf y = "1225" Then
            fb = "y"
        ElseIf y = "1296" Then
            fb = "z"
        ElseIf y = "99" Then
            fb = "0"
        ElseIf y = "88" Then
            fb = "1"
        ElseIf y = "77" Then
            fb = "2"
        ElseIf y = "66" Then
            fb = "3"
        ElseIf y = "55" Then
            fb = "4"
        ElseIf y = "44" Then
            fb = "5"
        ElseIf y = "33" Then
            fb = "6"
        ElseIf y = "22" Then
            fb = "7"
        ElseIf y = "11" Then
            fb = "8"
        ElseIf y = "00" Then
            fb = "9"
        End If

        If x = "121" Then
            fc = "a"
        ElseIf x = "144" Then
            fc = "b"
        ElseIf x = "169" Then
            fc = "c"
        ElseIf x = "196" Then
            fc = "d"
        ElseIf x = "225" Then
            fc = "e"
        ElseIf x = "256" Then
            fc = "f"
        ElseIf x = "289" Then
            fc = "g"
        ElseIf x = "324" Then
            fc = "h"
        ElseIf x = "361" Then
            fc = "i"
        ElseIf x = "400" Then
            fc = "j"
        ElseIf x = "441" Then
            fc = "k"
        ElseIf x = "484" Then
            fc = "l"
        ElseIf x = "529" Then
            fc = "m"
        ElseIf x = "576" Then
            fc = "n"
        ElseIf x = "625" Then
            fc = "o"
        ElseIf x = "676" Then
            fc = "p"
        ElseIf x = "729" Then
            fc = "q"
        ElseIf x = "784" Then
            fc = "r"
        ElseIf x = "841" Then
            fc = "s"
        ElseIf x = "900" Then
            fc = "t"
        ElseIf x = "961" Then
            fc = "u"
        ElseIf x = "1024" Then
            fc = "v"
        ElseIf x = "1089" Then
            fc = "w"
        ElseIf x = "1156" Then
            fc = "x"
        ElseIf x = "1225" Then
            fc = "y"
        ElseIf x = "1296" Then
            fc = "z"
        ElseIf x = "99" Then
            fc = "0"
        ElseIf x = "88" Then
            fc = "1"
        ElseIf x = "77" Then
            fc = "2"
        ElseIf x = "66" Then
            fc = "3"
        ElseIf x = "55" Then
            fc = "4"
        ElseIf x = "44" Then
            fc = "5"
        ElseIf x = "33" Then
            fc = "6"
        ElseIf x = "22" Then
            fc = "7"
        ElseIf x = "11" Then
            fc = "8"
        ElseIf x = "00" Then
            fc = "9"
        End If

        ' Same w, y, x order as decoding1; only the token table differs.
        Me.strOutputDecrypt = Trim(txtDestinationDecrypt.Text) & "." & fa & fb & fc
        Me.txtDestinationDecrypt.Text = Me.strOutputDecrypt
    End Function
#End Region

#Region "EncryptTab Controls"
    'Open up new file dialogue box for the user to browse for the file they wish to encrypt.
    Private Sub btnBrowseEncrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseEncrypt.Click
        Dim intCount As Integer
        Dim varBackslashPos As Integer
        Dim strDirectory As String
        Dim intRand As Integer

        ' Clearing FileName stops the dialog from preselecting the previous choice.
        Me.OpenFileDialog.FileName = ""
        Me.OpenFileDialog.Title = "Choose a file to encrypt"
        Me.OpenFileDialog.InitialDirectory = "C:\"
        Me.OpenFileDialog.Filter = "All Files (*.*) | *.*"

        ' On cancel nothing changes, and the encrypt and change buttons keep their earlier state.
        If Me.OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The chosen path is kept for btnEncrypt_Click, which reads it as the source file.
            Me.strFileToEncrypt = Me.OpenFileDialog.FileName
            Me.txtFileToEncrypt.Text = strFileToEncrypt

            'Gather the directory and file name, replace all the dots in file name with
            'underscores so that the user can see the file extension.
            varBackslashPos = 0
            intCount = 0
            ' Each pass searches from just after the previous separator, so the loop ends with the
            ' index of the last separator. For C:\docs\report.v1.txt that index is 7.
            Do Until Me.strFileToEncrypt.IndexOf(Path.DirectorySeparatorChar, intCount) = -1
                varBackslashPos = Me.strFileToEncrypt.IndexOf(Path.DirectorySeparatorChar, intCount)
                intCount = varBackslashPos + 1
            Loop
            ' The part after the last separator, report.v1.txt in the example.
            Me.strOutputEncrypt = Me.strFileToEncrypt.Substring(varBackslashPos + 1)
            ' The directory keeps its trailing separator, C:\docs\ in the example.
            strDirectory = Me.strFileToEncrypt.Substring(0, varBackslashPos + 1)
            ' Every dot becomes an underscore, giving report_v1_txt, so the original extension
            ' survives inside the .dxs name and the decrypt side can turn the underscores back
            ' into dots.
            Me.strOutputEncrypt = Me.strOutputEncrypt.Replace("."c, "_"c)
            ' Drops as many characters as the extension has, dot included, which removes the _txt
            ' tail: 13 - 4 leaves report_v1, giving C:\docs\report_v1.dxs. A file with no
            ' extension has nothing removed.
            Me.txtDestinationEncrypt.Text = strDirectory & Me.strOutputEncrypt.Substring(0, Me.strOutputEncrypt.Length - Path.GetExtension(Me.strFileToEncrypt).Length) & ".dxs"
            ' Holds the source extension without its dot, txt in the example.
            Me.extension = Path.GetExtension(Me.strFileToEncrypt).TrimStart("."c)
            ' Both buttons become usable only after a source is chosen, which guarantees the
            ' fields they read are set.
            Me.btnEncrypt.Enabled = True
            Me.btnChangeEncrypt.Enabled = True

            'Pick a random encoding scheme for the destination file.
            intRand = GetRandomNumber(1, 6)

            ' The case number is appended as -n to both the code box and its label.
            ' btnDecrypt_Click reads that final character to choose decodingN, so each number here
            ' has to pair with the decoder of the same number.
            Select Case intRand
                Case Is = 1
                    encoding1()
                    Me.txtCodeEncrypt.Text = Me.txtCodeEncrypt.Text & "-1"
                    Me.lblCodeEncrypt.Text = Me.lblCodeEncrypt.Text & "-1"
                Case Is = 2
                    encoding2()
                    Me.txtCodeEncrypt.Text = Me.txtCodeEncrypt.Text & "-2"
                    Me.lblCodeEncrypt.Text = Me.lblCodeEncrypt.Text & "-2"
                Case Is = 3
                    encoding3()
                    Me.txtCodeEncrypt.Text = Me.txtCodeEncrypt.Text & "-3"
                    Me.lblCodeEncrypt.Text = Me.lblCodeEncrypt.Text & "-3"
                Case Is = 4
                    encoding4()
                    Me.txtCodeEncrypt.Text = Me.txtCodeEncrypt.Text & "-4"
                    Me.lblCodeEncrypt.Text = Me.lblCodeEncrypt.Text & "-4"
                Case Is = 5
                    encoding5()
                    Me.txtCodeEncrypt.Text = Me.txtCodeEncrypt.Text & "-5"
                    Me.lblCodeEncrypt.Text = Me.lblCodeEncrypt.Text & "-5"
                Case Is = 6
                    encoding6()
                    Me.txtCodeEncrypt.Text = Me.txtCodeEncrypt.Text & "-6"
                    Me.lblCodeEncrypt.Text = Me.lblCodeEncrypt.Text & "-6"
            End Select
        End If
    End Sub

    'Open up new file dialogue box for the user to browse for the file they wish to decrypt.
    Private Sub btnBrowseDecrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDecrypt.Click
        Dim strDirectory As String
        Dim intCount As Integer
        Dim varBackslashPos As Integer

        ' Same reset as on the encrypt side, but the filter limits the choice to .dxs files.
        Me.OpenFileDialog.FileName = ""
        Me.OpenFileDialog.Title = "Choose a file to decrypt"
        Me.OpenFileDialog.InitialDirectory = "C:\"
        Me.OpenFileDialog.Filter = "Encrypted Files (*.dxs) | *.dxs"

        ' On cancel the previous source, destination and button state stay as they were.
        If Me.OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.strFileToDecrypt = Me.OpenFileDialog.FileName
            Me.txtFileToDecrypt.Text = strFileToDecrypt

            'Strip off the .dxs extension, gather the directory and file name, and
            'replace all the underscores in file name with periods so that the user can see the file extension.
            varBackslashPos = 0
            intCount = 0
            ' Finds the last separator in the same way as the encrypt browse.
            Do Until Me.strFileToDecrypt.IndexOf(Path.DirectorySeparatorChar, intCount) = -1
                varBackslashPos = Me.strFileToDecrypt.IndexOf(Path.DirectorySeparatorChar, intCount)
                intCount = varBackslashPos + 1
            Loop
            ' Drops the last four characters, taken to be the .dxs suffix the filter asked for, so
            ' C:\docs\report_v1.dxs becomes C:\docs\report_v1.
            Me.strOutputDecrypt = Me.strFileToDecrypt.Substring(0, Me.strFileToDecrypt.Length - 4)
            ' C:\docs\ in the example, separator included.
            strDirectory = Me.strFileToDecrypt.Substring(0, varBackslashPos + 1)
            ' Base name only, report_v1. btnChangeDecrypt_Click reuses this value.
            Me.strOutputDecrypt = Me.strOutputDecrypt.Substring(varBackslashPos + 1)
            ' Turning underscores back into dots gives C:\docs\report.v1; the decoder adds the
            ' final extension when decrypting. Underscores that were already in the original name
            ' also turn into dots.
            Me.txtDestinationDecrypt.Text = strDirectory & Me.strOutputDecrypt.Replace("_"c, "."c)
            Me.btnDecrypt.Enabled = True
            Me.btnChangeDecrypt.Enabled = True
        End If
    End Sub

    'Let user select the output directory and modify the file name if they so choose.
    Private Sub btnChangeEncrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeEncrypt.Click
        Me.FolderBrowserDialog.Description = "Select a folder to place the encrypted file in."

        If Me.FolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Rebuilds the destination from the chosen folder and the underscored name, cutting
            ' the extension length as the browse does: report_v1_txt becomes folder\report_v1.dxs.
            ' A literal backslash joins the folder and the name.
            Me.txtDestinationEncrypt.Text = Me.FolderBrowserDialog.SelectedPath & "\" & Me.strOutputEncrypt.Substring(0, Me.strOutputEncrypt.Length - Path.GetExtension(Me.strFileToEncrypt).Length) & ".dxs"
        End If
    End Sub

    'Let user select the output directory and modify the file name if they so choose.
    Private Sub btnChangeDecrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDecrypt.Click
        Me.FolderBrowserDialog.Description = "Select a folder for to place the decrypted file in."

        If Me.FolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Uses the base name from the browse or OpenFromPath with underscores turned into
            ' dots. No extension is added here, since the decoder adds it at decrypt time.
            Me.txtDestinationDecrypt.Text = Me.FolderBrowserDialog.SelectedPath & "\" & Me.strOutputDecrypt.Replace("_"c, "."c)
        End If
    End Sub

    'Before calling the subroutines to create key and iv and encrypt, check that the password
    'and its confirmation match.  Only then will the subroutines be called; otherwise the user
    'is asked to re-enter the password.
    Private Sub btnEncrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncrypt.Click
        Dim IVByte() As Byte
        Dim keyBytes() As Byte

        ' Only exact equality proceeds; two empty boxes also count as a match.
        If Me.txtConPassEncrypt.Text = Me.txtPassEncrypt.Text Then
            'The key comes from the password and the label code; the boxes keep what the user typed.
            Dim strPassword As String = Me.txtPassEncrypt.Text & Trim(Me.txtCodeEncrypt.Text)

            'Create the keys that will be ued to encrypt the file.
            keyBytes = CreateKey(strPassword)
            ' Key and IV both come from the same combined string, with the password untrimmed and
            ' the code trimmed. Decrypting therefore needs the identical password and code.
            IVByte = CreateIV(strPassword)

            'Encrypt the file to the selected directory.
            EncryptOrDecryptFile(Me.strFileToEncrypt, Me.txtDestinationEncrypt.Text, keyBytes, IVByte, CryptoAction.ActionEncrypt)

        Else
            ' On mismatch no file is written and both password boxes are cleared.
            MsgBox("Please re-enter your password.", MsgBoxStyle.Exclamation)
            Me.txtPassEncrypt.Text = ""
            Me.txtConPassEncrypt.Text = ""
        End If
    End Sub
#End Region

#Region "DecryptTab Controls"
    'Before calling the subroutines to create key and iv and decrypt, check that the password
    'and its confirmation match.  Only then will the subroutines be called; otherwise the user
    'is asked to re-enter the password.
    Private Sub btnDecrypt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecrypt.Click
        Dim IVByte() As Byte
        Dim keyBytes() As Byte

        If Me.txtConPassDecrypt.Text = Me.txtPassDecrypt.Text Then
            ' Trimming the box itself means the Split and the final password string both see the
            ' trimmed code, matching the Trim used on the encrypt side.
            Me.txtCodeDecrypt.Text = Trim(Me.txtCodeDecrypt.Text)
            ' The final character selects the scheme, so codes ending in -1 to -6 pick a decoder.
            Me.strScheme = Strings.Right(Trim(Me.txtCodeDecrypt.Text), 1)

            ' For example, 116-120-116-1 splits into 116, 120, 116 and 1.
            Dim words() As String = Me.txtCodeDecrypt.Text.Split("-"c)
            'The last word is the scheme number; a shorter extension or a code without dashes leaves words empty.
            words(words.Length - 1) = ""
            ' Sets the array to exactly three entries. Any word beyond the third is dropped, and a
            ' short array is padded with Nothing, so the three reads below stay in range.
            ReDim Preserve words(2)

            ' The decoders read their three tokens from w, y and x.
            Me.w = words(0)
            Me.y = words(1)
            Me.x = words(2)

            'The decoders add the extension; keep the destination as it was, for a retry.
            Me.strDestinationBeforeDecrypt = Me.txtDestinationDecrypt.Text
            Me.strOutputBeforeDecrypt = Me.strOutputDecrypt
            ' Exactly one decoder runs, or none for an unknown last character, in which case the
            ' destination gets no added extension.
            If strScheme = "6" Then
                decoding6()
            ElseIf strScheme = "5" Then
                decoding5()
            ElseIf strScheme = "4" Then
                decoding4()
            ElseIf strScheme = "3" Then
                decoding3()
            ElseIf strScheme = "2" Then
                decoding2()
            ElseIf strScheme = "1" Then
                decoding1()
            End If

            ' Built from the trimmed code after decoding, in the same way btnEncrypt_Click builds
            ' it, so the key matches only when password and code equal those used to encrypt.
            Dim strPassword As String = Me.txtPassDecrypt.Text & Trim(Me.txtCodeDecrypt.Text)

            'Generate the keys necessary to decrypt the file.
            keyBytes = CreateKey(strPassword)
            IVByte = CreateIV(strPassword)

            'Decrypt the file to the selected destination = Me.txtDestinationDecrypt.Text.
            EncryptOrDecryptFile(Me.strFileToDecrypt, Me.txtDestinationDecrypt.Text, keyBytes, IVByte, CryptoAction.ActionDecrypt)
        Else
            ' On mismatch nothing is decrypted and both password boxes are cleared.
            MsgBox("Please re-enter your password.", MsgBoxStyle.Exclamation)
            Me.txtPassDecrypt.Text = ""
            Me.txtConPassDecrypt.Text = ""
        End If
    End Sub
#End Region

#Region "Open File From Path"
    ''' <summary>
    ''' Does what btnBrowseDecrypt_Click does after its dialog returns: sets the source, derives the
    ''' destination with underscores turned back into dots, and enables decryption. The startup
    ''' handler passes the first command-line argument here.
    ''' </summary>
    Public Sub OpenFromPath(ByVal sFilePath As String)
        pd = New PersonalData
        Dim intCount As Integer
        Dim varBackslashPos As Integer
        Dim strDirectory As String

        strFileToDecrypt = sFilePath
        txtFileToDecrypt.Text = strFileToDecrypt

        varBackslashPos = 0
        intCount = 0
        ' Finds the last separator, as the browse handlers do.
        Do Until Me.strFileToDecrypt.IndexOf(Path.DirectorySeparatorChar, intCount) = -1
            varBackslashPos = Me.strFileToDecrypt.IndexOf(Path.DirectorySeparatorChar, intCount)
            intCount = varBackslashPos + 1
        Loop
        ' As in the browse handler, the last four characters are treated as the .dxs suffix and
        ' removed.
        Me.strOutputDecrypt = Me.strFileToDecrypt.Substring(0, Me.strFileToDecrypt.Length - 4)
        strDirectory = Me.strFileToDecrypt.Substring(0, varBackslashPos + 1)
        Me.strOutputDecrypt = Me.strOutputDecrypt.Substring(varBackslashPos + 1)
        ' Gives the same destination the decrypt browse would produce, for example
        ' C:\docs\report.v1 for C:\docs\report_v1.dxs.
        Me.txtDestinationDecrypt.Text = strDirectory & Me.strOutputDecrypt.Replace("_"c, "."c)
        Me.btnDecrypt.Enabled = True
        Me.btnChangeDecrypt.Enabled = True

    End Sub
#End Region

End Class
