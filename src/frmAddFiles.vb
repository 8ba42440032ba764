' Lets the user pick files, or a folder and its direct subfolders, into a list box, then imports
' each listed path into the category chosen in the combo box through frmMain.ImportFile. The
' category list is filled from the database when the form loads. frmMain's progress bar tracks the
' import, and again an optional pass that deletes the originals. Whatever happens, frmMain's
' counts and file list are reloaded after Continue.
Imports System.Data.SQLite

Public Class frmAddFiles
    Public myPoint As New Point
    Public intOffsetX As Integer
    Public intOffsetY As Integer

    Private Sub frmAddFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load category list
        Dim drData As SQLiteDataReader

        Try
            drData = OpenDataReader("SELECT CatName FROM Category ORDER BY CatName")
            While drData.Read
                ' Each stored category name goes through Decrypt before it is shown, so the combo
                ' box holds the names as returned by Decrypt, in the order the query sorted them.
                cboCategory.Items.Add(Decrypt(drData.GetValue(0)))
            End While
            drData.Close()
            ' With no category rows, index 0 does not exist and the exception is reported by the
            ' Catch below.
            cboCategory.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmAddFiles_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Label1.MouseDown, Label4.MouseDown, Label3.MouseDown, Label2.MouseDown
        ' Store the cursor's offset from the form's corner so the borderless form can be dragged
        ' by its surface or labels.
        intOffsetX = MousePosition.X - Me.Location.X
        intOffsetY = MousePosition.Y - Me.Location.Y
    End Sub

    Private Sub frmAddFiles_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove, Label4.MouseMove, Label3.MouseMove, Label2.MouseMove
        ' Only a left-button drag moves the form. The offsets from MouseDown are reused, for
        ' example a grab at (130,60) on a form at (100,50) gives offsets 30 and 10, so moving the
        ' cursor to (200,90) puts the form at (170,80).
        If e.Button = Windows.Forms.MouseButtons.Left Then
            myPoint = MousePosition
            ' Subtracting the grab offset keeps the same point under the cursor.
            myPoint.X = myPoint.X - intOffsetX
            myPoint.Y = myPoint.Y - intOffsetY
            Me.Location = myPoint
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        If dlgAddFiles.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strFile As String

            ' Paths are added without a duplicate check, so a file picked twice is listed, and
            ' later imported, twice.
            For Each strFile In dlgAddFiles.FileNames
                lstFiles.Items.Add(strFile)
            Next
        End If
    End Sub

    Private Sub cmdAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFolder.Click
        ' Progress is started before the folder dialog, so it is shown while the dialog is open
        ' and is ended below whether or not the user confirms.
        frmMain.StartProgress()
        If dlgAddFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strSubDir As String
            Dim strFile As String

            ' Only files in the chosen folder and its direct subfolders are listed. Deeper levels
            ' are not searched.
            ' A subfolder that can't be read is named in a message and skipped.
            For Each strSubDir In IO.Directory.GetDirectories(dlgAddFolder.SelectedPath)
                Try
                    For Each strFile In IO.Directory.GetFiles(strSubDir)
                        lstFiles.Items.Add(strFile)
                    Next
                Catch ex As UnauthorizedAccessException
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next

            ' Files of the chosen folder itself are appended after those of its subfolders.
            For Each strFile In IO.Directory.GetFiles(dlgAddFolder.SelectedPath)
                lstFiles.Items.Add(strFile)
            Next
        End If
        frmMain.EndProgress()
    End Sub

    Private Sub lstFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFiles.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteSelected()
        End If
    End Sub

    Private Sub lstFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.SelectedIndexChanged
        ' Remove is only enabled while at least one item is selected.
        cmdRemove.Enabled = (lstFiles.SelectedItems.Count > 0)
    End Sub

    Public Sub DeleteSelected()
        ' Always remove the last selected index and re-read the selection: Mono's ListBox does not
        ' shift the later selected indices when an item before them is removed.
        While (lstFiles.SelectedIndices.Count > 0)
            ' For example, with indices 1 and 3 selected, index 3 is removed first, then index 1.
            lstFiles.Items().RemoveAt(lstFiles.SelectedIndices.Item(lstFiles.SelectedIndices.Count - 1))
        End While
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        DeleteSelected()
    End Sub

    Private Sub cmdContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click
        Dim strFile As String
        Dim strSelectedFile As String

        Try
            If lstFiles.Items.Count > 0 Then
                frmMain.StartProgress()
                Dim intCount As Integer = 0
                Dim strErr As String = ""

                ' The loop goes through the list in order, and a file that fails is only recorded
                ' and does not stop the loop.
                For Each strFile In lstFiles.Items
                    ' A False result from ImportFile marks the file as failed, and its path is
                    ' appended to strErr followed by vbCr.
                    If frmMain.ImportFile(strFile, Nothing, cboCategory.Text) = False Then
                        strErr &= strFile & vbCr
                    End If
                    intCount += 1
                    ' Percentage of files handled so far.
                    frmMain.tssProgress.Value = CInt((intCount / lstFiles.Items.Count) * 100)
                Next
                ' If any file failed, only the error list is shown and deleting the originals is
                ' not offered.
                If strErr <> "" Then
                    MessageBox.Show("There was a problem adding files. Please make sure the file(s) are closed, and no other " & _
                                    "application(s) are accessing them." & vbCr & vbCr & "The following files were not updated:" & _
                                    vbCr & vbCr & strErr, "Error Importing File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If chkDelOrig.Checked Then
                        ' No is the default button, so pressing Enter keeps the originals.
                        If MessageBox.Show("File(s) added successfully. Would you like to delete the original file(s)?", _
                                           "Delete Originals", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            ' The counter is reset so the same progress bar measures the delete
                            ' pass from zero.
                            intCount = 0
                            For Each strSelectedFile In lstFiles.Items
                                If strErr.Contains(strSelectedFile) = False Then
                                    IO.File.Delete(strSelectedFile)
                                End If
                                intCount += 1
                                frmMain.tssProgress.Value = CInt((intCount / lstFiles.Items.Count) * 100)
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when an import or a delete throws, so the progress display is always ended
            ' and the main view is refreshed, even when the list was empty.
            frmMain.EndProgress()
            frmMain.UpdateCatFileCount()
            frmMain.LoadFiles()
        End Try
    End Sub

End Class
