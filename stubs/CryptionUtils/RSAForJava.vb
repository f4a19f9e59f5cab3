' Stand-in for the CryptionUtils RSA helper; BouncyCastle does the RSA work.
Imports System.IO
Imports System.Text
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Encodings
Imports Org.BouncyCastle.Crypto.Engines
Imports Org.BouncyCastle.Security

Namespace CryptionUtils
    Public Class RSAForJava
        ' Opens Base64 data sealed with the private key (RSA PKCS#1 v1.5, block by block) using the
        ' Base64 X.509 public key, giving the UTF-8 text; "" when the key or the data can't be read.
        Public Function DecryptByPublicKey(ByVal data As String, ByVal publicKey As String) As String
            Try
                Dim engine As New Pkcs1Encoding(New RsaEngine())
                engine.Init(False, PublicKeyFactory.CreateKey(Convert.FromBase64String(publicKey)))
                Dim sealed As Byte() = Convert.FromBase64String(data)
                Dim block As Integer = engine.GetInputBlockSize()
                Using plain As New MemoryStream()
                    For offset As Integer = 0 To sealed.Length - 1 Step block
                        Dim opened As Byte() = engine.ProcessBlock(sealed, offset, Math.Min(block, sealed.Length - offset))
                        plain.Write(opened, 0, opened.Length)
                    Next
                    Return Encoding.UTF8.GetString(plain.ToArray())
                End Using
            Catch ex As Exception
                Return ""
            End Try
        End Function
    End Class
End Namespace
