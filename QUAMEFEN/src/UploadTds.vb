''' <summary>
''' Plain data holder for one upload request: years, TAN, form name, quarter, upload type, login and
''' logout details, file contents and names, and the original and previous RRR numbers. Every
''' property only reads or writes its matching Public field, with no checks or conversion, so
''' setting pTAN and setting TAN reach the same storage. All values are strings and stay Nothing
''' until assigned.
''' </summary>
Public Class UploadTds
    ''' <summary>
    ''' These fields are Public, so callers can bypass the properties entirely, and any logic later
    ''' added to a setter would be skipped by code that writes a field directly.
    ''' </summary>
    Public pAssessmentYear As String
    Public pFinancialYear As String
    Public pTAN As String
    Public pFUVVersion As String
    Public pFormName As String
    ''' <summary>
    ''' Quater is spelt this way in both the field and the property, and renaming either changes the
    ''' public surface that callers use.
    ''' </summary>
    Public pQuater As String
    Public pUploadType As String
    Public pUploadTypeValue As String
    Public pDigitalSignFile As String
    Public pLogOutURL As String
    Public pLoginID As String
    ''' <summary>
    ''' File contents are held as String and the class does no encoding itself, so whatever text
    ''' form the caller chose is stored as is.
    ''' </summary>
    Public pFileContent As String
    Public pDigitalSignFileContent As String
    Public pFvuFileName As String
    Public pOriginalRrrNum As String
    Public pPreviousRrrNum As String
    Public pDigitalSignFileName As String

    ''' <summary>
    ''' The setter stores the value unchanged, accepting an empty string or Nothing.
    ''' </summary>
    Public Property AssessmentYear() As String
        Get
            Return pAssessmentYear
        End Get
        Set(ByVal value As String)
            pAssessmentYear = value
        End Set
    End Property

    Public Property FinancialYear() As String
        Get
            Return pFinancialYear
        End Get
        Set(ByVal value As String)
            pFinancialYear = value
        End Set
    End Property

    Public Property TAN() As String
        Get
            Return pTAN
        End Get
        Set(ByVal value As String)
            pTAN = value
        End Set
    End Property

    Public Property FUVVersion() As String
        Get
            Return pFUVVersion
        End Get
        Set(ByVal value As String)
            pFUVVersion = value
        End Set
    End Property

    Public Property FormName() As String
        Get
            Return pFormName
        End Get
        Set(ByVal value As String)
            pFormName = value
        End Set
    End Property

    Public Property Quater() As String
        Get
            Return pQuater
        End Get
        Set(ByVal value As String)
            pQuater = value
        End Set
    End Property

    Public Property UploadType() As String
        Get
            Return pUploadType
        End Get
        Set(ByVal value As String)
            pUploadType = value
        End Set
    End Property

    Public Property UploadTypeValue() As String
        Get
            Return pUploadTypeValue
        End Get
        Set(ByVal value As String)
            pUploadTypeValue = value
        End Set
    End Property

    Public Property DigitalSignFile() As String
        Get
            Return pDigitalSignFile
        End Get
        Set(ByVal value As String)
            pDigitalSignFile = value
        End Set
    End Property

    Public Property LogOutURL() As String
        Get
            Return pLogOutURL
        End Get
        Set(ByVal value As String)
            pLogOutURL = value
        End Set
    End Property

    Public Property LoginID() As String
        Get
            Return pLoginID
        End Get
        Set(ByVal value As String)
            pLoginID = value
        End Set
    End Property

    Public Property FileContent() As String
        Get
            Return pFileContent
        End Get
        Set(ByVal value As String)
            pFileContent = value
        End Set
    End Property

    Public Property DigitalSignFileContent() As String
        Get
            Return pDigitalSignFileContent
        End Get
        Set(ByVal value As String)
            pDigitalSignFileContent = value
        End Set
    End Property

    Public Property FvuFileName() As String
        Get
            Return pFvuFileName
        End Get
        Set(ByVal value As String)
            pFvuFileName = value
        End Set
    End Property

    ''' <summary>
    ''' OriginalRrrNum and PreviousRrrNum are independent, and nothing here checks that one is set
    ''' when the other is.
    ''' </summary>
    Public Property OriginalRrrNum() As String
        Get
            Return pOriginalRrrNum
        End Get
        Set(ByVal value As String)
            pOriginalRrrNum = value
        End Set
    End Property

    Public Property PreviousRrrNum() As String
        Get
            Return pPreviousRrrNum
        End Get
        Set(ByVal value As String)
            pPreviousRrrNum = value
        End Set
    End Property

    ''' <summary>
    ''' DigitalSignFileName is separate from DigitalSignFile and DigitalSignFileContent, and the
    ''' class does not keep the three consistent, so callers set each one.
    ''' </summary>
    Public Property DigitalSignFileName() As String
        Get
            Return pDigitalSignFileName
        End Get
        Set(ByVal value As String)
            pDigitalSignFileName = value
        End Set
    End Property

End Class
