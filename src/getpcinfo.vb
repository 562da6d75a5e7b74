' Reads hardware and system details through WMI queries and also provides AES text encryption, MD5
' hex digests and HTML tag stripping. Every WMI getter builds its own query, walks the returned
' instances and hands back one property as a string, falling back to an "unknow"/"Unknow" text
' when anything throws. The public encrypt and decrypt methods each derive a 32-byte key and a
' 16-byte IV from SHA-512 of the given passphrase strings, then delegate to private workers that
' run a CryptoStream and exchange Base64 text. No state is shared between calls, so the methods
' can be used in any order.
Imports System.Management
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Public Class getpcinfo
#Region "获取CPU 硬盘 主板序列号"
    ''' <summary>
    ''' 获取cpu序列号
    ''' </summary>
    Public Function GetCpuID() As String
        Try
            Dim strCpu As String = ""
            Dim mc As New ManagementClass("Win32_Processor")
            Dim moc As ManagementObjectCollection = mc.GetInstances
            ' Every processor instance overwrites the result, so on a multi-socket machine the
            ' last one's ProcessorId wins; no instances give an empty string, and a null
            ' ProcessorId makes ToString throw into the Catch.
            For Each mo As ManagementObject In moc
                strCpu = mo.Properties("ProcessorId").Value.ToString
            Next
            mc = Nothing
            Return strCpu
        Catch
            ' The fallback text differs in case between methods ("unknow" here, "Unknow" in
            ' others), so callers comparing against it must match each method's spelling.
            Return "unknow"
        End Try
    End Function
    ''' <summary>
    ''' 获取硬盘序列号
    ''' </summary>
    Public Function GetDiskID() As String
        Try
            Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")
            Dim hardDisk As String = ""
            ' Only the first physical medium is read, and its dots are removed.
            For Each mo As ManagementObject In searcher.Get()
                hardDisk = mo.Properties("SerialNumber").Value.ToString()
                hardDisk = hardDisk.Replace(".", "")
                Exit For
            Next
            Return hardDisk
        Catch
            Return "unknow"
        End Try

    End Function
    '获取硬盘产品信息 Serial ATA
    Public Function GetDiskModel() As String
        Try
            Dim hardDisk As String = ""
            Dim disk As New ManagementClass("Win32_DiskDrive")
            Dim disks As ManagementObjectCollection = disk.GetInstances
            ' Unlike GetDiskID this keeps going, so the model of the last disk drive enumerated is
            ' returned.
            For Each de As ManagementObject In disks
                hardDisk = de.Properties("Model").Value.ToString
            Next
            disks = Nothing
            Return hardDisk
        Catch
            Return "Unknow"
        End Try
    End Function
    Public Function GetDiskMediaType() As String
        Try
            Dim hardDisk As String = ""
            Dim disk As New ManagementClass("Win32_LogicalDisk")
            Dim disks As ManagementObjectCollection = disk.GetInstances
            ' Only the first logical disk is examined; its MediaType is a numeric code turned into
            ' text, and a null value there throws into the Catch.
            For Each de As ManagementObject In disks
                hardDisk = de.Properties("MediaType").Value.ToString
                Exit For
            Next
            disks = Nothing
            disk = Nothing
            Return hardDisk
        Catch
            Return "Unknow"
        End Try

    End Function
    ''' <summary>
    ''' 获取主板序列号
    ''' </summary>
    Public Function GetmainboardID() As String
        Try
            Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
            Dim boardSerial As String = ""
            ' The first baseboard's serial is taken, with dots removed as in GetDiskID.
            For Each mo As ManagementObject In searcher.Get()
                boardSerial = mo.Properties("SerialNumber").Value.ToString()
                boardSerial = boardSerial.Replace(".", "")
                Exit For
            Next
            Return boardSerial
        Catch
            Return "unknow"
        End Try

    End Function
#End Region
#Region "获取ip地址，mac地址，系统类型，内存大小，开机用户"
    Public Function GetIPAddress() As String
        Try
            Dim strIP As String = ""
            Dim mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim moc As ManagementObjectCollection = mc.GetInstances
            Dim mo As ManagementObject
            For Each mo In moc
                ' Adapters without IP enabled carry no IpAddress array, so they are skipped; the
                ' loop stops at the first enabled one.
                If CBool(mo.Item("IpEnabled")) Then
                    Dim ar As Array
                    ar = mo.Properties("IpAddress").Value
                    ' The IpAddress property is an array that may list several addresses; only
                    ' element 0 is returned.
                    strIP = ar.GetValue(0).ToString()
                    Exit For
                End If
            Next
            mc = Nothing
            Return strIP
        Catch ex As Exception
            Return "Unknow"
        End Try
    End Function
    Public Function GetMacAddress() As String
        Try
            Dim strMac As String = ""
            Dim mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim moc As ManagementObjectCollection = mc.GetInstances
            For Each mo As ManagementObject In moc
                If CBool(mo.Item("IpEnabled")) Then
                    ' Uses the same IpEnabled test as GetIPAddress and stops at the first matching
                    ' adapter.
                    strMac = mo.Item("MacAddress").ToString()
                    Exit For
                End If
            Next
            mc = Nothing
            Return strMac
        Catch
            Return "Unknow"
        End Try
    End Function
    Public Function GetSystemType() As String
        Try
            Dim strSystemType As String = ""
            Dim mc As New ManagementClass("Win32_ComputerSystem")
            Dim moc As ManagementObjectCollection = mc.GetInstances()
            For Each mo As ManagementObject In moc
                strSystemType = mo.Item("SystemType").ToString()
            Next
            mc = Nothing
            Return strSystemType
        Catch
            Return "unknow"
        End Try
    End Function
    Public Function GetTotalPhysicalMemory() As String
        Try
            Dim strMemory As String = ""
            Dim mc As New ManagementClass("Win32_ComputerSystem")
            Dim moc As ManagementObjectCollection = mc.GetInstances()
            For Each mo As ManagementObject In moc
                ' TotalPhysicalMemory is a byte count, returned as its decimal digits rather than
                ' scaled to MB or GB.
                strMemory = mo.Item("TotalPhysicalMemory").ToString()
            Next
            mc = Nothing
            Return strMemory
        Catch
            Return "unknow"
        End Try

    End Function
    Public Function GetUserName() As String
        Try
            Dim strUserName As String = ""
            Dim mc As New ManagementClass("Win32_ComputerSystem")
            Dim moc As ManagementObjectCollection = mc.GetInstances()
            For Each mo As ManagementObject In moc
                ' When the property is null, ToString throws and the Catch answers "unknow".
                strUserName = mo.Item("UserName").ToString()
            Next
            mc = Nothing
            Return strUserName
        Catch
            Return "unknow"
        End Try
    End Function
#End Region
#Region "AES加密解密"
    Private Function FixKey(ByVal key As String) As Byte()
        ' The key's bytes in the ANSI code page that Asc answers from: one byte for each
        ' single-byte character and two for a double-byte one such as a CJK character.
        ' An empty key gives an empty byte array.
        Dim keyByteArray As Byte() = Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage).GetBytes(key)
        ' SHA-512 always yields 64 bytes whatever the key length; the first 32 become a 256-bit
        ' key, which makes RijndaelManaged run AES-256.
        Dim sha512 As New SHA512Managed
        Dim digest As Byte() = sha512.ComputeHash(keyByteArray)
        Dim fixkeyArray As Byte() = New Byte(31) {}
        For i As Integer = 0 To 31
            fixkeyArray(i) = digest(i)
        Next
        Return fixkeyArray
    End Function
    Private Function FixIV(ByVal iv As String) As Byte()
        Dim keyByteArray As Byte() = Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage).GetBytes(iv)
        Dim sha512 As New SHA512Managed
        Dim digest As Byte() = sha512.ComputeHash(keyByteArray)
        Dim fixIVArray As Byte() = New Byte(15) {}

        ' Digest bytes 32 through 47 (&H20 to &H2F) form the IV, a range disjoint from the key
        ' bytes, so the same string for pwd and iv still gives different key and IV.
        For i As Integer = &H20 To &H2F
            fixIVArray(i - &H20) = digest(i)
        Next
        Return fixIVArray
    End Function


    Private Function MyEnRijdeal(ByVal code As String, ByVal key As Byte(), ByVal IV As Byte()) As String
        Dim returnValue As Byte()
        Dim msEncrypt As New MemoryStream
        ' The plaintext is normalised before encoding and MyDeRijdeal normalises again, so a round
        ' trip returns the normalised text, not necessarily the exact input.
        code = DropPlusBeforeSlash(code)
        Dim byCode As Byte() = Encoding.Unicode.GetBytes(code)

        ' RijndaelManaged defaults to a 128-bit block with CBC and PKCS7 padding, which is why
        ' FixIV supplies exactly 16 bytes.
        Dim aesProvider As New RijndaelManaged
        Try
            Dim csEncrypt As New CryptoStream(msEncrypt, aesProvider.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            csEncrypt.Write(byCode, 0, byCode.Length)
            ' FlushFinalBlock writes the padded last block; reading msEncrypt before it would lose
            ' the final partial block.
            csEncrypt.FlushFinalBlock()
            returnValue = msEncrypt.ToArray
            msEncrypt.Close()
            csEncrypt.Close()
        Catch
            returnValue = byCode
        End Try
        Return Convert.ToBase64String(returnValue)
    End Function
    Private Function MyDeRijdeal(ByVal code As String, ByVal key As Byte(), ByVal IV As Byte()) As String
        Dim aesProvider As New RijndaelManaged
        Dim byEncrypted As Byte() = Convert.FromBase64String(code)
        ' New Byte(n) has n+1 elements; PKCS7-decrypted plaintext is always shorter than its
        ' ciphertext, so the buffer is large enough for a single Read.
        Dim byCode As Byte() = New Byte(byEncrypted.Length) {}
        Dim readCount As Integer = 0
        Dim msDecrypt As New MemoryStream(byEncrypted)
        Try
            Dim csDecrypt As New CryptoStream(msDecrypt, aesProvider.CreateDecryptor(key, IV), CryptoStreamMode.Read)
            readCount = csDecrypt.Read(byCode, 0, byCode.Length)
            csDecrypt.FlushFinalBlock()
            msDecrypt.Close()
            csDecrypt.Close()
        Catch ex As CryptographicException
            ' A wrong passphrase or damaged ciphertext reaches the caller, as bad Base64 does.
            Throw
        Catch
        End Try
        ' Only readCount bytes are decoded, so unused buffer bytes never reach the string; the
        ' text is decoded as UTF-16 to mirror MyEnRijdeal.
        Return DropPlusBeforeSlash(Encoding.Unicode.GetString(byCode, 0, readCount))
    End Function
    ''' <summary>
    ''' Removes the "+" of each "+/" pair, keeping the slash: "a+/b" finds the pair at 2, keeps Left
    ''' 1 ("a") and Right 2 ("/b"), giving "a/b". The next search restarts at that position.
    ''' </summary>
    Private Function DropPlusBeforeSlash(ByVal strCode As String) As String
        Dim find As Integer = 1
        DropPlusBeforeSlash = strCode
        While find > 0
            find = InStr(find, DropPlusBeforeSlash, "+/")
            If find > 0 Then
                DropPlusBeforeSlash = Left(DropPlusBeforeSlash, find - 1) & Right(DropPlusBeforeSlash, (Len(DropPlusBeforeSlash) - find))
            End If
            ' Once the search position passes the end of the shortened string, the loop stops
            ' rather than calling InStr beyond it.
            If find > DropPlusBeforeSlash.Length Then
                Exit While
            End If
        End While

    End Function
    ''' <summary>
    ''' With no declared return type the result is an Object holding the Base64 string; DERijdeal
    ''' must be given the same pwd and iv to recover the text.
    ''' </summary>
    Public Function EnRijdeal(ByVal code As String, ByVal pwd As String, ByVal iv As String)
        Return MyEnRijdeal(code, FixKey(pwd), FixIV(iv))
    End Function
    Public Function DERijdeal(ByVal code As String, ByVal pwd As String, ByVal iv As String)
        Return MyDeRijdeal(code, FixKey(pwd), FixIV(iv))
    End Function
#End Region
#Region "MD5加密"
    ''' <summary>
    ''' Characters outside ASCII are encoded as "?" before hashing, so texts differing only in such
    ''' characters share a digest.
    ''' </summary>
    Public Function ComputeMd5Hex(ByVal strSource As String, ByVal hexLength As Int16) As String
        Dim bySource() As Byte
        Dim mySourceProvider As New System.Text.ASCIIEncoding()
        bySource = mySourceProvider.GetBytes(strSource)

        Dim byReturnValue() As Byte
        byReturnValue = System.Security.Cryptography.HashAlgorithm.Create("md5").ComputeHash(bySource)
        Dim i As Integer
        Dim strReturn As String = ""
        Select Case hexLength
            Case 16
                ' Bytes 4 to 11 are the middle eight of the 16-byte digest, the slice commonly
                ' used for short MD5 strings.
                For i = 4 To 11
                    strReturn &= Hex(byReturnValue(i)).ToLower()
                Next
            Case 32
                For i = 0 To 15
                    strReturn &= Hex(byReturnValue(i)).ToLower()
                Next
            Case Else
                ' MD5 digests are 16 bytes, so any other hexLength produces the same output as 32.
                For i = 0 To byReturnValue.Length - 1
                    strReturn &= Hex(byReturnValue(i)).ToLower()
                Next
        End Select

        Return strReturn
    End Function
#End Region
#Region "html to ubb"
    ''' <summary>
    ''' Runs a fixed sequence of case-insensitive regex replacements on the whole string; the order
    ''' matters because each pattern sees the previous one's output.
    ''' </summary>
    Public Function HtmlToUbb(ByVal str)
        ' Line breaks are turned into CR LF first so they survive the tag-stripping patterns that
        ' follow.
        str = rexconvert(str, "<br/?>", Chr(13) & Chr(10))
        str = rexconvert(str, " ?</?font(.\s*|\s+[^>]*)>", "")
        str = rexconvert(str, " ?</?div(.\s*|\s+[^>]*)>", "")
        str = rexconvert(str, " ?</?span(.\s*|\s+[^>]*)>", "")
        ' Drops every run of digits from the whole string, so numeric attribute values and numbers
        ' in the text are both gone before the tag patterns run.
        str = rexconvert(str, "(\d+)", "")
        str = rexconvert(str, "<[A-Za-z,s,""',:D?%-;=#./&+]+>", "")
        str = rexconvert(str, "<[/\w\s=""':+,.#%D?!;(){}@*$~`&-]+>", "")
        str = rexconvert(str, "<[/!]*?[^<>]*?>", "")
        str = rexconvert(str, "\<(!.+?|script.+?/script|style.+?/style|form.+?/form)\>", "")
        str = rexconvert(str, "\<(link|input|img|script|frame|meta|div|p|br|span|blockquote|embed|b|strong)([\s\r][^<>]*)??\>", "")
        str = rexconvert(str, "\</?(a|abbr|acronym|address|applet|b|basefont|bdo|big|blockquote|body|button|caption|center|cite|code|col|colgroup|dd|del|dfn|dir|div|dl|dt|em|fieldset|font|form|h\d|head|html|i|iframe|ins|isindex|kbd|label|legend|li|map|.+?|noframes|noscript|object|ol|optgroup|option|p|param|pre|q|s|samp|script|select|small|span|strike|strong|style|sub|sup|table|tbody|td|textarea|tfoot|th|thead|title|tr|tt|u|ul|var|xmp)([\s\r][^<>]*)??\>", "")
        str = rexconvert(str, "</?[A-Za-z]+>", "")
        ' After the HTML tags, the forum-style [code], [fly], [move] and [glow=a,b,c] markers are
        ' removed, leaving their inner text.
        str = rexconvert(str, "\[code]", "")
        str = rexconvert(str, "\[/code\]", "")
        str = rexconvert(str, "\[fly]", "")
        str = rexconvert(str, "\[/fly\]", "")
        str = rexconvert(str, "\[move]", "")
        str = rexconvert(str, "\[/move\]", "")
        str = rexconvert(str, "\[glow=\w+?,\w+?,\w+?]", "")
        Return str
    End Function

    Private Function rexconvert(ByVal s As String, ByVal pattern As String, ByVal replace As String) As String
        ' A new Regex is built for each call, with IgnoreCase so tag names match in any case.
        Dim re As New Regex(pattern, RegexOptions.IgnoreCase)
        Return re.Replace(s, replace)
    End Function


#End Region
End Class
