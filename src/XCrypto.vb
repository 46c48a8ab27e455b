' Hashes text with SHA-1, MD5, SHA-256, SHA-384 or SHA-512 and returns the digest as a Base64
' string. Each public function creates its algorithm inside Using, so the algorithm is disposed
' after one hash. HashData then encodes the text, hashes it and converts the result.
Imports System
Imports System.Text
Imports System.Security.Cryptography

Public Class XCrypto


    Private Shared Function HashData(ByVal algo As HashAlgorithm, ByVal data As String) As String

        ' ASCII encoding replaces every non-ASCII character with '?', so texts that differ only in
        ' such characters produce the same hash.
        Dim buffer() As Byte = System.Text.Encoding.ASCII.GetBytes(data)

        Dim hash() As Byte = algo.ComputeHash(buffer)

        Return Convert.ToBase64String(hash, 0, hash.Length)

    End Function

    Overloads Shared Function SHA(ByVal txt As String) As String

        Using algo As New SHA1CryptoServiceProvider()

            Return HashData(algo, txt)
        End Using

    End Function

    Overloads Shared Function MD5(ByVal txt As String) As String
        Using algo As New MD5CryptoServiceProvider()
            Return HashData(algo, txt)
        End Using
    End Function

    Overloads Shared Function SHA256(ByVal txt As String) As String
        Using algo As New SHA256Managed()
            Return HashData(algo, txt)
        End Using
    End Function

    Overloads Shared Function SHA384(ByVal txt As String) As String
        Using algo As New SHA384Managed()
            Return HashData(algo, txt)
        End Using
    End Function

    Overloads Shared Function SHA512(ByVal txt As String) As String
        Using algo As New SHA512Managed()
            Return HashData(algo, txt)
        End Using
    End Function

End Class
