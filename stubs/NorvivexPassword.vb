' Stand-in for the maker's NorvivexPassword library, which can't be had here: salted hashes of
' passwords, written from what the dialog calls.
Namespace NorvivexPassword
    Public Class clsHash
        ' Base64 of the hash of the UTF-8 text followed by the salt, with the salt appended; a new
        ' random salt when saltBytes is Nothing.
        Public Function ComputeHash(ByVal plainText As String, ByVal hashAlgorithm As String, ByVal saltBytes As Byte()) As String
            If saltBytes Is Nothing Then
                saltBytes = New Byte(7) {}
                Security.Cryptography.RandomNumberGenerator.Create().GetBytes(saltBytes)
            End If
            Dim data As Byte() = Text.Encoding.UTF8.GetBytes(plainText).Concat(saltBytes).ToArray()
            Dim hashBytes As Byte() = Security.Cryptography.HashAlgorithm.Create(hashAlgorithm).ComputeHash(data)
            Return Convert.ToBase64String(hashBytes.Concat(saltBytes).ToArray())
        End Function

        ' Takes the salt back out of hashValue, hashes plainText again with it and compares.
        Public Function VerifyHash(ByVal plainText As String, ByVal hashAlgorithm As String, ByVal hashValue As String) As Boolean
            Dim hashSize As Integer = Security.Cryptography.HashAlgorithm.Create(hashAlgorithm).HashSize \ 8
            Dim hashWithSalt As Byte() = Convert.FromBase64String(hashValue)
            If hashWithSalt.Length < hashSize Then Return False
            Return ComputeHash(plainText, hashAlgorithm, hashWithSalt.Skip(hashSize).ToArray()) = hashValue
        End Function
    End Class
End Namespace
