' Signs a PDF in two stages: it first gets a signing key and certificate chain, either from a
' PKCS#12 file loaded with BouncyCastle or from an entry of a certificate collection, and only
' then touches the source file. iTextSharp stamps a visible signature box on the last page and
' embeds a detached CMS signature made through an IExternalSignature. The result goes to a
' temporary file that replaces the destination only after signing succeeds. KeySignature adapts a
' BouncyCastle private key from the PFX path to the interface iTextSharp calls.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports iTextSharp.text.pdf
Imports iTextSharp.text.pdf.security

Namespace Global.DigitalSignature

    ''' <summary>
    ''' Signs PDF files (Form 16/16A, 12BA ...) with a certificate taken from a PFX file, from the
    ''' user's certificate store (browser certificates) or from a USB token (certificates of the
    ''' store whose key the caller finds on a hardware device).
    ''' </summary>
    Public Class Dig_Sig

        Private ReadOnly BrowserCertColl As X509Certificate2Collection
        Private ReadOnly TokenCertColl As X509Certificate2Collection

        ''' <summary>
        ''' Both collections come from separate reads of the current user's personal store, so they
        ''' start with the same entries in the same order, and SignPdf's CertIndex points into
        ''' whichever one IsToken picks.
        ''' </summary>
        Public Sub New()
            BrowserCertColl = ReadStore()
            TokenCertColl = ReadStore()
        End Sub

        ''' <summary>
        ''' Any failure opening the store is swallowed and gives an empty collection, so SignPdf
        ''' then answers "No certificate selected." for every index.
        ''' </summary>
        Private Shared Function ReadStore() As X509Certificate2Collection
            Dim coll As New X509Certificate2Collection
            Try
                Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
                store.Open(OpenFlags.ReadOnly Or OpenFlags.OpenExistingOnly)
                coll.AddRange(store.Certificates)
                store.Close()
            Catch ex As Exception
            End Try
            Return coll
        End Function

        Public Function GetBrowserCertColl() As X509Certificate2Collection
            Return BrowserCertColl
        End Function

        Public Function GetTokenCertColl() As X509Certificate2Collection
            Return TokenCertColl
        End Function

        ''' <summary>
        ''' Signs SourceFile into DestFile. With IsPfx the certificate comes from PfxFile/PfxPassword,
        ''' else entry CertIndex of the token (IsToken) or browser collection. On failure ErrMsg says why.
        ''' </summary>
        Public Function SignPdf(ByVal SourceFile As String, ByVal DestFile As String, ByVal IsToken As Boolean, ByRef ErrMsg As String,
                                ByVal CertIndex As Integer, ByVal IsPfx As Boolean, ByVal PfxFile As String, ByVal PfxPassword As String) As Boolean
            ' Clearing ErrMsg first means a True return always leaves it empty; the key is
            ' resolved before the source file is checked, so a bad certificate is reported first.
            ErrMsg = ""
            Dim signerName As String
            Dim signature As IExternalSignature
            Dim chain As New List(Of Org.BouncyCastle.X509.X509Certificate)
            Try
                If IsPfx Then
                    If PfxFile.Trim = "" OrElse Not File.Exists(PfxFile) Then
                        ErrMsg = "Certificate file not found."
                        Return False
                    End If
                    Dim store As Org.BouncyCastle.Pkcs.Pkcs12Store = New Org.BouncyCastle.Pkcs.Pkcs12StoreBuilder().Build()
                    Using fs As FileStream = File.OpenRead(PfxFile)
                        store.Load(fs, PfxPassword.ToCharArray())
                    End Using
                    ' The first alias that holds a private key is used; chain(0) is taken as that
                    ' key's own certificate and supplies the name shown in the stamp.
                    Dim keyAlias As String = store.Aliases.Cast(Of String)().FirstOrDefault(Function(a) store.IsKeyEntry(a))
                    If keyAlias Is Nothing Then
                        ErrMsg = "The certificate has no private key."
                        Return False
                    End If
                    chain.AddRange(store.GetCertificateChain(keyAlias).Select(Function(c) c.Certificate))
                    signature = New KeySignature(store.GetKey(keyAlias).Key)
                    signerName = New X509Certificate2(chain(0).GetEncoded()).GetNameInfo(X509NameType.SimpleName, False)
                Else
                    Dim coll As X509Certificate2Collection = If(IsToken, TokenCertColl, BrowserCertColl)
                    ' With three certificates, indexes 0 to 2 pass, while -1 or 3 gives the "No
                    ' certificate selected." message.
                    If CertIndex < 0 OrElse CertIndex >= coll.Count Then
                        ErrMsg = "No certificate selected."
                        Return False
                    End If
                    Dim cert As X509Certificate2 = coll(CertIndex)
                    If Not cert.HasPrivateKey Then
                        ErrMsg = "The certificate has no private key."
                        Return False
                    End If
                    signature = New X509Certificate2Signature(cert, "SHA-256")
                    ' Only the signer's own certificate goes into the chain here, converted from
                    ' its DER bytes to the BouncyCastle type MakeSignature expects.
                    chain.Add(New Org.BouncyCastle.X509.X509CertificateParser().ReadCertificate(cert.RawData))
                    signerName = cert.GetNameInfo(X509NameType.SimpleName, False)
                End If
            Catch ex As Exception
                ErrMsg = ex.Message
                Return False
            End Try
            If Not File.Exists(SourceFile) Then
                ErrMsg = "File not found: " & SourceFile
                Return False
            End If

            ' Writing to DestFile plus ".tmp" leaves an existing DestFile untouched until signing
            ' has finished; on failure only the temporary file is removed.
            Dim tmpFile As String = DestFile & ".tmp"
            Try
                Dim reader As New PdfReader(SourceFile)
                Using fs As New FileStream(tmpFile, FileMode.Create, FileAccess.Write)
                    ' ChrW(0) asks iTextSharp to keep the source file's PDF version.
                    Dim stamper As PdfStamper = PdfStamper.CreateSignature(reader, fs, ChrW(0))
                    Dim sap As PdfSignatureAppearance = stamper.SignatureAppearance
                    sap.Reason = "Digitally signed"
                    sap.SignDate = Now
                    Dim page As Integer = reader.NumberOfPages
                    Dim box As iTextSharp.text.Rectangle = reader.GetPageSize(page)
                    sap.Layer2Text = "Digitally signed by " & signerName & vbLf & "Date: " & Now.ToString("dd/MM/yyyy HH:mm:ss")
                    ' The box is 200 by 50 points, 20 points in from the right and bottom edges;
                    ' on a 595 by 842 page starting at 0 it spans 375,20 to 575,70. A Nothing
                    ' field name lets iTextSharp choose one.
                    sap.SetVisibleSignature(New iTextSharp.text.Rectangle(box.Right - 220, box.Bottom + 20, box.Right - 20, box.Bottom + 70), page, Nothing)
                    ' An estimated size of 0 uses iTextSharp's default space for the signature,
                    ' and no CRL, OCSP or timestamp data is added.
                    MakeSignature.SignDetached(sap, signature, chain, Nothing, Nothing, Nothing, 0, CryptoStandard.Cms)
                End Using
                reader.Close()
                ' File.Move fails when the target exists, so any old destination is deleted first;
                ' the Using block has already closed the temporary file.
                If File.Exists(DestFile) Then File.Delete(DestFile)
                File.Move(tmpFile, DestFile)
                Return True
            Catch ex As Exception
                ErrMsg = ex.Message
                If File.Exists(tmpFile) Then File.Delete(tmpFile)
                Return False
            End Try
        End Function

    End Class

    ''' <summary>Signs with the private key of a PFX file, SHA-256.</summary>
    Friend Class KeySignature
        Implements IExternalSignature
        Private ReadOnly key As Org.BouncyCastle.Crypto.AsymmetricKeyParameter
        Public Sub New(key As Org.BouncyCastle.Crypto.AsymmetricKeyParameter)
            Me.key = key
        End Sub
        Public Function GetHashAlgorithm() As String Implements IExternalSignature.GetHashAlgorithm
            Return "SHA-256"
        End Function
        Public Function GetEncryptionAlgorithm() As String Implements IExternalSignature.GetEncryptionAlgorithm
            ' EC private keys map to "ECDSA"; every other key type is treated as "RSA".
            Return If(TypeOf key Is Org.BouncyCastle.Crypto.Parameters.ECPrivateKeyParameters, "ECDSA", "RSA")
        End Function
        Public Function Sign(message As Byte()) As Byte() Implements IExternalSignature.Sign
            ' Gives names such as "SHA-256withRSA"; the signer hashes message itself, so Sign
            ' receives the data to be signed rather than a digest.
            Dim signer As Org.BouncyCastle.Crypto.ISigner = Org.BouncyCastle.Security.SignerUtilities.GetSigner("SHA-256with" & GetEncryptionAlgorithm())
            signer.Init(True, key)
            signer.BlockUpdate(message, 0, message.Length)
            Return signer.GenerateSignature()
        End Function
    End Class

End Namespace
