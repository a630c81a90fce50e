Imports System
Imports System.Text
Imports System.IO
Imports System.Net
Imports VB = Microsoft.VisualBasic
Imports System.Security.Cryptography

''' <summary>
''' Helpers used by the forms: startup, web fetches, numbers kept in the registry and in files, DES
''' encryption, and a reversible character scrambling used for the app-data file.
''' </summary>
Module Module1

    Structure person
        Public name As String
        Public address As String
        Public phone As String
    End Structure

    ''' <summary>
    ''' gSPath is bound to GetSystemDirectoryA and gWPath to GetWindowsDirectoryA. Each fills a
    ''' caller-supplied ANSI buffer and returns the number of characters it wrote.
    ''' </summary>
    Public Declare Function gSPath Lib "kernel32.dll" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Long) As Long
    Public Declare Function gWPath Lib "kernel32.dll" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Long) As Long

    ''' <summary>
    ''' Shows the splash dialog modally. Only a Cancel result opens formview, and the program ends
    ''' when Main returns. STAThread is required for the Windows Forms dialogs.
    ''' </summary>
    <STAThread()>
    Sub Main()
        Dim obj As New SplashScreen1

        If (obj.ShowDialog = Windows.Forms.DialogResult.Cancel) Then
            Dim view_form As New formview
            view_form.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Returns the path that gSPath (the system directory call) writes into a 250-character buffer.
    ''' Left$ trims the space padding to the returned length. getValueFromfile and setValueIntoFile
    ''' build their paths on this result.
    ''' </summary>
    Public Function GetTheWindowsDirectory() As String
        'Usage: Call GetTheWindowsDirectory()
        Dim sMyDir As String
        Dim nSize As Long
        ' The API writes into an existing buffer, so the buffer must be pre-sized, and 250 matches
        ' the size passed in.
        sMyDir = Space(250)
        nSize = gSPath(sMyDir, 250)
        sMyDir = Left$(sMyDir, nSize)
        GetTheWindowsDirectory = sMyDir

    End Function

    ''' <summary>
    ''' Sends a blocking GET and returns the whole body as text. DoEvents lets the UI handle pending
    ''' messages before GetResponse blocks. Request errors, including a WebException for an error
    ''' status, reach the caller.
    ''' </summary>
    Public Function getHtml(ByVal url As String) As String

        Dim req As HttpWebRequest = WebRequest.Create(url)
        req.Method = "GET"
        Application.DoEvents()

        Dim resp As HttpWebResponse = req.GetResponse()
        Dim sr As StreamReader = New StreamReader(resp.GetResponseStream())

        Dim source As String = String.Empty
        source = sr.ReadToEnd()
        resp.Close()
        Return source

    End Function

    ''' <summary>
    ''' Removes every character outside '0'-'9' (codes 48 to 57). For a non-digit, Replace deletes
    ''' all of its occurrences and pos stays put, because the next character shifts into that slot;
    ''' tmpLen is refreshed so the loop bound stays right. Example: "a1-b2-" becomes "1-b2-", then
    ''' "1b2" when both dashes go, then "12".
    ''' </summary>
    Function onlyNumeric(ByVal srcStr As String) As String
        Dim tmpStr As String
        Dim tmpChar As String
        Dim tmpLen As Integer
        Dim pos As Integer
        Dim charCode As Integer

        tmpStr = srcStr
        tmpLen = Len(srcStr)
        pos = 1
        Do While pos <= tmpLen
            tmpChar = Mid(tmpStr, pos, 1)
            charCode = Asc(tmpChar)
            If (charCode < 48) Or (charCode > 57) Then
                tmpStr = Replace(tmpStr, tmpChar, "")
                tmpLen = Len(tmpStr)
            Else
                pos = pos + 1
            End If
        Loop

        Return tmpStr
    End Function

    ''' <summary>
    ''' Reads a number stored as one character in a current-user registry value. When the value is
    ''' missing or empty, the key is created and Chr(1) is stored, so a first call returns 0.
    ''' </summary>
    Function getRegistry() As Integer
        Dim registryval As String
        Dim ret_val As Integer
        registryval = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\xTrVV6h7", "vLnAme", Nothing)
        If registryval Is Nothing Or registryval = "" Then

            Dim subkey As String
            subkey = "xTrVV6h7"
            My.Computer.Registry.CurrentUser.CreateSubKey(subkey)
            registryval = Chr(1)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\xTrVV6h7", "vLnAme", registryval)
        End If
        ' Takes the character code minus one, undoing the +1 applied by setRegistry; a stored
        ' Chr(6) reads back as 5.
        ret_val = Asc(registryval) - 1
        Return ret_val

    End Function

    ''' <summary>
    ''' Stores value + 1 as a single character, so 0 is written as Chr(1). Chr throws an
    ''' ArgumentException when value + 1 falls outside its accepted range.
    ''' </summary>
    Sub setRegistry(ByVal value As Integer)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\xTrVV6h7", "vLnAme", Chr(value + 1))

    End Sub

    ''' <summary>
    ''' Keeps a number as the first line of test.dll in the directory returned by
    ''' GetTheWindowsDirectory. To read it, the file is renamed to test.txt, read, then renamed
    ''' back. When test.dll is absent, a test.txt holding 0 is written and renamed to test.dll.
    ''' There is no Try block, so IO errors reach the caller.
    ''' </summary>
    Function getValueFromfile() As String

        Dim WinDir As String
        Dim fi1 As FileStream
        Dim sr1 As StreamReader
        Dim fi2 As FileStream
        Dim sr2 As StreamWriter
        Dim line1 As String
        Dim line2 As String
        Dim line3 As String
        Dim line4 As String
        Dim extfile As String
        Dim txtfile As String

        WinDir = GetTheWindowsDirectory()
        extfile = "\test.dll"
        txtfile = "\test.txt"
        line2 = WinDir + extfile
        line3 = WinDir + txtfile

        If File.Exists(line2) Then
            File.Move(line2, line3)
            fi1 = New FileStream(line3, FileMode.Open, FileAccess.Read)
            sr1 = New StreamReader(fi1)
            sr1.BaseStream.Seek(0, SeekOrigin.Begin)

            If sr1.Peek() > -1 Then
                line1 = sr1.ReadLine
                sr1.Close()
                ' The reader is closed first because an open handle on test.txt would make the
                ' rename back fail.
                File.Move(line3, line2)
                line4 = line1

            End If
        Else
            fi2 = New FileStream(line3, FileMode.Create, FileAccess.Write)
            sr2 = New StreamWriter(fi2)
            sr2.WriteLine(0)
            sr2.Close()
            File.Move(line3, line2)
            ' Assigning 0 to the String result yields "0", matching what was just written.
            line4 = 0

        End If

        Return line4
    End Function

    ''' <summary>
    ''' Overwrites the number using the same rename, write, rename sequence, and it expects test.dll
    ''' to exist already. Any failure, including a missing file, is swallowed by the empty Catch.
    ''' </summary>
    Sub setValueIntoFile(ByVal value As Integer)
        Try
            Dim WinDir As String
            Dim fi2 As StreamWriter
            Dim line2 As String
            Dim line3 As String
            Dim extfile As String
            Dim txtfile As String

            WinDir = GetTheWindowsDirectory()
            extfile = "\test.dll"
            txtfile = "\test.txt"
            line2 = WinDir + extfile
            line3 = WinDir + txtfile

            File.Move(line2, line3)
            ' StreamWriter on an existing path replaces its content, so only the new number
            ' remains.
            fi2 = New StreamWriter(line3)
            fi2.WriteLine(value)
            fi2.Close()
            File.Move(line3, line2)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the value written by setValueIntoDoc, decodes it with DecodeString and parses it as
    ''' Int32. A missing file returns line2's default of 0. Any exception leaves the return value
    ''' unassigned, which is also 0.
    ''' </summary>
    Function getValueFromDocumentFunc() As Integer
        Dim file_path As String
        Dim fi1 As FileStream
        Dim sr1 As StreamReader
        Dim line1 As String
        Dim line2 As Integer

        Try
            ' Must match the path setValueIntoDoc writes. There, the middle segment is created as
            ' a folder and aB5bgbm is the file inside it.
            file_path = Application.LocalUserAppDataPath & "\gY8987766\12565252525214251\aB5bgbm"
            If (File.Exists(file_path)) Then
                fi1 = New FileStream(file_path, FileMode.Open, FileAccess.Read)
                sr1 = New StreamReader(fi1)
                sr1.BaseStream.Seek(0, SeekOrigin.Begin)
                line1 = sr1.ReadLine
                sr1.Close()
                line1 = DecodeString(line1)
                line2 = Convert.ToInt32(line1)
                getValueFromDocumentFunc = line2
            Else
                getValueFromDocumentFunc = line2
            End If

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Encodes the decimal text of value and writes it as the file's whole content. Both branches
    ''' write the same way; the first only creates the two nested folders beforehand. Exceptions are
    ''' swallowed.
    ''' </summary>
    Sub setValueIntoDoc(ByVal value As Integer)
        Try
            Dim fi2 As StreamWriter
            Dim line2 As String

            Dim dir_path As String
            Dim dir_path_hidden As String
            Dim file_path As String

            dir_path = Application.LocalUserAppDataPath
            dir_path_hidden = Application.LocalUserAppDataPath & "\gY8987766"
            file_path = dir_path_hidden & "\12565252525214251"

            If Not (Directory.Exists(dir_path_hidden)) Then
                Directory.CreateDirectory(dir_path_hidden)
                ' Despite its variable name, this path is created as a folder, and the value file
                ' goes inside it.
                Directory.CreateDirectory(file_path)
                line2 = EncodeString(value.ToString)
                File.WriteAllText(file_path & "\aB5bgbm", line2)

            Else
                line2 = EncodeString(value.ToString)
                File.WriteAllText(file_path & "\aB5bgbm", line2)

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes path to value e under Software\ProductName\excel in both branches. The read only
    ''' decides whether CreateSubKey runs first, and Registry.SetValue creates a missing key itself.
    ''' Nothing is returned explicitly, so callers receive Nothing.
    ''' </summary>
    Function setExcelPathRegistry(ByVal path As String) As String

        Dim registryval As String
        registryval = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\" + Application.ProductName + "\excel", "e", Nothing)

        If registryval Is Nothing Or registryval = "" Then
            My.Computer.Registry.CurrentUser.CreateSubKey("excel")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" + Application.ProductName + "\excel", "e", path)

        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" + Application.ProductName + "\excel", "e", path)

        End If

    End Function

    ''' <summary>
    ''' Same pattern as setExcelPathRegistry, using the csv subkey and the value name c.
    ''' </summary>
    Function setCsvPathRegistry(ByVal path As String) As String

        Dim registryval As String
        registryval = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\" + Application.ProductName + "\csv", "c", Nothing)

        If registryval Is Nothing Or registryval = "" Then
            My.Computer.Registry.CurrentUser.CreateSubKey("csv")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" + Application.ProductName + "\csv", "c", path)

        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" + Application.ProductName + "\csv", "c", path)

        End If

    End Function

    ''' <summary>
    ''' Fetches a page as getHtml does and returns the text between the first &lt;conString&gt; and
    ''' the next &lt;/conString&gt;. InStr is 1-based and points at the tag start, so adding 11, the
    ''' tag length, lands on the content. For "xx&lt;conString&gt;abc&lt;/conString&gt;", ini is 14,
    ''' fin is 17 and Mid returns "abc".
    ''' </summary>
    Public Function pageSource(ByVal url As String) As String

        Dim req As HttpWebRequest = WebRequest.Create(url)
        req.Method = "GET"
        Application.DoEvents()

        Dim resp As HttpWebResponse = req.GetResponse()
        Dim sr As StreamReader = New StreamReader(resp.GetResponseStream())

        Dim source As String = String.Empty
        source = sr.ReadToEnd()
        resp.Close()

        Dim source2 As String

        Dim ini As Integer = 0
        Dim fin As Integer = 0

        ini = InStr(source, "<conString>")
        ini = ini + 11
        fin = InStr(ini, source, "</conString>")

        ' When the closing tag is absent, fin is 0 and Mid raises an ArgumentException for the
        ' negative length.
        source2 = Mid(source, ini, fin - ini)

        Return source2

    End Function

    ''' <summary>
    ''' DES-encrypts the UTF-8 bytes of strText, using the provider's default CBC mode with PKCS7
    ''' padding, and returns Base64. The key is the UTF-8 bytes of the first 8 characters of
    ''' strEncrKey, and DES requires exactly 8 bytes. On any failure, the exception message is
    ''' returned in place of ciphertext.
    ''' </summary>
    Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim bytesKey As Byte() = New Byte() {}
        ' Used as the initialization vector. Decrypt holds the same bytes, and the two only
        ' round-trip while they match.
        Dim key As Byte() = New Byte(7) {124, 47, 22, 27, 153, 130, 241, 242}
        Dim bKey As Byte() = key
        Try
            bytesKey = System.Text.Encoding.UTF8.GetBytes(VB.Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray As Byte() = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(bytesKey, bKey), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' Writes the padded final block; without it, ms would miss the last bytes.
            cs.FlushFinalBlock()
            Encrypt = Convert.ToBase64String(ms.ToArray())
        Catch ex As Exception
            Encrypt = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Reverses Encrypt: Base64-decodes strText, decrypts it with the same key derivation and
    ''' vector, and returns UTF-8 text. A wrong key, a bad key length or invalid input raises an
    ''' exception.
    ''' </summary>
    Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim bytYKey As Byte() = New Byte() {}
        Dim Key As Byte() = New Byte(7) {124, 47, 22, 27, 153, 130, 241, 242}
        Dim bInput As Byte() = New Byte(strText.Length) {}
        Try
            bytYKey = System.Text.Encoding.UTF8.GetBytes(VB.Left(sDecrKey, 8))
            Dim vDESprovider As New DESCryptoServiceProvider()
            bInput = Convert.FromBase64String(strText)
            Dim objstream As New MemoryStream()
            Dim objcryptstream As New CryptoStream(objstream, vDESprovider.CreateDecryptor(bytYKey, Key), CryptoStreamMode.Write)
            objcryptstream.Write(bInput, 0, bInput.Length)
            objcryptstream.FlushFinalBlock()
            Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
            Decrypt = enc.GetString(objstream.ToArray())
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks one of eight byte transforms at random (j from 0 to 7) and random bytes byt1 and byt2,
    ''' with byt2 always differing from byt1. Each character code is transformed and masked to
    ''' 0-255. Example: with j = 0, 'A' (65) becomes Not 65 And &amp;HFF = 190.
    ''' </summary>
    Private Function EncodeString(ByVal strvalue As String) As String
        Dim i As Integer
        Dim j As Byte
        Dim byt1 As Byte
        Dim byt2 As Byte
        Dim byt3 As Byte
        Dim length As Integer
        Dim eline As String

        Try
            ' CByte rounds, so a Rnd result near 1 gives 8, and Mod 8 maps it to 0. For byt1 and
            ' byt2, a result near 256 overflows, and the Catch falls back to j = 0 with zero
            ' bytes.
            j = CByte((8 * Rnd())) Mod 8
            byt1 = CByte((256 * Rnd()))
            Do While True
                byt2 = CByte((256 * Rnd()))
                If (byt1 <> byt2) Then
                    Exit Do
                End If
            Loop

        Catch exception1 As Exception
            j = 0
            byt1 = 0
            byt2 = 0
        End Try

        length = strvalue.Length
        eline = strvalue
        ' The Mid statement replaces one character in place, so eline keeps its length while index
        ' i walks it.
        For i = 1 To length
            Select Case j
                Case 0
                    Mid(eline, i) = Chr((Not Asc(Mid(strvalue, i, 1))) And &HFF)
                Case 1
                    Mid(eline, i) = Chr((Asc(Mid(strvalue, i, 1)) Xor byt1) And &HFF)
                Case 2
                    Mid(eline, i) = Chr((Asc(Mid(strvalue, i, 1)) - byt1) And &HFF)
                Case 3
                    Mid(eline, i) = Chr(Not (Asc(Mid(strvalue, i, 1)) Xor byt1) And &HFF)
                Case 4
                    Mid(eline, i) = Chr(Not (Asc(Mid(strvalue, i, 1)) Xor byt1) And &HFF)
                Case 5
                    Mid(eline, i) = Chr(Not (Asc(Mid(strvalue, i, 1)) - byt1) And &HFF)
                Case 6
                    Mid(eline, i) = Chr(((Not Asc(Mid(strvalue, i, 1))) - byt1) And &HFF)
                Case 7
                    Mid(eline, i) = Chr(((Asc(Mid(strvalue, i, 1)) - byt1) Xor byt2) And &HFF)
            End Select
        Next i

        ' The three prefix characters carry the choice so that DecodeString can rebuild it without
        ' any shared state.
        eline = Chr(j) & Chr(byt1) & Chr(byt2) & eline

        Return eline
    End Function

    ''' <summary>
    ''' Reads j, byt1 and byt2 from the first three characters, then transforms the rest in place.
    ''' For codes 0-255, each case undoes the same case of EncodeString. For example, with j = 2 and
    ''' byt1 = 10, 'A' (65) is encoded as 55, and here 10 is added back.
    ''' </summary>
    Private Function DecodeString(ByVal strvalue As String) As String
        Dim i As Integer
        Dim j As Byte
        Dim byt1 As Byte
        Dim byt2 As Byte
        Dim byt3 As Byte
        Dim length As Integer
        Dim eline As String

        j = CByte(Asc(Mid(strvalue, 1, 1)))
        byt1 = CByte(Asc(Mid(strvalue, 2, 1)))
        byt2 = CByte(Asc(Mid(strvalue, 3, 1)))

        ' Input shorter than three characters makes length negative, and Right then throws an
        ' ArgumentException.
        length = strvalue.Length - 3
        eline = Right(strvalue, length)

        For i = 1 To length
            Select Case j
                Case 0
                    Mid(eline, i) = Chr((Not Asc(Mid(eline, i, 1))) And &HFF)
                Case 1
                    Mid(eline, i) = Chr((Asc(Mid(eline, i, 1)) Xor byt1) And &HFF)
                Case 2
                    Mid(eline, i) = Chr((Asc(Mid(eline, i, 1)) + byt1) And &HFF)
                Case 3
                    Mid(eline, i) = Chr(((Not Asc(Mid(eline, i, 1))) Xor byt1) And &HFF)
                Case 4
                    Mid(eline, i) = Chr(Not (Asc(Mid(eline, i, 1)) Xor byt1) And &HFF)
                Case 5
                    Mid(eline, i) = Chr(((Not Asc(Mid(eline, i, 1))) + byt1) And &HFF)
                Case 6
                    Mid(eline, i) = Chr(Not (Asc(Mid(eline, i, 1)) + byt1) And &HFF)
                Case 7
                    Mid(eline, i) = Chr((((Asc(Mid(eline, i, 1)) Xor byt2) + byt1) And &HFF))
            End Select
        Next i

        Return eline
    End Function

End Module
