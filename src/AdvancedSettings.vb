Imports System.Security.Cryptography
Imports System.Text

Namespace Global.VELROLIXAdvancedSettings
    ''' <summary>
    ''' Encrypts the stored sender credentials: AES under a key derived from the passphrase below,
    ''' with a fresh IV in front of the cipher text, as Base64. "" stays "".
    ''' </summary>
    Public Class AdvSettings
        Private Const Passphrase As String = "DradeNia payroll sender credentials"
        Private Shared ReadOnly Key As Byte() = New Rfc2898DeriveBytes(Passphrase, Encoding.UTF8.GetBytes("VELROLIX"), 10000).GetBytes(32)

        Public Function StringEnc(ByVal S As String) As String
            If S = "" Then Return ""
            Using A As Aes = Aes.Create()
                A.Key = Key
                Dim Plain As Byte() = Encoding.UTF8.GetBytes(S)
                Return Convert.ToBase64String(A.IV.Concat(A.CreateEncryptor().TransformFinalBlock(Plain, 0, Plain.Length)).ToArray())
            End Using
        End Function

        Public Function StringDec(ByVal S As String) As String
            If S = "" Then Return ""
            Dim Data As Byte() = Convert.FromBase64String(S)
            Using A As Aes = Aes.Create()
                A.Key = Key
                A.IV = Data.Take(16).ToArray()
                Return Encoding.UTF8.GetString(A.CreateDecryptor().TransformFinalBlock(Data, 16, Data.Length - 16))
            End Using
        End Function
    End Class
End Namespace
