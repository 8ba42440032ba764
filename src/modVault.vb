Imports System.Data.SQLite
Imports System.Security.Cryptography

Module modVault
    ' The vault's data: one SQLite file in the folder that My.Settings.VaultDir names, with the
    ' category names, file names and file contents stored encrypted.

    ' A fixed key and IV, so that equal names encrypt to equal text and a category can be
    ' matched by its stored name.
    Private ReadOnly kdfVault As New Rfc2898DeriveBytes("MyComputerVault", Text.Encoding.UTF8.GetBytes("VaultKey"), 1000)
    Private ReadOnly bytKey() As Byte = kdfVault.GetBytes(32)
    Private ReadOnly bytIV() As Byte = kdfVault.GetBytes(16)

    Private Function OpenConnection() As SQLiteConnection
        ' A relative VaultDir is taken under the program's folder.
        Dim strDir As String = IO.Path.Combine(Application.StartupPath, My.Settings.VaultDir)
        Dim strFile As String = IO.Path.Combine(strDir, "Vault.db")
        Dim blnNew As Boolean = Not IO.File.Exists(strFile)
        Dim cnVault As SQLiteConnection

        IO.Directory.CreateDirectory(strDir)
        cnVault = New SQLiteConnection("Data Source=" & strFile)
        cnVault.Open()
        If blnNew Then
            RunSQL(cnVault, "CREATE TABLE Category (CatName TEXT NOT NULL UNIQUE)")
            RunSQL(cnVault, "CREATE TABLE Files (FileName TEXT NOT NULL, CatName TEXT NOT NULL, FileData BLOB NOT NULL)")
            For Each strCategory As String In New String() {"Documents", "Pictures", "Other"}
                RunSQL(cnVault, "INSERT INTO Category (CatName) VALUES (@p0)", Encrypt(strCategory))
            Next
        End If
        Return cnVault
    End Function

    Private Sub RunSQL(ByVal cnVault As SQLiteConnection, ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        ' Values are passed as the parameters @p0, @p1, ... in their order.
        Using cmdSQL As New SQLiteCommand(strSQL, cnVault)
            For i As Integer = 0 To objValues.Length - 1
                cmdSQL.Parameters.AddWithValue("@p" & i, objValues(i))
            Next
            cmdSQL.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub ExecuteSQL(ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        Using cnVault As SQLiteConnection = OpenConnection()
            RunSQL(cnVault, strSQL, objValues)
        End Using
    End Sub

    Public Function OpenDataReader(ByVal strSQL As String) As SQLiteDataReader
        ' The connection closes with the reader.
        Dim cmdSQL As New SQLiteCommand(strSQL, OpenConnection())
        Return cmdSQL.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    Public Function EncryptBytes(ByVal bytData() As Byte) As Byte()
        Using aesVault As Aes = Aes.Create(), ctVault As ICryptoTransform = aesVault.CreateEncryptor(bytKey, bytIV)
            Return ctVault.TransformFinalBlock(bytData, 0, bytData.Length)
        End Using
    End Function

    Public Function Encrypt(ByVal strValue As String) As String
        Return Convert.ToBase64String(EncryptBytes(Text.Encoding.UTF8.GetBytes(strValue)))
    End Function

    Public Function Decrypt(ByVal strValue As String) As String
        Dim bytData() As Byte = Convert.FromBase64String(strValue)

        Using aesVault As Aes = Aes.Create(), ctVault As ICryptoTransform = aesVault.CreateDecryptor(bytKey, bytIV)
            Return Text.Encoding.UTF8.GetString(ctVault.TransformFinalBlock(bytData, 0, bytData.Length))
        End Using
    End Function
End Module
