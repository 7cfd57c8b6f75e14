''' <summary>
''' Holds one record's name, address, phone, mobile, fax, email and remark values as
''' auto-implemented properties with no checks, so unset strings stay Nothing while PRState (a Byte,
''' holding only 0–255) and PRPin (an Integer, which keeps no leading zeros) start at zero.
''' </summary>
Public Class AuthorizedPerson
    Public Property Orgid As String
    Public Property PRId As String
    Public Property NameSignatory As String
    Public Property ResponPerson As String
    Public Property PRDesignation As String
    Public Property PRFlatNo As String
    Public Property PRPremises As String
    Public Property PRRoad As String
    Public Property PRArea As String
    Public Property PRCity As String
    Public Property PRState As Byte
    Public Property PRPin As Integer
    Public Property PRFatherName As String
    Public Property PRPhone As String
    Public Property PRFax As String
    Public Property PREmail As String
    Public Property PRRemarks As String
    Public Property PRStdCOde As String

    Public Property prmobileno As String

    Public Property extrafield As String

    Public Property RecordFlag As String

    Public Property PRAltStdCode As String

    Public Property PRAltPhone As String

    Public Property PRAltEmail As String

    Public Property PRPan As String

    Public Property CountryName As String


End Class
