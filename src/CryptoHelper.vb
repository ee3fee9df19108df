' Encrypts and decrypts strings and files with Rijndael, deriving both the key and the IV from a
' password in GetKeyFromPassword. The string methods convert text to UTF-8 bytes and return
' Base64. The file methods stream 1024-byte chunks through a CryptoStream. Data can only be
' reversed by the matching decrypt method when it is given the same password.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class CryptoHelper
    Sub New()


    End Sub
    '暗号化する関数
    Public Function Encrypt(ByVal plainText As String,
ByVal password As String) As String

        'RijndaelManagedオブジェクトを作成
        Dim myRijndael As New RijndaelManaged()

        '共有鍵をパスワードから生成する
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        ' RijndaelManaged defaults to a 256-bit key and a 128-bit block, so this asks for 32 key
        ' bytes and 16 IV bytes.
        GetKeyFromPassword(password, myRijndael.KeySize, key,
            myRijndael.BlockSize, iv)
        myRijndael.Key = key
        myRijndael.IV = iv

        '暗号化するためのオブジェクトを作成
        '文字列をバイト型配列に変換する
        Dim plainBytes As Byte() =
            System.Text.Encoding.UTF8.GetBytes(plainText)

        '文字列を暗号化する
        Dim encryptor As ICryptoTransform = myRijndael.CreateEncryptor()
        ' The whole input is transformed in one call with block padding, so the output is rounded
        ' up to whole 16-byte blocks: 5 plain bytes give 16 cipher bytes (24 Base64 characters),
        ' and 16 plain bytes give 32.
        Dim cipherBytes As Byte() =
            encryptor.TransformFinalBlock(plainBytes, 0, plainBytes.Length)
        encryptor.Dispose()
        'バイト型配列を文字列に変換して返す
        Return Convert.ToBase64String(cipherBytes)
    End Function

    '復号化する関数
    Public Function Decrypt(ByVal cipherText As String,
        ByVal password As String) As String
        'めんどいので６段目ののIF文をケチってサクッと返しちゃう。あんまりよくない
        If cipherText = vbNullString Then Return StringDecoder.Decode("")

        'RijndaelManagedオブジェクトを作成
        Dim myRijndael As New RijndaelManaged()

        '共有鍵をパスワードから生成する
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        ' This must derive exactly what Encrypt derived, or the bytes will not decrypt.
        GetKeyFromPassword(password, myRijndael.KeySize, key,
            myRijndael.BlockSize, iv)
        myRijndael.Key = key
        myRijndael.IV = iv

        '文字列をバイト型配列に変換する
        Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)

        '文字列を復号化する
        Dim decryptor As ICryptoTransform = myRijndael.CreateDecryptor()
        ' Padding is checked and removed here, so a wrong password usually ends in a
        ' CryptographicException rather than returning garbled text.
        Dim plainBytes As Byte() =
            decryptor.TransformFinalBlock(cipherBytes, 0, cipherBytes.Length)
        decryptor.Dispose()
        'バイト型配列を文字列に変換して返す
        Return System.Text.Encoding.UTF8.GetString(plainBytes)
    End Function

    'パスワードから共有鍵と初期化ベクタを生成する
    Private Sub GetKeyFromPassword(ByVal password As String,
            ByVal keySize As Integer, ByRef key As Byte(),
            ByVal blockSize As Integer, ByRef iv As Byte())
        'Saltを決定する
        'must be at least eight characters in length
        Dim salt As Byte() =
            System.Text.Encoding.UTF8.GetBytes(StringDecoder.Decode(""))
        ' Salt
        Dim deriveBytes As Rfc2898DeriveBytes
        deriveBytes = New Rfc2898DeriveBytes(password, salt)
        ' The iteration count is set before the first GetBytes, because the derived bytes depend
        ' on it.
        deriveBytes.IterationCount = 1000
        ' 1,000回パスワードを結合する
        key = deriveBytes.GetBytes(keySize \ 8)
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub

    'ファイル暗号化 
    Public Sub EncryptFile(ByVal InputFile As String, ByVal OutputFile As String, ByVal strPassword As String)
        Dim myRijndael As New RijndaelManaged()

        '共有鍵をパスワードから生成する
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        GetKeyFromPassword(strPassword, myRijndael.KeySize, key, myRijndael.BlockSize, iv)
        myRijndael.Key = key
        myRijndael.IV = iv
        '書き込むファイルストリーム、書き込み用のCryptoStream、暗号化されるファイルストリームを開く（Usingの終わりで閉じる）
        Using fout As New FileStream(OutputFile, FileMode.Create, FileAccess.Write),
            encryptor As ICryptoTransform = myRijndael.CreateEncryptor(),
            cout As New CryptoStream(fout, encryptor, CryptoStreamMode.Write),
            fin As New FileStream(InputFile, FileMode.Open, FileAccess.Read)

            '読み込みと書き込みを繰り返す
            Dim data(1023) As Byte
            Dim readSize As Integer
            ' The loop writes only readSize bytes, so the last short chunk carries no stale buffer
            ' contents. The final padded block is flushed when cout is disposed, which happens
            ' before fout is closed.
            While (True)
                readSize = fin.Read(data, 0, data.Length)
                If readSize = 0 Then
                    Exit While
                End If
                cout.Write(data, 0, readSize)
            End While
        End Using

    End Sub

    'ファイル複合化
    Public Sub DecryptFile(ByVal InputFile As String, ByVal OutputFile As String, ByVal strPassword As String)


        Dim myRijndael As New RijndaelManaged()

        '共有鍵をパスワードから生成する
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        GetKeyFromPassword(strPassword, myRijndael.KeySize, key, myRijndael.BlockSize, iv)
        myRijndael.Key = key
        myRijndael.IV = iv
        '読み込むファイルストリーム、読み込み用のCryptoStream、書き込むファイルストリームを開く（Usingの終わりで閉じる）
        Using fin As New FileStream(InputFile, FileMode.Open, FileAccess.Read),
            decryptor As ICryptoTransform = myRijndael.CreateDecryptor(),
            cin As New CryptoStream(fin, decryptor, CryptoStreamMode.Read),
            fout As New FileStream(OutputFile, FileMode.Create, FileAccess.Write)

            '読み込みと書き込みを繰り返す
            Dim data(1023) As Byte
            Dim readSize As Integer
            While (True)
                ' Read returns 0 once the decrypted data is exhausted; the padding has already
                ' been stripped by then.
                readSize = cin.Read(data, 0, data.Length)
                If readSize = 0 Then
                    Exit While
                End If
                fout.Write(data, 0, readSize)
            End While
        End Using
    End Sub
End Class
