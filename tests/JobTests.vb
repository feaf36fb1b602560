' Each test gets a fresh temp folder holding a 10,000-byte song.m4a and an empty "other"
' subfolder, plus a shown frmMain, and Dispose closes the form and deletes the folder.
' EncryptWithScheme pins the form's random choice, browses, encrypts with "secret" and returns the
' code the form displayed. Encrypt and Decrypt fill the password boxes and click through
' ReadMessage, which stores the message box's text and caption for the assertions. Click starts
' its timer before clicking, so a modal window opened by the click is answered from a tick.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

'Each test drives the real window as a user does: it clicks the buttons, and a timer answers the
'file dialog, folder dialog or message box that a click opens.
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' A GUID in "N" format keeps each test's folder apart from any earlier run.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "lorvavex" & Guid.NewGuid().ToString("N"))
    Private ReadOnly f As New frmMain
    ''' <summary>
    ''' Byte i is i*7 mod 256, so i = 40 gives 280 mod 256 = 24; the pattern repeats every 256
    ''' bytes, and a round trip must reproduce it exactly.
    ''' </summary>
    Private ReadOnly original() As Byte = Enumerable.Range(0, 10000).Select(Function(i) CByte(i * 7 Mod 256)).ToArray()
    ''' <summary>
    ''' message and title keep the last box read until the next ReadMessage overwrites them.
    ''' </summary>
    Private message As String
    Private title As String

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(dir, "other"))
        File.WriteAllBytes(Path.Combine(dir, "song.m4a"), original)
        ' Show, not ShowDialog, so the test keeps running; each dialog's own modal loop is what
        ' lets the helper timer tick.
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        ' Deleting recursively also removes the .dxs, "away" and anything written to "other".
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EncryptWritesTheDxsDeletesTheOriginalAndClearsTheForm()
        Click(f.btnBrowseEncrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.m4a")))
        Assert.Equal(Path.Combine(dir, "song.dxs"), f.txtDestinationEncrypt.Text)
        ' The code is three hyphen-free words and a last part from 1 to 6.
        Assert.Matches("^[^-]+-[^-]+-[^-]+-[1-6]$", f.txtCodeEncrypt.Text)
        Encrypt("secret")
        ' 10000 is the length of the original array.
        Assert.Equal("Encryption Complete" & vbCrLf & vbCrLf & "Total bytes processed = 10000", message)
        Assert.True(File.Exists(Path.Combine(dir, "song.dxs")))
        Assert.False(File.Exists(Path.Combine(dir, "song.m4a")))
        Assert.Equal("Click Browse to load file.", f.txtFileToEncrypt.Text)
        ' Concatenating the boxes checks that all three are empty at once.
        Assert.Equal("", f.txtCodeEncrypt.Text & f.txtDestinationEncrypt.Text & f.txtPassEncrypt.Text)
        Assert.False(f.btnEncrypt.Enabled)
        'A .dxs chosen for encryption would be its own destination: it stays as it was.
        Dim dxs() As Byte = File.ReadAllBytes(Path.Combine(dir, "song.dxs"))
        Click(f.btnBrowseEncrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.dxs")))
        Encrypt("secret")
        Assert.Equal("Invalid File", title)
        Assert.Equal(dxs, File.ReadAllBytes(Path.Combine(dir, "song.dxs")))
    End Sub

    <Fact>
    Public Sub ARetryAfterTheFileWentMissingUsesThePasswordAsTyped()
        ' The file is moved away after Browse but before Encrypt, so the click fails with the path
        ' message.
        Dim code As String = EncryptWithScheme(1, Sub() File.Move(Path.Combine(dir, "song.m4a"), Path.Combine(dir, "away")))
        Assert.Equal("Invalid Path or Filename", title)
        File.Move(Path.Combine(dir, "away"), Path.Combine(dir, "song.m4a"))
        ' The retry sets no passwords, so it works only if the boxes still hold "secret"; the
        ' later decrypt with "secret" proves that password was used.
        Click(f.btnEncrypt, AddressOf ReadMessage)
        f.TabControl1.SelectedTab = f.TabPage2
        Click(f.btnBrowseDecrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.dxs")))
        ' The same failure on the decrypt side, between Browse and Decrypt.
        File.Move(Path.Combine(dir, "song.dxs"), Path.Combine(dir, "away"))
        Decrypt(code, "secret")
        Assert.Equal("Invalid Path or Filename", title)
        File.Move(Path.Combine(dir, "away"), Path.Combine(dir, "song.dxs"))
        Click(f.btnDecrypt, AddressOf ReadMessage)
        Assert.Equal(original, File.ReadAllBytes(Path.Combine(dir, "song.m4a")))
    End Sub

    <Fact>
    Public Sub AOneLetterExtensionComesBackUnderItsName()
        ' "a.c" has a one-letter extension, and its destination becomes "a.dxs".
        File.Move(Path.Combine(dir, "song.m4a"), Path.Combine(dir, "a.c"))
        Dim code As String = EncryptWithScheme(3, Nothing, "a.c")
        f.TabControl1.SelectedTab = f.TabPage2
        Click(f.btnBrowseDecrypt, Sub(d) OpenFile(d, Path.Combine(dir, "a.dxs")))
        Decrypt(code, "secret")
        Assert.Equal(original, File.ReadAllBytes(Path.Combine(dir, "a.c")))
    End Sub

    <Fact>
    Public Sub ChangeOnTheEncryptSidePutsTheDxsInTheChosenFolder()
        Click(f.btnBrowseEncrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.m4a")))
        Click(f.btnChangeEncrypt, Sub(d) PickFolder(d, Path.Combine(dir, "other")))
        Encrypt("secret")
        Assert.True(File.Exists(Path.Combine(dir, "other", "song.dxs")))
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    <InlineData(6)>
    Public Sub DecryptRestoresTheOriginalUnderItsNameWhicheverSchemeMadeTheCode(scheme As Integer)
        Dim code As String = EncryptWithScheme(scheme)
        f.TabControl1.SelectedTab = f.TabPage2
        Click(f.btnBrowseDecrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.dxs")))
        Decrypt(code, "secret")
        Assert.StartsWith("Decryption Complete", message)
        Assert.Equal(original, File.ReadAllBytes(Path.Combine(dir, "song.m4a")))
        ' A successful decrypt removes the .dxs it read.
        Assert.False(File.Exists(Path.Combine(dir, "song.dxs")))
    End Sub

    <Fact>
    Public Sub ChangeOnTheDecryptSidePutsTheRestoredFileInTheChosenFolder()
        Dim code As String = EncryptWithScheme(1)
        f.TabControl1.SelectedTab = f.TabPage2
        Click(f.btnBrowseDecrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.dxs")))
        Click(f.btnChangeDecrypt, Sub(d) PickFolder(d, Path.Combine(dir, "other")))
        Decrypt(code, "secret")
        Assert.Equal(original, File.ReadAllBytes(Path.Combine(dir, "other", "song.m4a")))
    End Sub

    <Fact>
    Public Sub AConfirmationThatDiffersAsksToReEnterAndWritesNothing()
        Click(f.btnBrowseEncrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.m4a")))
        f.txtPassEncrypt.Text = "secret"
        f.txtConPassEncrypt.Text = "secrets"
        Click(f.btnEncrypt, AddressOf ReadMessage)
        Assert.Equal("Please re-enter your password.", message)
        Assert.False(File.Exists(Path.Combine(dir, "song.dxs")))
        ' After a mismatch, both password boxes are cleared.
        Assert.Equal("", f.txtPassEncrypt.Text & f.txtConPassEncrypt.Text)
    End Sub

    <Fact>
    Public Sub AWrongPasswordReportsInvalidPasswordLeavesNoOutputAndARetryRestoresTheFile()
        Dim code As String = EncryptWithScheme(4)
        f.TabControl1.SelectedTab = f.TabPage2
        Click(f.btnBrowseDecrypt, Sub(d) OpenFile(d, Path.Combine(dir, "song.dxs")))
        Decrypt(code, "wrong")
        Assert.Equal("Invalid Password", title)
        Assert.False(File.Exists(Path.Combine(dir, "song.m4a")))
        Assert.True(File.Exists(Path.Combine(dir, "song.dxs")))
        ' A code with its hyphens removed, and an empty code, are both rejected as a bad password.
        Decrypt(code.Replace("-", ""), "secret")
        Assert.Equal("Invalid Password", title)
        Decrypt("", "secret")
        Assert.Equal("Invalid Password", title)
        ' Choosing the same folder again must still give "song.m4a" after the failed attempts, not
        ' a doubled extension.
        Click(f.btnChangeDecrypt, Sub(d) PickFolder(d, dir))
        Decrypt(code, "secret")
        Assert.Equal(original, File.ReadAllBytes(Path.Combine(dir, "song.m4a")))
        Assert.False(File.Exists(Path.Combine(dir, "song.m4a.m4a")))
    End Sub

    'Between choosing the file and clicking Encrypt, beforeEncrypt (if any) runs.
    Private Function EncryptWithScheme(scheme As Integer, Optional beforeEncrypt As Action = Nothing, Optional name As String = "song.m4a") As String
        ' The private objRandom field is replaced before Browse, because the code is already in
        ' txtCodeEncrypt as soon as Browse returns.
        GetType(frmMain).GetField("objRandom", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, New FixedScheme(scheme))
        Click(f.btnBrowseEncrypt, Sub(d) OpenFile(d, Path.Combine(dir, name)))
        Dim code As String = f.txtCodeEncrypt.Text
        ' With no action given, the null-conditional call does nothing.
        beforeEncrypt?.Invoke()
        Encrypt("secret")
        Return code
    End Function

    Private Sub Encrypt(password As String)
        f.txtPassEncrypt.Text = password
        f.txtConPassEncrypt.Text = password
        Click(f.btnEncrypt, AddressOf ReadMessage)
    End Sub

    Private Sub Decrypt(code As String, password As String)
        f.txtCodeDecrypt.Text = code
        f.txtPassDecrypt.Text = password
        f.txtConPassDecrypt.Text = password
        Click(f.btnDecrypt, AddressOf ReadMessage)
    End Sub

    'Clicks the button; the timer then answers the window that the click opens.
    Private Sub Click(button As Button, answer As Action(Of Form))
        ' A Forms timer ticks on the UI thread; Using disposes it once PerformClick returns, after
        ' the dialog has closed.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' Until the click has opened a visible second window, each tick
                                   ' returns and the timer keeps polling.
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d IsNot f AndAlso d.Visible)
                                   If dialog Is Nothing Then Return
                                   ' Stopping first makes the answer run only once, even if
                                   ' answering leads to another window.
                                   t.Stop()
                                   answer(dialog)
                               End Sub
            t.Start()
            button.PerformClick()
        End Using
    End Sub

    Private Shared Sub OpenFile(dialog As Form, fileName As String)
        ' The exact-type check skips ComboBox subclasses, leaving the single editable box, which
        ' is given the full path.
        dialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
        Press(dialog, "Open")
    End Sub

    'Opens the folders of the path one by one in the dialog's tree, as a user does, then OK.
    Private Shared Sub PickFolder(dialog As Form, folder As String)
        Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().Single()
        ' The tree's first root holds a "My Computer" node, whose child tagged "/" is the file
        ' system root.
        Dim node As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "My Computer")
        node.Expand()
        node = node.Nodes.Cast(Of TreeNode)().First(Function(n) CStr(n.Tag) = "/")
        ' "/tmp/x/other" splits into "tmp", "x" and "other"; each Expand fills a node's children
        ' before Single looks one up by name, and Single throws if there are none or several.
        For Each part As String In folder.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = part)
        Next
        tree.SelectedNode = node
        Press(dialog, "OK")
    End Sub

    'Reads the message box as the user sees it (Mono draws its text), then presses OK.
    Private Sub ReadMessage(box As Form)
        ' The text lives in the private msgbox_text field of the message box form; the caption is
        ' the form's Text.
        message = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        title = box.Text
        Press(box, "OK")
    End Sub

    Private Shared Sub Press(dialog As Form, text As String)
        ' Single throws unless exactly one button has that caption.
        dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>
    ''' Only the two-argument Next is overridden, so every Next(min, max) call returns the fixed
    ''' scheme, while other Random methods keep their base behaviour.
    ''' </summary>
    Private Class FixedScheme
        Inherits Random
        Private ReadOnly scheme As Integer

        Public Sub New(scheme As Integer)
            Me.scheme = scheme
        End Sub

        Public Overrides Function [Next](minValue As Integer, maxValue As Integer) As Integer
            Return scheme
        End Function
    End Class
End Class
