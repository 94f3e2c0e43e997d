Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts short texts (the saved SQL login) with AES, keyed by a pass phrase such as the user name.
''' </summary>
Public Class Encryption
	Implements IDisposable

	Private ReadOnly poAES As Aes = Aes.Create()
	Private Shared ReadOnly paSalt As Byte() = Encoding.UTF8.GetBytes("Normeto.Encryption")

	Private Sub SetKey(sKey As String)
		Using oDerive As New Rfc2898DeriveBytes(sKey, paSalt, 1000)
			poAES.Key = oDerive.GetBytes(32)
			poAES.IV = oDerive.GetBytes(16)
		End Using
	End Sub

	Public Function Encrypt(sText As String, sKey As String) As String
		SetKey(sKey)
		Dim aPlain As Byte() = Encoding.UTF8.GetBytes(sText)
		Using oEncryptor As ICryptoTransform = poAES.CreateEncryptor()
			Return Convert.ToBase64String(oEncryptor.TransformFinalBlock(aPlain, 0, aPlain.Length))
		End Using
	End Function

	''' <summary>
	''' Decrypts what Encrypt made with the same key. Blank text stays blank. With bThrowOnError False a text that
	''' can't be decrypted comes back as "".
	''' </summary>
	Public Function Decrypt(sText As String, sKey As String, bThrowOnError As Boolean) As String
		If String.IsNullOrEmpty(sText) Then Return ""
		Try
			SetKey(sKey)
			Dim aCipher As Byte() = Convert.FromBase64String(sText)
			Using oDecryptor As ICryptoTransform = poAES.CreateDecryptor()
				Return Encoding.UTF8.GetString(oDecryptor.TransformFinalBlock(aCipher, 0, aCipher.Length))
			End Using
		Catch ex As Exception
			If bThrowOnError Then Throw New CryptographicException("The specified data could not be decrypted.", ex)
			Return ""
		End Try
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		poAES.Dispose()
	End Sub
End Class
