Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

Public Class Crypto
	' Used for TripleDESCryptoServiceProvider Encryption
	Private mKey() As Byte
	Private mIV() As Byte = {65, 110, 68, 26, 69, 178, 200, 219}
	Public Function ByteArrayEncrypt(ByVal datain() As Byte) As Byte()
		Try
			Dim des As New TripleDESCryptoServiceProvider
			Return des.CreateEncryptor(mKey, mIV).TransformFinalBlock(datain, 0, datain.Length)
		Catch excpt As Exception
		End Try
	End Function
	Public Function ByteArrayDecrypt(ByVal datain() As Byte) As Byte()
		Try
			Dim des As New TripleDESCryptoServiceProvider
			Return des.CreateDecryptor(mKey, mIV).TransformFinalBlock(datain, 0, datain.Length)
		Catch excpt As Exception
		End Try
	End Function
	Public Function Int32Encrypt(ByVal num As Integer) As Long
		Dim IntArray() As Byte
		Dim Res() As Byte
		Try
			' Convert the number into bytes, and then perform Tripledes encryption
			IntArray = System.BitConverter.GetBytes(num)
			Res = (New TripleDESCryptoServiceProvider).CreateEncryptor(mKey, mIV).TransformFinalBlock(IntArray, 0, IntArray.Length)
			Return BitConverter.ToInt64(Res, 0)
		Catch excpt As Exception
			Return 0
		End Try
	End Function
	Public Function Int32Decrypt(ByVal num As Long) As Integer
		Dim IntArray() As Byte
		Dim Res() As Byte
		Try
			IntArray = System.BitConverter.GetBytes(num)
			Res = (New TripleDESCryptoServiceProvider).CreateDecryptor(mKey, mIV).TransformFinalBlock(IntArray, 0, IntArray.Length)
			Return BitConverter.ToInt32(Res, 0)
		Catch excpt As Exception
			Return 0
		End Try
	End Function
	Public Function StringDecrypt(ByVal str As String) As String
		Dim ByteCrypted As Byte()
		StringDecrypt = ""
		Try
			' Decrypt the resulting byte using own Decrypt function
			' Convert from hex string first to byte
			ByteCrypted = HexToByteArray(str)
			StringDecrypt = Decrypt(ByteCrypted)
		Catch excpt As Exception
		End Try
	End Function
	Public Function StringEncrypt(ByVal str As String) As String
		Dim ByteCrypted As Byte()
		StringEncrypt = ""
		Try
			' Encrypt the string using own Encrypt function
			ByteCrypted = Encrypt(str)
			' Convert from byte into hex string
			StringEncrypt = ByteArrayToHex(ByteCrypted)
		Catch excpt As Exception
			Return ""
		End Try
	End Function
	Public Function HexToByteArray(ByVal s As String) As Byte()
		Dim i As Integer
		Dim buf As String
		Dim byteLen As Long
		Dim Result() As Byte
		' The resulting bytelen is half of the string
		byteLen = s.Length \ 2
		ReDim Result(byteLen - 1)
		For i = 0 To byteLen - 1
			' Then convert the hex string into byte(s)
			buf = Mid(s, i * 2 + 1, 2)
			Result(i) = ("&H" & buf)
		Next 
		' Return result
		Return Result
	End Function
	Public Function ByteArrayToHex(ByVal data() As Byte) As String
		Dim Result As String = ""
		Dim INT As String
		Dim i As Object
		' Loop through all bytes in the array
		For i = 0 To data.Length - 1
			' Convert each byte into hex
			INT = Hex(data(i))
			' If the number is just 1 digit, then prefix it with a 0
			If INT.Length = 1 Then INT = "0" & INT
			' Append each byte into a string
			Result = Result & INT
		Next 
		' Return result
		Return Result
	End Function
	' Uses tripleDES algo for encryption
	' TripleDes is a variant that uses general DES encryption 3 times
	Public Function Encrypt(ByVal plainText As String) As Byte()
		Dim plainBytes As Byte()
		plainBytes = (New System.Text.UTF8Encoding).GetBytes(plainText)
		Dim des As New TripleDESCryptoServiceProvider
		Dim desencrypt As ICryptoTransform = des.CreateEncryptor(mKey, mIV)
		' Generate cryptostream, that is going to be used just like normal streams
		Dim mstream As New System.IO.MemoryStream
		Dim cryptostream As New System.Security.Cryptography.CryptoStream(mstream, desencrypt, System.Security.Cryptography.CryptoStreamMode.Write)
		' Write crypted data to the cryptostream, which takes only
		' bytes
		cryptostream.Write(plainBytes, 0, plainBytes.Length)
		cryptostream.FlushFinalBlock()
		' Fill initial byte() value, which will be returned
		Dim Res() As Byte
		mstream.Position = 0
		ReDim Res(mstream.Length - 1)
		mstream.Read(Res, 0, mstream.Length)
		' Drop resources
		cryptostream.Close()
		mstream.Close()
		des.Clear()
		Return Res
	End Function
	' Uses tripleDES algo for Decryption
	' TripleDes is a variant that uses general DES encryption 3 times
	Public Function Decrypt(ByVal inputInBytes() As Byte) As String
		Dim encoding As New System.Text.UTF8Encoding
		Dim des As New TripleDESCryptoServiceProvider
		Dim desdencrypt As ICryptoTransform = des.CreateDecryptor(mKey, mIV)
		' Generate cryptostream, that is going to be used just like normal streams
		Dim mstream As New System.IO.MemoryStream
		Dim cryptostream As New System.Security.Cryptography.CryptoStream(mstream, desdencrypt, Security.Cryptography.CryptoStreamMode.Write)
		' Write crypted data to the cryptostream, which takes only
		' bytes
		cryptostream.Write(inputInBytes, 0, inputInBytes.Length)
		cryptostream.FlushFinalBlock()
		' Fill initial byte() value, which will be returned
		mstream.Position = 0
		Dim result(mstream.Length - 1) As Byte
		mstream.Read(result, 0, mstream.Length)
		' Drop resources
		cryptostream.Close()
		mstream.Close()
		des.Clear()
		' Return result to function, UTF8 is used to prevent
		' 0 terminating string when wrong decrypted bytes are
		' given
		Return (New System.Text.UTF8Encoding).GetString(result)
	End Function
	Public Property StringKey() As String
		Get
			Dim tmpStr As String
			tmpStr = ""
			Dim i As Integer
			For i = 0 To mKey.Length - 1
				tmpStr = tmpStr & Chr(mKey(i))
			Next i
			Return tmpStr
		End Get
		Set(ByVal Value As String)
			Dim i As Integer
			Dim tmpChars() As Char
			tmpChars = Value.ToCharArray()
			ReDim mKey(tmpChars.Length - 1)
			For i = 0 To tmpChars.Length - 1
				mKey(i) = Asc(tmpChars(i))
			Next i
		End Set
	End Property
	Public Property Key() As Byte()
		Get
			Return mKey
		End Get
		Set(ByVal Value() As Byte)
			mKey = Value
		End Set
	End Property
	Public Property IV() As Byte()
		Get
			Return mIV
		End Get
		Set(ByVal Value() As Byte)
			mIV = Value
		End Set
	End Property
	Public Sub New()
	End Sub
	Public Sub New(ByVal key As String)
		StringKey = key
	End Sub
End Class
