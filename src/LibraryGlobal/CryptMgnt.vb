Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.LibraryGlobal

    ''' <summary>
    ''' Encrypts and decrypts strings with AES under a key derived from a password string, and rates
    ''' passwords; both crypt functions build their cipher through NewAes, so the same theKey gives
    ''' the same AES key on both sides.
    ''' </summary>
    Public Module CryptMgnt

        ''' <summary>
        ''' Every key is derived with this same fixed salt, so a given theKey always yields the same
        ''' AES key; changing these bytes makes all earlier ciphertexts unreadable.
        ''' </summary>
        Private ReadOnly KeySalt As Byte() = Encoding.UTF8.GetBytes("LibraryGlobal.CryptMgnt")

        ''' <summary>An AES cipher whose key is derived from theKey.</summary>
        Private Function NewAes(theKey As String) As Aes
            Dim theAes As Aes = Aes.Create()
            ' A Nothing key is derived as the empty string; 1000 iterations and 32 bytes give a
            ' 256-bit key, while Aes.Create supplies a random IV and its default CBC mode with
            ' PKCS7 padding.
            Using derive As New Rfc2898DeriveBytes(If(theKey, ""), KeySalt, 1000)
                theAes.Key = derive.GetBytes(32)
            End Using
            Return theAes
        End Function

        ''' <summary>thePlain encrypted with AES under theKey, as Base64 (random IV first); "" for "".</summary>
        Public Function GenericCrypt(thePlain As String, theKey As String) As String
            If Len(thePlain) <= 0 Then Return ""
            Try
                Using theAes As Aes = NewAes(theKey), theStream As New MemoryStream()
                    ' The 16-byte IV is written ahead of the ciphertext so GenericUnCrypt can read
                    ' it back from the first 16 bytes.
                    theStream.Write(theAes.IV, 0, theAes.IV.Length)
                    Using theCrypto As New CryptoStream(theStream, theAes.CreateEncryptor(), CryptoStreamMode.Write)
                        Dim theBytes As Byte() = Encoding.UTF8.GetBytes(thePlain)
                        theCrypto.Write(theBytes, 0, theBytes.Length)
                    End Using
                    ' ToArray runs only after the CryptoStream's Using has closed it, which writes
                    ' the final padded block; "abc" gives 16 IV bytes plus one 16-byte block, 32
                    ' bytes or 44 Base64 characters.
                    Return Convert.ToBase64String(theStream.ToArray())
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- crypting operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                Return ""
            End Try
        End Function

        ''' <summary>The text GenericCrypt encrypted under theKey; "" for "" or text it did not make.</summary>
        Public Function GenericUnCrypt(theCipher As String, theKey As String) As String
            If Len(theCipher) <= 0 Then Return ""
            Try
                Dim theBytes As Byte() = Convert.FromBase64String(theCipher)
                Using theAes As Aes = NewAes(theKey)
                    ' Input shorter than 16 bytes gives a short IV, which the assignment rejects,
                    ' and the catch returns "".
                    theAes.IV = theBytes.Take(16).ToArray()
                    Using theDecryptor As ICryptoTransform = theAes.CreateDecryptor()
                        ' A wrong key or altered text usually fails the padding check in
                        ' TransformFinalBlock, and that exception also ends in "".
                        Return Encoding.UTF8.GetString(theDecryptor.TransformFinalBlock(theBytes, 16, theBytes.Length - 16))
                    End Using
                End Using
            Catch ex As Exception
                ErrorListMgnt.AddError("LibraryGlobal- uncrypting operation failed.|" & ex.Message, False, False, True, False, LogEventManagement.TypeOfLog.Error)
                Return ""
            End Try
        End Function

        ''' <summary>Rates a password.</summary>
        Public Class PasswordAdvisor

            Public Enum PasswordScore
                Blank
                VeryWeak
                Weak
                Medium
                Strong
                VeryStrong
                SpecialCharsSame
            End Enum

            ''' <summary>
            ''' Blank when empty; SpecialCharsSame when made of one repeated character; otherwise one
            ''' point each for 8+ characters, 12+ characters, a digit, both cases and a symbol:
            ''' 0-1 VeryWeak (also under 4 characters), 2 Weak, 3 Medium, 4 Strong, 5 VeryStrong.
            ''' </summary>
            Public Shared Function CheckStrength(thePassword As String) As PasswordScore
                If Len(thePassword) <= 0 Then Return PasswordScore.Blank
                ' The repeated-character test comes before the length test, so "aa" gives
                ' SpecialCharsSame rather than VeryWeak; a single character falls through to
                ' VeryWeak.
                If thePassword.Length > 1 AndAlso thePassword.Distinct().Count() = 1 Then Return PasswordScore.SpecialCharsSame
                If thePassword.Length < 4 Then Return PasswordScore.VeryWeak
                Dim score As Integer = 0
                If thePassword.Length >= 8 Then score += 1
                If thePassword.Length >= 12 Then score += 1
                If thePassword.Any(AddressOf Char.IsDigit) Then score += 1
                If thePassword.Any(AddressOf Char.IsLower) AndAlso thePassword.Any(AddressOf Char.IsUpper) Then score += 1
                If thePassword.Any(Function(c) Not Char.IsLetterOrDigit(c)) Then score += 1
                ' The score runs from 0 to 5, one index into this six-entry array; "Abcdefgh1"
                ' earns length 8+, a digit and both cases, 3 points, so Medium.
                Return {PasswordScore.VeryWeak, PasswordScore.VeryWeak, PasswordScore.Weak, PasswordScore.Medium, PasswordScore.Strong, PasswordScore.VeryStrong}(score)
            End Function

        End Class

    End Module

End Namespace
