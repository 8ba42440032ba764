Imports System.Reflection
Imports System.Runtime.InteropServices
Imports MyComputerVault

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit tests that drive the real forms on a vault in a fresh temporary folder, which also holds
''' four text files: two at the top, one in "sub" and one in "sub/deep". Modal dialogs are handled
''' by WhenDialogOpens, whose timer acts inside the dialog's own message loop, and CallHidden
''' reaches protected handlers. Parallel runs are disabled because every test shares the default
''' frmMain instance, My.Settings and the thread's filesystem uid. Tests that deny access switch to
''' the user nobody and then back to root.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ' Each test starts the main window on a vault of its own, beside a folder of files to add.
    Private ReadOnly strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        ' One call creates "files", "files/sub" and "files/sub/deep".
        IO.Directory.CreateDirectory(FilePath("sub/deep"))
        IO.File.WriteAllText(FilePath("a.txt"), "alpha")
        IO.File.WriteAllText(FilePath("b.txt"), "beta")
        IO.File.WriteAllText(FilePath("sub/c.txt"), "gamma")
        IO.File.WriteAllText(FilePath("sub/deep/d.txt"), "delta")
        ' This must be set before Show, so that Load opens the vault in this test's folder, and
        ' OpenConnection then creates it with its three categories.
        Global.MyComputerVault.My.MySettings.Default.VaultDir = IO.Path.Combine(strDir, "vault")
        MainForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Going back to root first lets the folder be deleted even when a test failed while acting
        ' as nobody.
        setfsuid(0)
        ' Once the default instance is disposed, My.Forms creates a new one on the next access, so
        ' each test gets a fresh window.
        MainForm.Dispose()
        IO.Directory.Delete(strDir, True)
    End Sub

    Private ReadOnly Property MainForm As frmMain
        Get
            Return Global.MyComputerVault.My.MyProject.Forms.frmMain
        End Get
    End Property

    Private Function FilePath(ByVal strName As String) As String
        Return IO.Path.Combine(strDir, "files", strName)
    End Function

    Private Function Listed(ByVal lstItems As IEnumerable) As String()
        ' A ListView item yields only its first column's text, and other items are converted with
        ' CStr.
        Return lstItems.Cast(Of Object)().Select(Function(objItem) If(TypeOf objItem Is ListViewItem, CType(objItem, ListViewItem).Text, CStr(objItem))).ToArray()
    End Function

    Private Function VaultText() As String
        ' The file is read as raw text so tests can check that no plain name or content appears in
        ' it.
        Return IO.File.ReadAllText(IO.Path.Combine(strDir, "vault", "Vault.db"))
    End Function

    Private Shared Function CallHidden(ByVal objTarget As Object, ByVal strName As String, ByVal ParamArray objArgs() As Object) As Object
        ' Calls a Protected member, as Windows Forms itself does.
        Return objTarget.GetType().InvokeMember(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.InvokeMethod Or BindingFlags.GetProperty, Nothing, objTarget, objArgs)
    End Function

    Private Shared Sub WhenDialogOpens(ByVal frmOwner As Form, ByVal actDialog As Action(Of Form))
        ' Runs once a modal dialog shows over the owner: the timer ticks in the dialog's own loop.
        Dim tmrWait As New Timer With {.Interval = 50}
        AddHandler tmrWait.Tick, Sub()
                                     ' The last open form is the newest one, so when it isn't the
                                     ' owner, a dialog has opened over it.
                                     Dim frmTop As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                     If frmOwner.IsDisposed OrElse frmTop IsNot frmOwner Then
                                         ' Disposing the timer stops it, so the action runs once;
                                         ' if the owner is already gone, nothing runs.
                                         tmrWait.Dispose()
                                         If Not frmOwner.IsDisposed Then actDialog(frmTop)
                                     End If
                                 End Sub
        tmrWait.Start()
    End Sub

    ' The tests run as root; setfsuid(65534) makes this thread reach files as the user nobody, so
    ' that access can be denied, and setfsuid(0) ends that.
    <DllImport("libc")>
    Private Shared Function setfsuid(ByVal intUid As Integer) As Integer
    End Function

    ''' <summary>
    ''' Mode &amp;O700 gives access only to the owner, root, so nobody can't enter the folder.
    ''' </summary>
    <DllImport("libc")>
    Private Shared Function chmod(ByVal strPath As String, ByVal intMode As Integer) As Integer
    End Function

    <Fact>
    Public Sub StartOpensTheMainWindowWhoseButtonOpensTheAddFilesDialog()
        Dim appVault As New Global.MyComputerVault.My.MyApplication
        Dim blnOpened As Boolean

        ' OnCreateMainForm makes the application's main form the same default instance the tests
        ' use.
        CallHidden(appVault, "OnCreateMainForm")
        Assert.Same(MainForm, CallHidden(appVault, "MainForm"))
        ' A new vault shows the three seeded categories sorted, each with 0 files.
        Assert.Equal({"Documents (0)", "Other (0)", "Pictures (0)"}, Listed(MainForm.lstCategories.Items))
        Assert.Equal(View.Details, MainForm.lvwFiles.View)
        WhenDialogOpens(MainForm, Sub(frmDialog)
                                      blnOpened = TypeOf frmDialog Is frmAddFiles
                                      frmDialog.Close()
                                  End Sub)
        ' PerformClick stays inside ShowDialog until the callback closes the dialog.
        MainForm.cmdAddFiles.PerformClick()
        Assert.True(blnOpened)
    End Sub

    <Fact>
    Public Sub DialogListsTheCategoriesDecryptedAndSortedWithTheFirstSelected()
        Using dlgAdd As New frmAddFiles
            dlgAdd.Show()
            Assert.Equal({"Documents", "Other", "Pictures"}, Listed(dlgAdd.cboCategory.Items))
            Assert.Equal(0, dlgAdd.cboCategory.SelectedIndex)
        End Using
        ' The category name is stored only as Base64 ciphertext.
        Assert.DoesNotContain("Documents", VaultText())
    End Sub

    <Fact>
    Public Sub DialogMovesWhenDraggedByItsSurfaceOrALabel()
        Using dlgAdd As New frmAddFiles
            dlgAdd.Show()
            ' Both the form's surface and its label must work as a drag grip.
            For Each ctlGrip As Control In New Control() {dlgAdd, dlgAdd.Label1}
                dlgAdd.Location = New Point(100, 50)
                Cursor.Position = New Point(130, 70)
                ' The event's coordinates stay at zero, so only Cursor.Position carries the
                ' movement: the press is at (130,70) with the form at (100,50).
                CallHidden(ctlGrip, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                Cursor.Position = New Point(200, 90)
                ' Moving without the left button must leave the form in place.
                CallHidden(ctlGrip, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
                Assert.Equal(New Point(100, 50), dlgAdd.Location)
                CallHidden(ctlGrip, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
                ' The cursor moved by (70,20), so the form follows from (100,50) to (170,70).
                Assert.Equal(New Point(170, 70), dlgAdd.Location)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AddFilesListsEveryPickedFile()
        Using dlgAdd As New frmAddFiles
            dlgAdd.Show()
            ' The file dialog opens in the files folder, so bare names resolve there.
            dlgAdd.dlgAddFiles.InitialDirectory = FilePath("")
            WhenDialogOpens(dlgAdd, Sub(frmDialog)
                                        ' Two names typed in the file dialog's name box.
                                        frmDialog.Controls.Cast(Of Control)().Single(Function(ctl) TypeOf ctl Is ComboBox AndAlso ctl.Text = "").Text = """a.txt"" ""b.txt"""
                                        frmDialog.AcceptButton.PerformClick()
                                    End Sub)
            dlgAdd.cmdBrowse.PerformClick()
            ' Picked files are listed as full paths.
            Assert.Equal({FilePath("a.txt"), FilePath("b.txt")}, Listed(dlgAdd.lstFiles.Items))
        End Using
    End Sub

    <Fact>
    Public Sub AddFolderListsTheFilesOfTheFolderAndItsDirectSubfoldersWithProgressShown()
        Dim blnProgress As Boolean
        Dim strError As String = ""

        ' A subfolder that the user can't read is named in an error message and skipped.
        IO.Directory.CreateDirectory(FilePath("locked"))
        IO.File.WriteAllText(FilePath("locked/x.txt"), "x")
        ' The locked folder stays readable by root but not by nobody.
        chmod(FilePath("locked"), &O700)
        Using dlgAdd As New frmAddFiles
            dlgAdd.Show()
            dlgAdd.dlgAddFolder.SelectedPath = FilePath("")
            WhenDialogOpens(dlgAdd, Sub(frmDialog)
                                        ' The progress bar must already be visible while the
                                        ' folder dialog is open.
                                        blnProgress = MainForm.tssProgress.Visible
                                        ' Switching to nobody before accepting makes reading the
                                        ' locked folder fail. The nested wait then catches the
                                        ' error box, records its caption and goes back to root
                                        ' before closing it.
                                        setfsuid(65534)
                                        frmDialog.AcceptButton.PerformClick()
                                        WhenDialogOpens(dlgAdd, Sub(frmError)
                                                                    strError = frmError.Text
                                                                    setfsuid(0)
                                                                    frmError.Close()
                                                                End Sub)
                                    End Sub)
            dlgAdd.cmdAddFolder.PerformClick()
            ' "sub/deep/d.txt" is two levels down and "locked/x.txt" can't be read, so neither is
            ' listed. The list is sorted because enumeration order isn't fixed.
            Assert.Equal({FilePath("a.txt"), FilePath("b.txt"), FilePath("sub/c.txt")}, Listed(dlgAdd.lstFiles.Items).OrderBy(Function(strFile) strFile))
        End Using
        Assert.Equal("Error", strError)
        Assert.True(blnProgress)
        ' Once the folder is added, the progress bar is hidden again.
        Assert.False(MainForm.tssProgress.Visible)
    End Sub

    <Fact>
    Public Sub RemoveButtonAndDeleteKeyRemoveTheSelectedPaths()
        Using dlgAdd As New frmAddFiles
            dlgAdd.Show()
            dlgAdd.lstFiles.Items.AddRange(New Object() {"a", "b", "c", "d", "e"})
            ' Remove stays disabled until something is selected.
            Assert.False(dlgAdd.cmdRemove.Enabled)
            dlgAdd.lstFiles.SetSelected(1, True)
            dlgAdd.lstFiles.SetSelected(3, True)
            Assert.True(dlgAdd.cmdRemove.Enabled)
            ' Removing the selected indexes 1 and 3 (b and d) leaves a, c, e. The Delete key then
            ' removes c at index 1, leaving a and e.
            dlgAdd.cmdRemove.PerformClick()
            Assert.Equal({"a", "c", "e"}, Listed(dlgAdd.lstFiles.Items))
            dlgAdd.lstFiles.SetSelected(1, True)
            CallHidden(dlgAdd.lstFiles, "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Equal({"a", "e"}, Listed(dlgAdd.lstFiles.Items))
        End Using
    End Sub

    <Fact>
    Public Sub ContinueImportsEveryListedFileEncryptedUnderTheChosenCategory()
        Using dlgAdd As New frmAddFiles
            dlgAdd.Show()
            dlgAdd.lstFiles.Items.AddRange(New Object() {FilePath("a.txt"), FilePath("b.txt"), FilePath("sub/c.txt")})
            ' The category is chosen by its decrypted name.
            dlgAdd.cboCategory.SelectedItem = "Pictures"
            ' With this unchecked, the originals are kept.
            dlgAdd.chkDelOrig.Checked = False
            dlgAdd.cmdContinue.PerformClick()
        End Using
        ' After all three files, progress ends at 100.
        Assert.Equal(100, MainForm.tssProgress.Value)
        Assert.Equal({"Documents (0)", "Other (0)", "Pictures (3)"}, Listed(MainForm.lstCategories.Items))
        Assert.Equal({"a.txt", "b.txt", "c.txt"}, Listed(MainForm.lvwFiles.Items).OrderBy(Function(strFile) strFile))
        Assert.Equal("Pictures", MainForm.lvwFiles.Items(0).SubItems(1).Text)
        ' Neither the name nor the content appears in plain text in the database.
        Assert.DoesNotContain("a.txt", VaultText())
        Assert.DoesNotContain("alpha", VaultText())
        Assert.True(IO.File.Exists(FilePath("a.txt")))

        ' An original that can't be deleted is named in an error message, and the main view still
        ' shows what was imported.
        Dim strError As String = ""
        Using dlgAdd As New frmAddFiles
            dlgAdd.Show()
            ' The category is left at its first entry, Documents. Answering Yes to the question
            ' asks for the original to be deleted, which fails for nobody in the root-owned
            ' folder.
            dlgAdd.lstFiles.Items.Add(FilePath("a.txt"))
            WhenDialogOpens(dlgAdd, Sub(frmAsk)
                                        setfsuid(65534)
                                        frmAsk.Controls.OfType(Of Button)().Single(Function(cmdAnswer) cmdAnswer.Text = "Yes").PerformClick()
                                        WhenDialogOpens(dlgAdd, Sub(frmError)
                                                                    strError = frmError.Text
                                                                    setfsuid(0)
                                                                    frmError.Close()
                                                                End Sub)
                                    End Sub)
            dlgAdd.cmdContinue.PerformClick()
        End Using
        Assert.Equal("Error", strError)
        ' The import itself still happened, so Documents counts 1.
        Assert.Equal({"Documents (1)", "Other (0)", "Pictures (3)"}, Listed(MainForm.lstCategories.Items))
        Assert.True(IO.File.Exists(FilePath("a.txt")))
    End Sub

    <Fact>
    Public Sub ImportFileGivesFalseAndStoresNothingForAFileThatCannotBeRead()
        ' ReadAllBytes throws before the INSERT runs, so no row is added.
        Assert.False(MainForm.ImportFile(FilePath("missing.txt"), Nothing, "Other"))
        MainForm.UpdateCatFileCount()
        Assert.Equal({"Documents (0)", "Other (0)", "Pictures (0)"}, Listed(MainForm.lstCategories.Items))
    End Sub

    <Fact>
    Public Sub CancelClosesTheDialogAndImportsNothing()
        WhenDialogOpens(MainForm, Sub(frmDialog)
                                      Dim dlgAdd As frmAddFiles = CType(frmDialog, frmAddFiles)
                                      dlgAdd.lstFiles.Items.Add(FilePath("a.txt"))
                                      dlgAdd.cmdCancel.PerformClick()
                                  End Sub)
        MainForm.cmdAddFiles.PerformClick()
        ' Cancel closes the dialog without importing the file that was listed.
        Assert.Empty(Application.OpenForms.OfType(Of frmAddFiles)())
        Assert.Empty(MainForm.lvwFiles.Items)
    End Sub

    <Fact>
    Public Sub SettingsNameTheVaultFolderAndAreSavedForTheNextStart()
        Dim strName As String = IO.Path.GetRandomFileName()
        Dim strVault As String = IO.Path.Combine(Application.StartupPath, strName)

        ' Deleting any saved settings and reloading brings the defaults back before the test.
        Array.ForEach(SavedSettingsFiles(), AddressOf IO.File.Delete)
        Global.MyComputerVault.My.MySettings.Default.Reload()
        ' A relative VaultDir is a folder under the program's folder, made when missing.
        Global.MyComputerVault.My.MySettings.Default.VaultDir = strName
        ' Opening a reader is enough for OpenConnection to create the folder and the database.
        OpenDataReader("SELECT CatName FROM Category").Close()
        Assert.True(IO.File.Exists(IO.Path.Combine(strVault, "Vault.db")))
        ' This vault lies under the program's folder rather than the test folder, so it is removed
        ' here.
        IO.Directory.Delete(strVault, True)

        ' What is saved on exit is what the next start reads, defaults included.
        Assert.True(New Global.MyComputerVault.My.MyApplication().SaveMySettingsOnExit)
        Global.MyComputerVault.My.MySettings.Default.Save()
        Dim strSaved As String = IO.File.ReadAllText(SavedSettingsFiles().Single())
        Assert.Contains("<value>" & strName & "</value>", strSaved)
        ' An unchanged default must be written too, which the SettingsSaving handler ensures.
        Assert.Contains("<value>TempDir</value>", strSaved)
        Array.ForEach(SavedSettingsFiles(), AddressOf IO.File.Delete)
    End Sub

    Private Shared Function SavedSettingsFiles() As String()
        ' Mono keeps the user settings in <local data>/<company>/<program>_<evidence>/user.config.
        Dim strData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Any company folder is searched for a program folder named after the test assembly.
        Return IO.Directory.GetDirectories(strData).SelectMany(Function(strCompany) IO.Directory.GetDirectories(strCompany, "MyComputerVault.Tests_*")) _
            .Select(Function(strProgram) IO.Path.Combine(strProgram, "user.config")).Where(AddressOf IO.File.Exists).ToArray()
    End Function
End Class
