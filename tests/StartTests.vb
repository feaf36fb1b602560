' Parallel tests are disabled because every test here works through the shared
' Application.OpenForms.
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub StartWithADxsPathLoadsItOnTheDecryptSide()
        Dim shown As frmMain = Nothing
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    answer.Stop()
                                    ' Closing the single main window ends Run, and its fields stay
                                    ' readable afterwards.
                                    shown = Application.OpenForms.OfType(Of frmMain).Single()
                                    shown.Close()
                                End Sub
        answer.Start()
        Call New Global.LORVAVEX.My.MyApplication().Run({"/tmp/box/notes_txt.dxs"})
        Assert.Equal("/tmp/box/notes_txt.dxs", shown.txtFileToDecrypt.Text)
        ' "notes_txt.dxs" becomes "notes.txt" in the same folder.
        Assert.Equal("/tmp/box/notes.txt", shown.txtDestinationDecrypt.Text)
        Assert.True(shown.btnDecrypt.Enabled AndAlso shown.btnChangeDecrypt.Enabled)
    End Sub
End Class
