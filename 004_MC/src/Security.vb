Imports MC
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

Namespace Global.MC
''' <summary>
''' 【加密】机器码加密，用户密码加密，登录序列号加密，硬解序列号密码【解密】登录序列号解密 ，
''' </summary>
Friend NotInheritable Class Security

    ''' <summary>
    ''' 根据序列号获取激活码
    ''' </summary>
    Friend Shared Function GetSerialNumber(ByVal strSSTNo As String, _
        ByVal strSSTName As String, ByVal dtNow As Date) As String

        ' The code is the MD5 of the trimmed number, XORed with the MD5 of the trimmed name, then
        ' XORed with the MD5 of a year-and-half text. Each resulting byte is then turned into one
        ' character.
        Dim hashSSTNo() As Byte
        Dim hashSSTName() As Byte
        Dim sb As New System.Text.StringBuilder

        ' These are 24 symbols. Each byte picks a symbol by b Mod 24. For example, byte 200 gives
        ' 200 Mod 24 = 8, which is "M".
        Dim charMap() As Char = New Char(23) {"B"c, "C"c, "E"c, "F"c, _
        "G"c, "H"c, "J"c, "K"c, "M"c, "P"c, _
        "Q"c, "R"c, "T"c, "V"c, "W"c, "X"c, _
        "Y"c, "2"c, "3"c, "4"c, "6"c, "7"c, _
        "8"c, "9"c}
        ' Trim makes surrounding spaces irrelevant. A Nothing argument fails at Trim. Both hashes
        ' are 16 bytes long, so the XOR loop indexes both arrays safely.
        hashSSTNo = GetHash(strSSTNo.Trim)
        hashSSTName = GetHash(strSSTName.Trim)
        For i As Integer = 0 To hashSSTNo.Length - 1
            hashSSTNo(i) = (hashSSTNo(i) Xor hashSSTName(i))
        Next
        ' The text is the year followed by "True" for July–December or "False" for January–June.
        ' The code therefore stays the same within a half-year and changes at each half.
        hashSSTName = GetHash(dtNow.Year.ToString & (dtNow.Month > 6).ToString)
        For i As Integer = 0 To hashSSTNo.Length - 1
            hashSSTNo(i) = (hashSSTNo(i) Xor hashSSTName(i))
        Next
        ' Sixteen hash bytes give a sixteen-character result.
        For Each b As Byte In hashSSTNo
            sb.Append(charMap(b Mod charMap.Length))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' 获取Hash
    ''' </summary>
    Private Shared Function GetHash(ByVal strValue As String) As Byte()
        ' Hashes the UTF-8 bytes with MD5 and always returns 16 bytes. Clear releases the
        ' provider's resources.
        Dim md5 As New MD5CryptoServiceProvider()
        Dim PasswordBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(strValue)
        Dim bytVal() As Byte = md5.ComputeHash(PasswordBytes)
        md5.Clear()
        Return bytVal
    End Function

    Friend Shared Function Encrypt(ByVal strValue As String, Optional ByVal strEncrKey As String = "ZDCRM1.0") As String
        Try
            Dim inputByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strValue)
            ' Only the first eight characters of the key are used. A key shorter than eight
            ' characters throws here, and the Catch then returns "".
            Dim byKey() As Byte = System.Text.Encoding.UTF8.GetBytes(strEncrKey.Substring(0, 8))

            '这里的数组必须为8，（64/8） 位，
            Dim IV() As Byte = {54, &H86, &H61, &H22, 6, &H4A, &HA4, 9}
            ' DES uses the default mode of the provider, with the fixed 8-byte IV above. Decrypt
            ' must use the same key and IV.
            Dim des As New DESCryptoServiceProvider()
            Dim inputBytes() As Byte = Encoding.UTF8.GetBytes(strValue)
            Dim ms As New System.IO.MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)

            cs.Write(inputBytes, 0, inputBytes.Length)
            ' FlushFinalBlock writes the padded last block. Without it, ms would lack the final
            ' block and Decrypt would fail.
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray)

        Catch
            ' "" means failure. A successful result is never empty, because padding always
            ' produces at least one 8-byte block.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverses Encrypt: it decodes the Base64 text, then decrypts with the same key slice and IV.
    ''' </summary>
    Friend Shared Function Decrypt(ByVal strValue As String, Optional ByVal strEncrKey As String = "ZDCRM1.0") As String
        Try
            Dim inputByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strValue)
            Dim byKey() As Byte = System.Text.Encoding.UTF8.GetBytes(strEncrKey.Substring(0, 8))

            '这里的数组必须为8，（64/8） 位，
            Dim IV() As Byte = {54, &H86, &H61, &H22, 6, &H4A, &HA4, 9}
            Dim des As New DESCryptoServiceProvider
            Dim inputBytes() As Byte = Convert.FromBase64String(strValue)
            Dim ms As New System.IO.MemoryStream
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)

            cs.Write(inputBytes, 0, inputBytes.Length)
            cs.FlushFinalBlock()
            Return Encoding.UTF8.GetString(ms.ToArray)
        Catch
            ' Any exception, such as malformed Base64 or bad padding, yields "0". A real plaintext
            ' of "0" looks the same to callers.
            Return "0"
        End Try
    End Function


    ''' <summary>
    ''' The plaintext goes through Encoding.Default, the system code page. The ASCII bytes of sKey
    ''' serve as both key and IV, so sKey must give exactly 8 bytes, or the error jumps to L0.
    ''' </summary>
    Public Shared Function SerialEncrypt(ByVal pToEncrypt As String, ByVal sKey As String) As String
        On Error GoTo L0
        Dim des As New DESCryptoServiceProvider
        Dim inputByteArray As Byte()

        'Put the input string into the byte array
        inputByteArray = Encoding.Default.GetBytes(pToEncrypt)

        'Create the key and IV.  Note that the Key is used as the IV as well.

        'Convert the Key and IV from Strings to Byte() using ASCII encoding.
        des.Key = Encoding.ASCII.GetBytes(sKey)
        des.IV = Encoding.ASCII.GetBytes(sKey)


        Dim ms As New MemoryStream
        Dim cs As New CryptoStream(ms, des.CreateEncryptor, CryptoStreamMode.Write)

        'Write the byte array into the crypto stream
        '(It will end up in the memory stream)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()

        'Get the data back from the memory stream, and into a string
        Dim ret As New StringBuilder
        Dim b As Byte
        ' Writes two uppercase hex digits per byte, for example 10 becomes "0A". Ciphertext of n
        ' bytes becomes 2n characters.
        For Each b In ms.ToArray
            'Format as hex
            ret.AppendFormat("{0:X2}", b)
        Next
        Return ret.ToString

' L0 is reached only through On Error. The success path returns before it.
L0:
        Return "0"
    End Function

    Public Shared Function SerialDecrypt(ByVal pToDecrypt As String, ByVal sKey As String) As String
        On Error GoTo L0
        Dim des As New DESCryptoServiceProvider

        '把字符串放入byte数组
        Dim len As Integer
        ' "/" yields a Double that is rounded on assignment. With 32 hex characters, len is 15,
        ' giving 16 bytes. With 33 characters, 15.5 rounds to 16, and the Substring at offset 32
        ' fails, so the result is "0".
        len = pToDecrypt.Length / 2 - 1
        Dim inputByteArray(len) As Byte
        Dim x, i As Integer

        For x = 0 To len
            ' Base-16 parsing accepts both letter cases, and every pair fits in 0–255.
            i = Convert.ToInt32(pToDecrypt.Substring(x * 2, 2), 16)
            inputByteArray(x) = CType(i, Byte)
        Next

        '建立加密对象的密钥和偏移量，此值重要，不能修改
        des.Key = ASCIIEncoding.ASCII.GetBytes(sKey)
        ' Key and IV must match SerialEncrypt's, so the same 8-character sKey is needed.
        des.IV = ASCIIEncoding.ASCII.GetBytes(sKey)

        Dim ms As New MemoryStream
        Dim cs As New CryptoStream(ms, des.CreateDecryptor, CryptoStreamMode.Write)

        'Flush the data through the crypto stream into the memory stream
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()

        '得到解密字符串
        Return System.Text.Encoding.Default.GetString(ms.ToArray())

L0:
        Return "0"
    End Function

    '大客户激活密码的加密方法
    Friend Shared Function GetSerialNumberHard(ByVal strSSTNo As String, _
        ByVal strSSTName As String, ByVal dtNow As Date) As String

        ' The body matches GetSerialNumber step for step, so both functions return the same code
        ' for the same inputs.
        Dim hashSSTNo() As Byte
        Dim hashSSTName() As Byte
        Dim sb As New System.Text.StringBuilder

        Dim charMap() As Char = New Char(23) {"B"c, "C"c, "E"c, "F"c, _
        "G"c, "H"c, "J"c, "K"c, "M"c, "P"c, _
        "Q"c, "R"c, "T"c, "V"c, "W"c, "X"c, _
        "Y"c, "2"c, "3"c, "4"c, "6"c, "7"c, _
        "8"c, "9"c}
        hashSSTNo = GetHash(strSSTNo.Trim)
        hashSSTName = GetHash(strSSTName.Trim)
        For i As Integer = 0 To hashSSTNo.Length - 1
            hashSSTNo(i) = (hashSSTNo(i) Xor hashSSTName(i))
        Next
        ' Same half-year text as GetSerialNumber, so this code also changes only between the two
        ' halves of a year.
        hashSSTName = GetHash(dtNow.Year.ToString & (dtNow.Month > 6).ToString)
        For i As Integer = 0 To hashSSTNo.Length - 1
            hashSSTNo(i) = (hashSSTNo(i) Xor hashSSTName(i))
        Next
        For Each b As Byte In hashSSTNo
            sb.Append(charMap(b Mod charMap.Length))
        Next
        ' The result is sixteen characters, all drawn from charMap.
        Return sb.ToString
    End Function


End Class
End Namespace
