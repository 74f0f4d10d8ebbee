''' <summary>
''' Tests drive the frm_Haupt window through its real folder and save dialogs, using xUnit facts. A
''' WinForms timer answers whichever modal dialog a button click opens. Every test object gets its
''' own temporary folder, made in the constructor and deleted recursively in Dispose, so the install
''' folders and batch files written there never outlive one test. ChooseFolder has to run before
''' SaveAs, because the tests expect Erstellen to be enabled only after a folder is picked.
''' </summary>
Public Class FrmHauptTests
    Implements IDisposable

    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Ordner)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Ordner, True)
    End Sub

    ''' <summary>Answers the next modal dialog that the click opens, from a timer that its message loop runs.</summary>
    Private Shared Sub ClickWithDialog(ByVal button As Button, ByVal answer As Action(Of Form))
        ' PerformClick blocks until the modal dialog closes, so the ticks run inside that dialog's
        ' message loop on the UI thread.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms
                    If dialog.Modal Then
                        ' Stopping before answering keeps a later tick from answering a second
                        ' dialog.
                        timer.Stop()
                        answer(dialog)
                        Return
                    End If
                Next
            End Sub
        timer.Start()
        button.PerformClick()
        ' This line runs only after the click has returned, which means the dialog has already
        ' closed.
        timer.Dispose()
    End Sub

    Private Shared Sub ChooseFolder(ByVal form As frm_Haupt, ByVal folder As String)
        ' With SelectedPath preset, accepting the dialog returns this folder without any
        ' navigation.
        form.Ordnerauswahl.SelectedPath = folder
        ClickWithDialog(form.but_PCDMIS_Path, Sub(dialog) dialog.AcceptButton.PerformClick())
        ' Messages are pumped for up to ten seconds until Erstellen turns on. On timeout the
        ' method returns quietly, and the caller's asserts then fail.
        Dim until As Date = Date.Now.AddSeconds(10)
        Do Until form.But_Erstellen.Enabled OrElse Date.Now > until
            Application.DoEvents()
        Loop
    End Sub

    Private Shared Sub SaveAs(ByVal form As frm_Haupt, ByVal file As String)
        ClickWithDialog(form.But_Erstellen,
            Sub(dialog)
                ' Writing into ActiveControl assumes the save dialog opens with its file name box
                ' focused.
                dialog.ActiveControl.Text = file
                dialog.AcceptButton.PerformClick()
            End Sub)
    End Sub

    Private Function NewFolder(ByVal name As String, ParamArray files() As String) As String
        Dim folder As String = Path.Combine(Ordner, name)
        Directory.CreateDirectory(folder)
        For Each file As String In files
            ' The files are left empty, since only their names and extensions are checked.
            System.IO.File.WriteAllText(Path.Combine(folder, file), "")
        Next
        Return folder
    End Function

    Private Shared Function Regsvr32Lines(ByVal file As String) As String()
        Return System.IO.File.ReadAllLines(file).Where(Function(line) line.StartsWith("regsvr32")).ToArray()
    End Function

    <Fact>
    Public Sub StartOpensMainFormWithIconFromResx()
        ' This is the My.Forms default instance, so the form is the one the application itself
        ' would show.
        Dim form As frm_Haupt = Global.PCDMIS_OCX_BAT_KREATOR.My.MyProject.Forms.frm_Haupt
        form.Show()
        Assert.Equal("PCDMIS OCX-BAT Kreator", form.Text)
        Assert.Equal(16, form.Icon.Width)
        Assert.False(form.But_Erstellen.Enabled)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub PickingFolderShowsItAndEnablesErstellen()
        Using form As New frm_Haupt()
            form.Show()
            ClickWithDialog(form.but_PCDMIS_Path, Sub(dialog) dialog.CancelButton.PerformClick())
            Assert.Equal("", form.lbl_PCDMIS_Path.Text)
            ChooseFolder(form, Ordner)
            ' The label is expected to show the chosen path with a trailing backslash added.
            Assert.Equal(Ordner & "\", form.lbl_PCDMIS_Path.Text)
            Assert.True(form.But_Erstellen.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ErstellenWritesRegsvr32LineForEachOcx()
        Dim folder As String = NewFolder("install", "a.ocx", "b c.ocx", "readme.txt")
        Dim bat As String = Path.Combine(Ordner, "reg.bat")
        Using form As New frm_Haupt()
            form.Show()
            ChooseFolder(form, folder)
            SaveAs(form, bat)
        End Using
        Dim lines() As String = System.IO.File.ReadAllLines(bat)
        Assert.Contains("set pcdpath= " & folder & "\", lines)
        ' Sorting makes the check independent of file enumeration order. A name with a space must
        ' stay quoted.
        Assert.Equal({"regsvr32 -s ""a.ocx""", "regsvr32 -s ""b c.ocx"""}, Regsvr32Lines(bat).OrderBy(Function(l) l))
        Assert.Contains("echo a.ocx was registered...", lines)
        Assert.Contains("echo b c.ocx was registered...", lines)
        Assert.DoesNotContain(lines, Function(line) line.Contains("readme"))
    End Sub

    <Fact>
    Public Sub EmptyFolderAndCancelledSaveWriteNoRegistration()
        Dim first As String = Path.Combine(Ordner, "first.bat")
        Dim second As String = Path.Combine(Ordner, "second.bat")
        Using form As New frm_Haupt()
            form.Show()
            ChooseFolder(form, NewFolder("install", "a.ocx"))
            SaveAs(form, first)
            Assert.Single(Regsvr32Lines(first))

            ChooseFolder(form, NewFolder("empty", "readme.txt"))
            SaveAs(form, second)
            Assert.Empty(Regsvr32Lines(second))

            System.IO.File.Delete(second)
            ' With second.bat deleted, cancelling the save dialog must not write it again, which
            ' the check after disposal confirms.
            ClickWithDialog(form.But_Erstellen, Sub(dialog) dialog.CancelButton.PerformClick())
        End Using
        Assert.False(System.IO.File.Exists(second))
    End Sub

End Class
