Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Public Class CertificateOverride
    Function RemoteCertificateValidationCallback(
        ByVal sender As Object,
        ByVal certificate As X509Certificate,
        ByVal chain As X509Chain,
        ByVal sslPolicyErrors As SslPolicyErrors) _
        As Boolean
        ' Accepts the server certificate only when the platform's own checks reported no errors;
        ' any single policy error flag rejects it.
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function
End Class
