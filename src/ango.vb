''' <summary>
''' Encrypts and decrypts strings with DES, taking both the key and the IV from the UTF-8 bytes of a
''' password string, and returns the ciphertext as Base64. henkan uses this to re-encrypt a folder
''' tree of text files under a new password. For each file matching ??????.txt, it either decrypts
''' the content with the old password or, when that password is empty, reads it as plain text
''' through yomitori. It then writes the file back, encrypted with the new password. Progress goes
''' to PWset's progress bar, and the new password is put into LoginForm1's password box once the
''' loop finishes.
''' </summary>
Module ango
    Public Function EncryptString(ByVal str As String, ByVal key As String) As String
        Dim encBytes() As Byte
        Dim desProvider As New System.Security.Cryptography.DESCryptoServiceProvider
        Dim inputByteArray() As Byte

        inputByteArray = System.Text.Encoding.UTF8.GetBytes(str)

        'キーはBase64では不正な文字を含む可能性があるので変換
        Dim bKey() As Byte = System.Text.Encoding.UTF8.GetBytes(key)
        'キーと初期化ベクトルを設定
        desProvider.Key = ResizeBytesArray(bKey, desProvider.Key.Length)
        ' The IV is derived from the same key bytes. Key and IV are both 8 bytes for DES, so the
        ' two end up identical.
        desProvider.IV = ResizeBytesArray(bKey, desProvider.IV.Length)

        'データを暗号化
        Dim mStream As New System.IO.MemoryStream()
        Dim encStream As New System.Security.Cryptography.CryptoStream(mStream, desProvider.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
        encStream.Write(inputByteArray, 0, inputByteArray.Length)
        ' FlushFinalBlock writes the padded last block. Without it, the array read next would lack
        ' that block.
        encStream.FlushFinalBlock()
        'バイト型配列に変換
        encBytes = mStream.ToArray()
        encStream.Close()
        mStream.Close()

        '文字列に変換
        Return System.Convert.ToBase64String(encBytes)
    End Function

    '文字列を復号化
    Public Function DecryptString(ByVal str As String, ByVal key As String) As String
        Dim desProvider As New System.Security.Cryptography.DESCryptoServiceProvider

        'キーはBase64では不正な文字を含む可能性があるので変換
        Dim bKey() As Byte = System.Text.Encoding.UTF8.GetBytes(key)
        'キーと初期化ベクトルを設定
        desProvider.Key = ResizeBytesArray(bKey, desProvider.Key.Length)
        desProvider.IV = ResizeBytesArray(bKey, desProvider.IV.Length)

        'Base64で変換されているのをバイト型配列に戻す
        Dim bEnc() As Byte = System.Convert.FromBase64String(str)
        'データを復号化
        Dim mStream As New System.IO.MemoryStream(bEnc)
        ' Decryption runs as the reader pulls bytes through this stream, and the padding is
        ' removed at the end.
        Dim decStream As New System.Security.Cryptography.CryptoStream(mStream, desProvider.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Read)

        Dim sr As New System.IO.StreamReader(decStream, System.Text.Encoding.UTF8)
        Dim result As String = sr.ReadToEnd()
        sr.Close()
        decStream.Close()
        mStream.Close()
        Return result
    End Function

    'バイト型配列を、newSizeバイトの配列に変換する関数
    Private Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()
        '新しいバイト型配列を作成する
        Dim newBytes(newSize - 1) As Byte
        ' A 3-byte key becomes those 3 bytes followed by five zero bytes.
        If bytes.Length <= newSize Then
            '新しい配列に古い配列の要素をコピーする
            Dim i As Integer
            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            '元の配列がnewSizeバイトより長いときは、ExclusiveOrで混ぜる
            Dim j As Integer
            Dim pos As Integer = 0
            For j = 0 To bytes.Length - 1
                ' Longer keys wrap around. For a 10-byte key b0..b9 and size 8, the result is b0
                ' Xor b8, b1 Xor b9, then b2..b7.
                newBytes(pos) = newBytes(pos) Xor bytes(j)
                pos += 1
                If pos >= newBytes.Length Then pos = 0
            Next j

        End If
        Return newBytes
    End Function

    Public Sub henkan(ByVal pw1, pw2, fpath)
        Dim cnt As Int32
        Dim kcnt As Int32
        Dim fil1 As String
        Dim fil2 As String
        Dim line1 As String
        Try
            cnt = 0 : kcnt = 0
            ' This first pass only counts the files, so the progress percentage has a total.
            For Each fil1 In My.Computer.FileSystem.GetFiles(fpath, FileIO.SearchOption.SearchAllSubDirectories, "??????.txt")
                cnt = cnt + 1
            Next
            For Each fil2 In My.Computer.FileSystem.GetFiles(fpath, FileIO.SearchOption.SearchAllSubDirectories, "??????.txt")
                ' An empty old password means the files are treated as not yet encrypted.
                If pw1 <> "" Then
                    line1 = DecryptString(My.Computer.FileSystem.ReadAllText(fil2), pw1)
                Else
                    line1 = yomitori(fil2)
                End If
                My.Computer.FileSystem.WriteAllText(fil2, EncryptString(line1, pw2), False)
                kcnt = kcnt + 1
                ' With 3 of 8 files done, the value is Int(37.5) = 37.
                PWset.ToolStripProgressBar1.Value = Int(100 * kcnt / cnt)
            Next
            LoginForm1.PasswordTextBox.Text = pw2
        Catch ex As Exception
            ' The count shows how many files were rewritten before the error. Those files already
            ' carry the new password.
            MsgBox(ex.Message & " " & Str(kcnt))
        End Try

    End Sub

    Public Function yomitori(ByVal fname) As String
        Dim fn As Integer
        Dim s1, s2 As String
        s2 = ""
        fn = FreeFile()
        FileOpen(fn, fname, OpenMode.Input)
        ' CRLF is appended after every line, including the last, so the result ends with CRLF even
        ' when the file does not.
        Do Until EOF(fn)
            s1 = LineInput(fn)
            s2 &= s1 & vbCrLf
        Loop
        FileClose(fn)
        Return s2
    End Function
End Module
