''' <summary>
''' Members take values from 0 upward in the listed order.
''' </summary>
Public Enum MSApplications
    WORD
    EXCEL
End Enum
''' <summary>
''' Values follow list order, so inserting a member shifts every later value.
''' </summary>
Public Enum OfficeVersion
    OfficeOld
    Office2003
    Office2007
    Office2010
    Office2013
    Office365
    Office2016
    OfficeNI
End Enum
''' <summary>
''' Recipient type codes stored in RecptType, picked from the fourth letter of a PAN
''' (the same codes modCommon.getReceiptTypeFromPAN returns).
''' </summary>
Public Enum TranReceiptType
    Individual = 0
    Company = 2
    AOP = 5
    Firm = 6
    Government = 14
End Enum
