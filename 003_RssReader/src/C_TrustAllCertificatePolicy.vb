' Implements the older ServicePoint certificate policy, approving a server certificate only when
' the reported problem code is zero.
Imports System.Net

Public Class C_TrustAllCertificatePolicy
    Implements ICertificatePolicy

    Public Overridable Function CheckValidationResult(ByVal srvPoint As ServicePoint, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal request As WebRequest, ByVal certificateProblem As Integer) As Boolean Implements ICertificatePolicy.CheckValidationResult
        ' Zero means the certificate passed validation; any nonzero code rejects the request.
        Return certificateProblem = 0
    End Function
End Class
