''' <summary>
''' Supporting files linked to records (table LinkedFiles). enTranType is the MasterType stored with
''' each file, the same numbers FrmAttachFiles uses (stored keys, not an order).
''' </summary>
Public Class ClsDLAttachFiles
    Public Enum enTranType
        Deductees = 1
        Challan = 2
        AnnexureI = 3
        AnnexureII = 4
        FDUserData = 5
        AnnexureIII = 6
    End Enum
End Class
