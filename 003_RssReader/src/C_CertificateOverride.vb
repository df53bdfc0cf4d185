' Supplies a TLS certificate validation callback that accepts a server certificate only when the
' platform's policy check reported no errors at all.
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Net.Security

Public Class C_CertificateOverride
    Public Shared Function RemoteCertificateValidationCallback(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
        ' Any flag, such as a name mismatch or chain error, makes this return False and the
        ' connection fails.
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function
End Class
