' Wraps Triple DES encryption around a key and IV held in the two fields, which every encrypt and
' decrypt method reads when it builds a new provider. The key is set as bytes or as a string
' mapped one byte per character; the IV is set by the constructors. Strings go through Encrypt and
' Decrypt as UTF-8 bytes and cross the public string methods as two-digit hex, while Int32Encrypt
' turns an integer into a single cipher block held in a Long. Most wrappers catch all exceptions
' and return Nothing, zero or an empty string instead.
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Public Class Crypto
    Private mKey() As Byte
    Private mIV() As Byte


    ''' <summary>
    ''' Rebuilds the string one character per key byte, so reading it back gives the same characters
    ''' that were set.
    ''' </summary>
    Public Property StringKey As String
        Get
            Dim str As String = ""
            For cnt = 0 To mKey.Length - 1
                str = str & Chr(mKey(cnt))
            Next
            Return str
        End Get
        Set(ByVal value As String)
            ' Each character becomes one byte through Asc, so the key is as long in bytes as the
            ' string is in characters. Triple DES accepts only 16- or 24-byte keys, so shorter or
            ' longer strings make every later encrypt or decrypt fail.
            Dim s() As Char = value
            Dim i As Integer
            Redim mKey(s.Length - 1)
            For i = 0 To s.Length - 1
                mKey(i) = Asc(s(i))
            Next
        End Set
    End Property


    Public Property Key() As Byte()
        Get
            Key = mKey
        End Get
        Set(value As Byte())
            mKey = value
        End Set
    End Property

    Public Property IV As Byte()
        Get
            IV = mIV
        End Get
        Set(value As Byte())
            mIV = value
        End Set
    End Property


    Public Function ByteArrayEncrypt(datain() As Byte) As Byte()
        'Encrypt given array of bytes
        Dim ret() As Byte
        Dim des As TripleDESCryptoServiceProvider
        Dim cryptoxform As ICryptoTransform

        ' If the key or IV is rejected, ret is never assigned and the caller gets Nothing.
        Try
            des = New TripleDESCryptoServiceProvider
            cryptoxform = des.CreateEncryptor(mKey, mIV)
            ret = cryptoxform.TransformFinalBlock(datain, 0, datain.Length)
        Catch ex As Exception
        End Try
        Return ret

    End Function

    Public Function ByteArrayDecrypt(datain() As Byte) As Byte()
        'Decrypt given array of bytes
        Dim ret() As Byte
        Dim des As TripleDESCryptoServiceProvider
        Dim cryptoxform As ICryptoTransform

        Try
            des = New TripleDESCryptoServiceProvider
            cryptoxform = des.CreateDecryptor(mKey, mIV)
            ret = cryptoxform.TransformFinalBlock(datain, 0, datain.Length)
        Catch ex As Exception
        End Try

        Return ret
    End Function

    Public Function Int32Encrypt(num As Integer) As Long
        'Encrypt num (typically, row Id) so it becomes random appearing number
        Dim bArray() As Byte
        Dim des As TripleDESCryptoServiceProvider
        Dim cryptoxform As ICryptoTransform
        Dim outVal As Long

        ' Four integer bytes are padded to one full 8-byte block, so the ciphertext always fills a
        ' Long exactly; any failure gives 0.
        Try
            bArray = BitConverter.GetBytes(num)
            des = New TripleDESCryptoServiceProvider
            cryptoxform = des.CreateEncryptor(mKey, mIV)
            outVal = BitConverter.ToInt64(cryptoxform.TransformFinalBlock(bArray, 0, bArray.Length), 0)
        Catch ex As Exception
            outVal = 0
        End Try

        Return outVal
    End Function

    Public Function Int32Decrypt(num As Long) As Integer
        'Decrypt given random-appearing number.
        'See Int32Encrypt
        Dim bArray() As Byte
        Dim des As TripleDESCryptoServiceProvider
        Dim cryptoxform As ICryptoTransform
        Dim outVal As Long

        Try
            ' The Long's 8 bytes are one cipher block; removing the padding leaves the 4 original
            ' bytes, which become the Integer. A number not made by Int32Encrypt with this key
            ' usually fails the padding check and gives 0.
            bArray = BitConverter.GetBytes(num)
            des = New TripleDESCryptoServiceProvider
            cryptoxform = des.CreateDecryptor(mKey, mIV)
            outVal = BitConverter.ToInt32(cryptoxform.TransformFinalBlock(bArray, 0, bArray.Length), 0)
        Catch ex As Exception
            outVal = 0
        End Try

        Return outVal
    End Function

    Public Function StringDecrypt(str As String) As String
        'takes string in encrypted form. Convert it into
        'array of bytes, decrypt it, then return the decrypted string.

        Dim data() As Byte
        Dim retVal As String = ""
        ' Bad hex or a wrong key throws inside the Try, so the caller gets an empty string.
        Try
            data = HexToByteArray(str)
            retVal = Decrypt(data)
        Catch
        End Try

        Return retVal

    End Function

    Public Function StringEncrypt(str As String) As String
        'Take data string. Encrypt it as array of bytes, then
        'convert to the hex-string form used to represent
        'encrypted data.

        Dim data() As Byte
        Dim retVal As String = ""
        Try
            data = Encrypt(str)
            retVal = ByteArrayToHex(data)
        Catch ex As Exception
        End Try
        Return retVal

    End Function

    Public Function HexToByteArray(ByVal s As String) As Byte()

        Dim cnt As Long
        Dim cntb As Integer
        Dim temp As String
        Dim byteArray() As Byte


        ' Two characters make one byte, and a trailing odd character is ignored. For example
        ' "0AFF" gives cnt = 2 and the bytes &H0A, &HFF. An empty string gives an empty array.
        cnt = s.Length \ 2
        ReDim byteArray(cnt - 1)
        For cntb = 0 To cnt - 1 Step 1

            ' Mid$ counts from 1, hence the +1.
            temp = Mid$(s, (cntb * 2) + 1, 2)
            byteArray(cntb) = CByte("&H" & temp)

        Next

        Return byteArray


    End Function

    Public Function ByteArrayToHex(ByVal data() As Byte) As String
        Dim retVal As String

        Dim temp As String
        Dim cnt As Integer

        retVal = ""
        For cnt = 0 To data.Length - 1 Step 1
            ' Hex drops leading zeros, so byte 10 gives "A" and is padded to "0A". This keeps each
            ' byte exactly two characters for HexToByteArray.
            temp = Hex(data(cnt))
            If temp.Length = 1 Then
                temp = "0" + temp
            End If
            retVal += temp
        Next

        Return retVal
    End Function

    Public Function Encrypt(ByVal plainText As String) As Byte()
        Dim cryptoText() As Byte
        Dim plainBytes() As Byte
        Dim utf8 As UTF8Encoding
        Dim provider As TripleDESCryptoServiceProvider
        Dim cryptoXForm As ICryptoTransform
        Dim memStream As MemoryStream
        Dim cryptoStream As CryptoStream

        utf8 = New UTF8Encoding
        'Convert plain text into array of bytes
        plainBytes = utf8.GetBytes(plainText)

        'Create service provider
        provider = New TripleDESCryptoServiceProvider
        'create encryptor from the service provider
        cryptoXForm = provider.CreateEncryptor(mKey, mIV)
        'Create needed streams
        memStream = New MemoryStream
        cryptoStream = New CryptoStream(memStream, cryptoXForm, CryptoStreamMode.Write)
        ' FlushFinalBlock pads the last block, so the output is the input rounded up to the next
        ' multiple of 8 bytes. For example 5 UTF-8 bytes become 8, and 8 bytes become 16.
        cryptoStream.Write(plainBytes, 0, plainBytes.Length)
        cryptoStream.FlushFinalBlock()
        ' The stream must be rewound before the read, or it would read from the end and return
        ' nothing.
        memStream.Position = 0
        ReDim cryptoText(memStream.Length - 1)
        memStream.Read(cryptoText, 0, memStream.Length)
        'Close all streams
        cryptoStream.Close()
        memStream.Close()
        'Clear intermediate buffer
        provider.Clear()

        Encrypt = cryptoText
    End Function

    Public Function Decrypt(ByVal inputInBytes() As Byte) As String
        Dim provider As TripleDESCryptoServiceProvider
        Dim cryptoXForm As ICryptoTransform
        Dim memStream As MemoryStream
        Dim cryptoStream As CryptoStream
        Dim utf8 As UTF8Encoding
        Dim inputBytes() As Byte

        utf8 = New UTF8Encoding
        provider = New TripleDESCryptoServiceProvider
        cryptoXForm = provider.CreateDecryptor(mkey, mIV)
        'memmory stream used for decryption
        memStream = New MemoryStream
        'stream for writting encrypted data into string
        cryptoStream = New CryptoStream(memStream, cryptoXForm, CryptoStreamMode.Write)
        cryptoStream.Write(inputInBytes, 0, inputInBytes.Length)
        ' FlushFinalBlock checks and strips the padding. A wrong key or IV usually makes it throw,
        ' and nothing here catches that.
        cryptoStream.FlushFinalBlock()
        memStream.Position = 0

        'Read the decrypted input to buffer
        ReDim inputBytes(memStream.Length - 1)
        memStream.Read(inputBytes, 0, memStream.Length)
        cryptoStream.Close()
        memStream.Close()
        provider.Clear()
        Decrypt = utf8.GetString(inputBytes)
    End Function

    Public Sub New()
        'Initialize internal fields.
        Dim iv As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

        ' The same IV is set on every instance, so equal plaintexts under one key give equal
        ' ciphertexts. Int32Encrypt and StringEncrypt depend on this repeatability.
        mIV = iv
    End Sub

    Public Sub New(ByVal key As String)
        'Initialize internal fields.

        Dim iv As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

        mIV = iv
        ' Sets the key through StringKey, so the one-byte-per-character rule and the 16- or
        ' 24-character length apply here too.
        StringKey = key

    End Sub
End Class
