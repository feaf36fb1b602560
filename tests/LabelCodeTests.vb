' For each scheme and sample extension, the private encoding and decoding methods of a form that
' is never shown are called by reflection, and the words of the code are copied into the private
' fields w, y and x between the two calls.
Imports System.Reflection

Public Class LabelCodeTests
    'Each scheme's encoder writes the code into txtCodeEncrypt; the decoder reads its three words as
    'btnDecrypt_Click splits them and appends the extension to the destination.
    <Theory>
    <InlineData(1, "Mp3")>
    <InlineData(1, "7zX")>
    <InlineData(2, "Mp3")>
    <InlineData(2, "7zX")>
    <InlineData(3, "Mp3")>
    <InlineData(3, "7zX")>
    <InlineData(4, "Mp3")>
    <InlineData(4, "7zX")>
    <InlineData(5, "Mp3")>
    <InlineData(5, "7zX")>
    <InlineData(5, "m4a")>
    <InlineData(6, "Mp3")>
    <InlineData(6, "7zX")>
    Public Sub DecoderGivesBackTheExtensionItsEncoderWrote(scheme As Integer, ext As String)
        Using f As New frmMain
            f.extension = ext
            CallPrivate(f, "encoding" & scheme)
            Dim words() As String = f.txtCodeEncrypt.Text.Split("-"c)
            For Each field In {"w", "y", "x"}
                ' "wyx".IndexOf maps w, y and x to 0, 1 and 2, so the code "a-b-c-4" sets w = a, y
                ' = b and x = c; the fourth part is not used.
                GetType(frmMain).GetField(field, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, words("wyx".IndexOf(field)))
            Next
            f.txtDestinationDecrypt.Text = "song"
            CallPrivate(f, "decoding" & scheme)
            ' The mixed-case "Mp3" must come back as "mp3".
            Assert.Equal("song." & ext.ToLower(), f.txtDestinationDecrypt.Text)
        End Using
    End Sub

    Private Shared Sub CallPrivate(f As frmMain, name As String)
        ' The methods take no arguments; any exception they throw arrives wrapped in a
        ' TargetInvocationException.
        GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
    End Sub
End Class
