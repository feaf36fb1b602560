' Encrypts or decrypts a file with Rijndael under a key and IV that both come from one SHA-512
' hash of a password, and builds a short text code from a file extension. CreateKey takes the
' first 32 bytes of the hash and CreateIV the next 16, so a file only decrypts when the same
' password feeds both functions on each side. EncryptOrDecryptFile streams the input through a
' CryptoStream into the destination and drives pbStatus. On success it deletes the file named in
' strFileToEncrypt or strFileToDecrypt and clears the matching half of the form. encoding6 reads
' the shared extension field and writes its code into txtCodeEncrypt and lblCodeEncrypt.
Imports System.IO, System.Security.Cryptography

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paths of the file chosen for each direction; after success EncryptOrDecryptFile deletes the
    ''' file named here, whatever strInputFile it was passed.
    ''' </summary>
    Dim strFileToEncrypt As String
    Dim strFileToDecrypt As String
    ''' <summary>
    ''' Held at form level so the Catch blocks can close whichever streams were opened; fsOutput is
    ''' reset to Nothing at the start of each run and tells the handlers whether the destination was
    ''' opened.
    ''' </summary>
    Dim fsInput As FileStream
    Dim fsOutput As FileStream
    ''' <summary>
    ''' Read by encoding6, which uses only its first three characters.
    ''' </summary>
    Public extension As String
    Dim w As String
    Dim x As String
    Dim y As String
    ''' <summary>
    ''' encoding6 fills these with the lower-cased third, first and second characters of extension.
    ''' </summary>
    Dim p As String
    Dim q As String
    Dim r As String
    ''' <summary>
    ''' One Random kept for the form's life, so GetRandomNumber draws from a single sequence rather
    ''' than reseeding on each call.
    ''' </summary>
    Dim objRandom As New Random

    ''' <summary>
    ''' Selects encryptor or decryptor in EncryptOrDecryptFile, and which half of the form it resets
    ''' or reports on.
    ''' </summary>
    Private Enum CryptoAction
        ActionEncrypt
        ActionDecrypt
    End Enum

    ''' <summary>
    ''' Each direction has its own file, password, confirmation, destination and code boxes;
    ''' EncryptOrDecryptFile clears the set matching its direction after success.
    ''' </summary>
    Friend WithEvents txtDestinationEncrypt As System.Windows.Forms.TextBox
    Friend WithEvents btnEncrypt As System.Windows.Forms.Button
    Friend WithEvents txtConPassEncrypt As System.Windows.Forms.TextBox
    Friend WithEvents txtPassEncrypt As System.Windows.Forms.TextBox
    Friend WithEvents txtFileToEncrypt As System.Windows.Forms.TextBox
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents txtDestinationDecrypt As System.Windows.Forms.TextBox
    Friend WithEvents btnDecrypt As System.Windows.Forms.Button
    Friend WithEvents txtConPassDecrypt As System.Windows.Forms.TextBox
    Friend WithEvents txtPassDecrypt As System.Windows.Forms.TextBox
    Friend WithEvents txtFileToDecrypt As System.Windows.Forms.TextBox
    Friend WithEvents btnChangeEncrypt As System.Windows.Forms.Button
    Friend WithEvents btnChangeDecrypt As System.Windows.Forms.Button
    Friend WithEvents txtCodeEncrypt As System.Windows.Forms.TextBox
    Friend WithEvents txtCodeDecrypt As System.Windows.Forms.TextBox
    Friend WithEvents lblCodeEncrypt As System.Windows.Forms.Label

    Private Function CreateKey(ByVal strPassword As String) As Byte()
        'Purpose: Derive a 256-bit key from a string (the password).

        Dim chrData() As Char = strPassword.ToCharArray
        ' GetUpperBound is length minus one and the array bound below is inclusive, so
        ' bytDataToHash gets exactly one byte per character; an empty password gives -1 and a
        ' zero-length array, whose hash still yields a key.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        Dim bytDataToHash(intLength) As Byte
        For i As Integer = 0 To chrData.GetUpperBound(0)
            ' Asc gives each character's code, so "abc" hashes the bytes 97, 98, 99.
            bytDataToHash(i) = Asc(chrData(i))
        Next

        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        Dim hashValue() As Byte
        Dim hashValue32(31) As Byte
        ' SHA-512 gives 64 bytes; only bytes 0 to 31 are kept, the 32-byte length RijndaelManaged
        ' treats as a 256-bit key.
        hashValue = SHA512.ComputeHash(bytDataToHash)

        For i = 0 To 31
            hashValue32(i) = hashValue(i)
        Next
        Return hashValue32

    End Function

    Private Function CreateIV(ByVal strPassword As String) As Byte()
        'Purpose: Derive a 128-bit Initialization Vector (IV) from a string 
        '(the password). The IV doesn't have to be secret, so 
        'another method, such as using a constant IV value or 
        'prepending a random IV value to the encrypted output,
        'could have been used instead.

        Dim chrData() As Char = strPassword.ToCharArray
        ' Same byte conversion as CreateKey, so both functions hash identical input and the IV
        ' always pairs with the key from the same password.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        Dim bytDataToHash(intLength) As Byte
        For i As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = Asc(chrData(i))
        Next

        'hash contains the Hashed data
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        Dim hashValue() As Byte
        Dim hashValue16(15) As Byte

        ' Copies hash bytes 32 to 47 into positions 0 to 15, so the IV never overlaps the bytes
        ' CreateKey uses; 16 bytes matches Rijndael's default 128-bit block size.
        Dim j As Integer = 32
        hashValue = SHA512.ComputeHash(bytDataToHash)
        While j < 48
            hashValue16(j - 32) = hashValue(j)
            j = j + 1
        End While
        Return hashValue16
    End Function

    Private Sub EncryptOrDecryptFile(ByVal strInputFile As String, _
                        ByVal strOutputFile As String, _
                        ByVal bytKey() As Byte, _
                        ByVal bytIV() As Byte, _
                        ByVal Direction As CryptoAction)
        '        Purpose: Encrypt or decrypt a file.
        Dim objRijndaelManaged As RijndaelManaged
        Dim objCryptoStream As CryptoStream
        Try
            ' Cleared before anything is opened so the Catch blocks can tell from fsOutput alone
            ' whether this run created or truncated the destination.
            fsOutput = Nothing
            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            ' OpenOrCreate followed by SetLength(0) truncates an existing destination, so no
            ' trailing bytes from a longer earlier file remain.
            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsOutput.SetLength(0)

            Dim bytBuffer(4096) As Byte
            Dim lngBytesProcessed As Long = 0
            Dim lngFileLength As Long = fsInput.Length
            Dim intBytesInCurrentBlock As Integer

            ' Default RijndaelManaged settings apply (CBC mode, PKCS7 padding); the length of the
            ' key passed to the transform sets the key size.
            objRijndaelManaged = New RijndaelManaged
            pbStatus.Value = 0
            pbStatus.Maximum = 100

            ' Both directions write through the CryptoStream into fsOutput and only the transform
            ' differs, so the read loop below is shared.
            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    objCryptoStream = New CryptoStream(fsOutput, objRijndaelManaged.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write)
                Case CryptoAction.ActionDecrypt
                    objCryptoStream = New CryptoStream(fsOutput, objRijndaelManaged.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)
            End Select

            ' Ends once bytes read reach the input length; an empty input skips the loop, so the
            ' progress division never runs with a zero length.
            While lngBytesProcessed < lngFileLength
                intBytesInCurrentBlock = fsInput.Read(bytBuffer, 0, 4096)
                objCryptoStream.Write(bytBuffer, 0, intBytesInCurrentBlock)

                lngBytesProcessed = lngBytesProcessed + intBytesInCurrentBlock
                ' Percentage of input consumed: for a 10000-byte file the totals are 4096, 8192
                ' and 10000, so the bar shows 41, 82, then 100.
                pbStatus.Value = CInt(lngBytesProcessed / lngFileLength * 100)
            End While

            ' Closing the CryptoStream flushes the final block, adding padding when encrypting and
            ' checking it when decrypting; a wrong password usually raises CryptographicException
            ' here, which the general handler catches.
            objCryptoStream.Close()
            fsInput.Close()
            fsOutput.Close()

            'Delete the original file
            If Direction = CryptoAction.ActionEncrypt Then
                Dim objFileInfo As New FileInfo(strFileToEncrypt)
                objFileInfo.Delete()
            End If

            If Direction = CryptoAction.ActionDecrypt Then
                Dim objFileInfo As New FileInfo(strFileToDecrypt)
                objFileInfo.Delete()
            End If

            ' The total counts input bytes read, so an encrypted file on disk can be longer than
            ' the figure shown because of padding.
            Dim s As String = vbCrLf
            If Direction = CryptoAction.ActionEncrypt Then
                MsgBox("Encryption Complete" & s & s & "Total bytes processed = " & lngBytesProcessed.ToString,
                       MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Done")
                pbStatus.Value = 0
                ' Clears every encrypt-side input, including the code from encoding6, and disables
                ' both encrypt buttons.
                txtFileToEncrypt.Text = "Click Browse to load file."
                txtPassEncrypt.Text = ""
                txtConPassEncrypt.Text = ""
                txtDestinationEncrypt.Text = ""
                txtCodeEncrypt.Text = ""
                lblCodeEncrypt.Text = ""
                btnChangeEncrypt.Enabled = False
                btnEncrypt.Enabled = False

            Else
                MsgBox("Decryption Complete" & s & s & "Total bytes processed = " & lngBytesProcessed.ToString,
                       MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Done")
                pbStatus.Value = 0
                ' Same reset for the decrypt side.
                txtFileToDecrypt.Text = "Click Browse to load file."
                txtPassDecrypt.Text = ""
                txtConPassDecrypt.Text = ""
                txtDestinationDecrypt.Text = ""
                txtCodeDecrypt.Text = ""
                btnChangeDecrypt.Enabled = False
                btnDecrypt.Enabled = False
            End If

        Catch Ex1 As Exception When Err.Number = 53
            ' Error 53 is the VB runtime number for file not found, so this branch covers a
            ' missing input or path; for decryption it restores the destination text and
            ' strOutputDecrypt from strDestinationBeforeDecrypt and strOutputBeforeDecrypt.
            If Direction = CryptoAction.ActionDecrypt Then
                txtDestinationDecrypt.Text = strDestinationBeforeDecrypt
                strOutputDecrypt = strOutputBeforeDecrypt
            End If
            MsgBox("Please check to make sure the path and filename " _
                    & "are correct and if the file exists.", MsgBoxStyle.Exclamation, _
                    "Invalid Path or Filename")

        Catch ex As Exception
            ' Any other failure: both streams are closed first so the partial destination file can
            ' be deleted below.
            If fsInput IsNot Nothing Then fsInput.Close()
            If fsOutput IsNot Nothing Then fsOutput.Close()
            If Direction = CryptoAction.ActionDecrypt Then
                'Delete the decrypted file, if this run opened it
                Dim objFileInfo As New FileInfo(txtDestinationDecrypt.Text)
                ' fsOutput is set only if this run opened the destination, so a failure while
                ' opening the input leaves an existing destination file untouched.
                If fsOutput IsNot Nothing Then objFileInfo.Delete()
                'Reset the progress bar
                pbStatus.Value = 0
                txtPassDecrypt.Text = ""
                txtConPassDecrypt.Text = ""
                txtDestinationDecrypt.Text = strDestinationBeforeDecrypt
                strOutputDecrypt = strOutputBeforeDecrypt
                ' A CryptographicException is taken as a wrong password, since a wrong key or IV
                ' makes the padding check fail; any other exception shows its own message.
                If TypeOf ex Is CryptographicException Then
                    MsgBox("Please check to make sure that you entered the correct " _
                            & "password.", MsgBoxStyle.Exclamation, "Invalid Password")
                Else
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Invalid File")
                End If
            Else
                'Delete the encrypted file, if this run opened it
                Dim objFileInfo As New FileInfo(txtDestinationEncrypt.Text)
                ' Same rule as the decrypt branch; the source file itself is not deleted on this
                ' path.
                If fsOutput IsNot Nothing Then objFileInfo.Delete()
                pbStatus.Value = 0
                txtPassEncrypt.Text = ""
                txtConPassEncrypt.Text = ""
                MsgBox("This file cannot be encrypted.", MsgBoxStyle.Exclamation, _
                        "Invalid File")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Random.Next excludes its upper bound, so High + 1 makes the range inclusive and the defaults
    ''' give 1 to 100; High equal to Integer.MaxValue overflows the addition and throws.
    ''' </summary>
    Public Function GetRandomNumber(Optional Low As Integer = 1, Optional High As Integer = 100) As Integer
        Return objRandom.Next(Low, High + 1)
    End Function
    ''' <summary>
    ''' Builds a dash-separated code from the third, first and second characters of extension, in
    ''' that order; it returns nothing, and its only output is the text written to txtCodeEncrypt
    ''' and lblCodeEncrypt. A letter becomes the next letter around its alphabet position plus 5 (a
    ''' gives b6b, z gives a31a). A digit d becomes the letter d places after a, around 9 minus d (0
    ''' gives a9a, 9 gives j0j). For "txt" the code is u25u-u25u-y29y.
    ''' </summary>
    Private Function encoding6()
        ' Mid returns an empty string past the end, so an extension shorter than three characters
        ' contributes fewer segments.
        p = Mid(extension, 3, 1)
        q = Mid(extension, 1, 1)
        r = Mid(extension, 2, 1)

        ' Lower-casing makes "TXT" and "txt" give the same code.
        p = LCase(p)
        q = LCase(q)
        r = LCase(r)

        ' A character matching no case adds nothing; when that happens for p the code starts with
        ' a dash, because each q and r segment carries its own leading dash.
        Dim encode As String = ""
        If p = "a" Then
            encode = "b6b"
        ElseIf p = "b" Then
            encode = "c7c"
        ElseIf p = "c" Then
            encode = "d8d"
        ElseIf p = "d" Then
            encode = "e9e"
        ElseIf p = "e" Then
            encode = "f10f"
        ElseIf p = "f" Then
            encode = "g11g"
        ElseIf p = "g" Then
            encode = "h12h"
        ElseIf p = "h" Then
            encode = "i13i"
        ElseIf p = "i" Then
            encode = "j14j"
        ElseIf p = "j" Then
            encode = "k15k"
        ElseIf p = "k" Then
            encode = "l16l"
        ElseIf p = "l" Then
            encode = "m17m"
        ElseIf p = "m" Then
            encode = "n18n"
        ElseIf p = "n" Then
            encode = "o19o"
        ElseIf p = "o" Then
            encode = "p20p"
        ElseIf p = "p" Then
            encode = "q21q"
        ElseIf p = "q" Then
            encode = "r22r"
        ElseIf p = "r" Then
            encode = "s23s"
        ElseIf p = "s" Then
            encode = "t24t"
        ElseIf p = "t" Then
            encode = "u25u"
        ElseIf p = "u" Then
            encode = "v26v"
        ElseIf p = "v" Then
            encode = "w27w"
        ElseIf p = "w" Then
            encode = "x28x"
        ElseIf p = "x" Then
            encode = "y29y"
        ElseIf p = "y" Then
            encode = "z30z"
        ElseIf p = "z" Then
            encode = "a31a"
        ElseIf p = "0" Then
            encode = "a9a"
        ElseIf p = "1" Then
            encode = "b8b"
        ElseIf p = "2" Then
            ' "c7c" comes from both b and 2, so the code alone does not tell those two characters
            ' apart.
            encode = "c7c"
        ElseIf p = "3" Then
            encode = "d6d"
        ElseIf p = "4" Then
            encode = "e5e"
        ElseIf p = "5" Then
            encode = "f4f"
        ElseIf p = "6" Then
            encode = "g3g"
        ElseIf p = "7" Then
            encode = "h2h"
        ElseIf p = "8" Then
            encode = "i1i"
        ElseIf p = "9" Then
            encode = "j0j"
        End If

        ' The first character's segment follows the third's.
        If q = "a" Then
            encode += "-" & "b6b"
        ElseIf q = "b" Then
            encode += "-" & "c7c"
        ElseIf q = "c" Then
            encode += "-" & "d8d"
        ElseIf q = "d" Then
            encode += "-" & "e9e"
        ElseIf q = "e" Then
            encode += "-" & "f10f"
        ElseIf q = "f" Then
            encode += "-" & "g11g"
        ElseIf q = "g" Then
            encode += "-" & "h12h"
        ElseIf q = "h" Then
            encode += "-" & "i13i"
        ElseIf q = "i" Then
            encode += "-" & "j14j"
        ElseIf q = "j" Then
            encode += "-" & "k15k"
        ElseIf q = "k" Then
            encode += "-" & "l16l"
        ElseIf q = "l" Then
            encode += "-" & "m17m"
        ElseIf q = "m" Then
            encode += "-" & "n18n"
        ElseIf q = "n" Then
            encode += "-" & "o19o"
        ElseIf q = "o" Then
            encode += "-" & "p20p"
        ElseIf q = "p" Then
            encode += "-" & "q21q"
        ElseIf q = "q" Then
            encode += "-" & "r22r"
        ElseIf q = "r" Then
            encode += "-" & "s23s"
        ElseIf q = "s" Then
            encode += "-" & "t24t"
        ElseIf q = "t" Then
            encode += "-" & "u25u"
        ElseIf q = "u" Then
            encode += "-" & "v26v"
        ElseIf q = "v" Then
            encode += "-" & "w27w"
        ElseIf q = "w" Then
            encode += "-" & "x28x"
        ElseIf q = "x" Then
            encode += "-" & "y29y"
        ElseIf q = "y" Then
            encode += "-" & "z30z"
        ElseIf q = "z" Then
            encode += "-" & "a31a"
        ElseIf q = "0" Then
            encode += "-" & "a9a"
        ElseIf q = "1" Then
            encode += "-" & "b8b"
        ElseIf q = "2" Then
            encode += "-" & "c7c"
        ElseIf q = "3" Then
            encode += "-" & "d6d"
        ElseIf q = "4" Then
            encode += "-" & "e5e"
        ElseIf q = "5" Then
            encode += "-" & "f4f"
        ElseIf q = "6" Then
            encode += "-" & "g3g"
        ElseIf q = "7" Then
            encode += "-" & "h2h"
        ElseIf q = "8" Then
            encode += "-" & "i1i"
        ElseIf q = "9" Then
            encode += "-" & "j0j"
        End If

        ' The second character's segment goes last.
        If r = "a" Then
            encode += "-" & "b6b"
        ElseIf r = "b" Then
            encode += "-" & "c7c"
        ElseIf r = "c" Then
            encode += "-" & "d8d"
        ElseIf r = "d" Then
            encode += "-" & "e9e"
        ElseIf r = "e" Then
            encode += "-" & "f10f"
        ElseIf r = "f" Then
            encode += "-" & "g11g"
        ElseIf r = "g" Then
            encode += "-" & "h12h"
        ElseIf r = "h" Then
            encode += "-" & "i13i"
        ElseIf r = "i" Then
            encode += "-" & "j14j"
        ElseIf r = "j" Then
            encode += "-" & "k15k"
        ElseIf r = "k" Then
            encode += "-" & "l16l"
        ElseIf r = "l" Then
            encode += "-" & "m17m"
        ElseIf r = "m" Then
            encode += "-" & "n18n"
        ElseIf r = "n" Then
            encode += "-" & "o19o"
        ElseIf r = "o" Then
            encode += "-" & "p20p"
        ElseIf r = "p" Then
            encode += "-" & "q21q"
        ElseIf r = "q" Then
            encode += "-" & "r22r"
        ElseIf r = "r" Then
            encode += "-" & "s23s"
        ElseIf r = "s" Then
            encode += "-" & "t24t"
        ElseIf r = "t" Then
            encode += "-" & "u25u"
        ElseIf r = "u" Then
            encode += "-" & "v26v"
        ElseIf r = "v" Then
            encode += "-" & "w27w"
        ElseIf r = "w" Then
            encode += "-" & "x28x"
        ElseIf r = "x" Then
            encode += "-" & "y29y"
        ElseIf r = "y" Then
            encode += "-" & "z30z"
        ElseIf r = "z" Then
            encode += "-" & "a31a"
        ElseIf r = "0" Then
            encode += "-" & "a9a"
        ElseIf r = "1" Then
            encode += "-" & "b8b"
        ElseIf r = "2" Then
            encode += "-" & "c7c"
        ElseIf r = "3" Then
            encode += "-" & "d6d"
        ElseIf r = "4" Then
            encode += "-" & "e5e"
        ElseIf r = "5" Then
            encode += "-" & "f4f"
        ElseIf r = "6" Then
            encode += "-" & "g3g"
        ElseIf r = "7" Then
            encode += "-" & "h2h"
        ElseIf r = "8" Then
            encode += "-" & "i1i"
        ElseIf r = "9" Then
            encode += "-" & "j0j"
        End If

        ' Both controls get the same text; EncryptOrDecryptFile clears them after a successful
        ' encryption.
        txtCodeEncrypt.Text = encode
        lblCodeEncrypt.Text = encode
    End Function
End Class
