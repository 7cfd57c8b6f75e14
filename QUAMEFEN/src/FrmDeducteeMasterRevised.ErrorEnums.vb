Partial Public Class FrmDeducteeMasterRevised
    ''' <summary>Index of each checked control in ErrProvRevised, in the order Load adds them (AddErrorProvider1).</summary>
    Friend Enum ControlRevised
        Srno_of_Ded = 0
        Name = 1
        PannoOfDeductee = 2
        DOB = 3
        EmailOfDeductee = 4
        Designation = 5
        PinNoOfDeductee = 6
    End Enum

    ''' <summary>The same indices as named by the validation (ValidationCheck).</summary>
    Friend Enum RevisedDeducteeErrorEnum
        SrNumber = 0
        Name = 1
        PAN = 2
        DOB = 3
        Email = 4
        Designation = 5
        PIN = 6
    End Enum
End Class
