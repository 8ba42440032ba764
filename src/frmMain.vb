Imports System.Data.SQLite

''' <summary>
''' The vault's main window: on load it applies the saved list view mode, then fills the category
''' list with per-category file counts and the file list with each stored file and its category,
''' decrypting every name read through modVault. Its public members are called from outside.
''' StartProgress and EndProgress bracket work with a visible progress bar and a wait cursor,
''' ImportFile stores one file, and UpdateCatFileCount and LoadFiles refill the two lists from the
''' vault.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvwFiles.View = My.Settings.FileListViewMode
        UpdateCatFileCount()
        LoadFiles()
    End Sub

    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Using dlgAdd As New frmAddFiles
            ' ShowDialog blocks until the dialog closes, and Using then disposes it.
            dlgAdd.ShowDialog(Me)
        End Using
    End Sub

    Public Sub StartProgress()
        ' Resetting to 0 keeps a previous run's progress from showing.
        tssProgress.Value = 0
        tssProgress.Visible = True
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Public Sub EndProgress()
        tssProgress.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    Public Function ImportFile(ByVal strFile As String, ByVal objTag As Object, ByVal strCategory As String) As Boolean
        ' Stores the file's name and content, encrypted, under the category. A file that can't be
        ' read or stored gives False, so the caller can name it.
        Try
            ' The values fill @p0, @p1 and @p2 in order. Only the file name is kept, so
            ' "sub/c.txt" is stored as "c.txt".
            ExecuteSQL("INSERT INTO Files (FileName, CatName, FileData) VALUES (@p0, @p1, @p2)", _
                       Encrypt(IO.Path.GetFileName(strFile)), Encrypt(strCategory), EncryptBytes(IO.File.ReadAllBytes(strFile)))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub UpdateCatFileCount()
        ' Each category with the number of files the vault holds in it.
        Dim drData As SQLiteDataReader

        ' The subquery compares encrypted names, which works because Encrypt gives equal text for
        ' equal names. A category without files counts 0.
        drData = OpenDataReader("SELECT CatName, (SELECT COUNT(*) FROM Files WHERE Files.CatName = Category.CatName) FROM Category")
        lstCategories.Items.Clear()
        While drData.Read
            lstCategories.Items.Add(Decrypt(drData.GetValue(0)) & " (" & drData.GetValue(1) & ")")
        End While
        ' Closing the reader also closes its connection, because OpenDataReader opens it with
        ' CloseConnection.
        drData.Close()
    End Sub

    Public Sub LoadFiles()
        Dim drData As SQLiteDataReader

        drData = OpenDataReader("SELECT FileName, CatName FROM Files")
        lvwFiles.Items.Clear()
        While drData.Read
            ' The first column holds the decrypted file name and the subitem holds its category.
            lvwFiles.Items.Add(Decrypt(drData.GetValue(0))).SubItems.Add(Decrypt(drData.GetValue(1)))
        End While
        drData.Close()
    End Sub

End Class
