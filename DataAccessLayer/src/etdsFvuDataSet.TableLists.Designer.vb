Option Strict Off
Option Explicit On

Partial Public Class etdsFvuDataSet
    Partial Public Class eTdsDataSet

#Region "Table Lists"


#Region "*****************   Fvu   *******************"
        Private _BaseVersionList As List(Of BaseVersion)
        Private _databinList As List(Of databin)
        Private _etdsLiveUpdateList As List(Of etdsLiveUpdate)
        Private _UserRegistrationInfoList As List(Of UserRegistrationInfo)

        Public Property BaseVersionList() As List(Of BaseVersion)
            Get
                Return _BaseVersionList
            End Get
            Set(ByVal value As List(Of BaseVersion))
                _BaseVersionList = value
            End Set
        End Property
        Public Property databinList() As List(Of databin)
            Get
                Return _databinList
            End Get
            Set(ByVal value As List(Of databin))
                _databinList = value
            End Set
        End Property
        Public Property etdsLiveUpdateList() As List(Of etdsLiveUpdate)
            Get
                Return _etdsLiveUpdateList
            End Get
            Set(ByVal value As List(Of etdsLiveUpdate))
                _etdsLiveUpdateList = value
            End Set
        End Property
        Public Property UserRegistrationInfoList() As List(Of UserRegistrationInfo)
            Get
                Return _UserRegistrationInfoList
            End Get
            Set(ByVal value As List(Of UserRegistrationInfo))
                _UserRegistrationInfoList = value
            End Set
        End Property

#End Region

#Region "**************** Master Rectification ***********"
        Private _AcknowledgementMasterList As List(Of AcknowledgementMaster)
        Private _AcknowledgementMaster15GHList As List(Of AcknowledgementMaster15GH)
        Private _ChallanSerialList As List(Of ChallanSerial)
        Private _ChallanSerialRevisedList As List(Of ChallanSerialRevised)
        Private _Temp_24CList As List(Of Temp_24C)
        Private _ChallanTranSerialList As List(Of ChallanTranSerial)
        Private _ChallanTranSerialRevisedList As List(Of ChallanTranSerialRevised)
        Private _DDTransactionTempReportList As List(Of DDTransactionTempReport)
        Private _DDTransactionTempReport2013List As List(Of DDTransactionTempReport2013)
        Private _DeducteeActiveList As List(Of DeducteeActive)
        Private _DeducteeMasterList As List(Of DeducteeMaster)
        Private _DeducteeMaster15GHList As List(Of DeducteeMaster15GH)
        Private _DeducteeMasterRevisedList As List(Of DeducteeMasterRevised)
        Private _DeducteeMasterTTempList As List(Of DeducteeMasterTTemp)
        Private _DeducteeTransactionsList As List(Of DeducteeTransactions)
        Private _DeducteeTransactions2013List As List(Of DeducteeTransactions2013)
        Private _DeducteeTransactionsRevisedList As List(Of DeducteeTransactionsRevised)
        Private _Employee12BADetailsList As List(Of Employee12BADetails)
        Private _Employee12BAOthersList As List(Of Employee12BAOthers)
        Private _Employee12BAOthersBenefitList As List(Of Employee12BAOthersBenefit)
        Private _EmployeeAllowancesList As List(Of EmployeeAllowances)
        Private _EmployeeAllowancesRevisedList As List(Of EmployeeAllowancesRevised)
        Private _GratuityAllowancesRevisedList As List(Of GratuityAllowancesRevised)
        Private _EmployeeChapVIADetailsList As List(Of EmployeeChapVIADetails)
        Private _temp_16AList As List(Of temp_16A)
        Private _EmployeeChapVIADetailsRevisedList As List(Of EmployeeChapVIADetailsRevised)
        Private _EmployeeHousePropertyLenderPANList As List(Of EmployeeHousePropertyLenderPAN)
        Private _EmployeeHousePropertyLenderPANRevisedList As List(Of EmployeeHousePropertyLenderPANRevised)
        Private _EmployeeHRAWithLandLordPANList As List(Of EmployeeHRAWithLandLordPAN)
        Private _EmployeeHRAWithLandLordPANRevisedList As List(Of EmployeeHRAWithLandLordPANRevised)
        Private _EmployeesalaryDetailsList As List(Of EmployeesalaryDetails)
        Private _EmployeePensionDetailsList As List(Of EmployeePensionDetails)
        Private _FDInterestUserDataList As List(Of FDInterestUserData)
        Private _EmployeeSalaryDetailsRevisedList As List(Of EmployeeSalaryDetailsRevised)
        Private _EmployeePensionDetailsRevisedList As List(Of EmployeePensionDetailsRevised)
        Private _EmployeeSuperAnnuationAdditionalList As List(Of EmployeeSuperAnnuationAdditional)
        Private _FDIChallanAnnexureDetailsList As List(Of FDIChallanAnnexureDetails)
        Private _EmployeeSuperAnnuationAdditionalRevisedList As List(Of EmployeeSuperAnnuationAdditionalRevised)
        Private _FeedbackList As List(Of Feedback)
        Private _GroupMasterList As List(Of GroupMaster)
        Private _HeadEntryTaxDepositList As List(Of HeadEntryTaxDeposit)
        Private _HeadEntryTaxDeposit2013List As List(Of HeadEntryTaxDeposit2013)
        Private _HeadEntryTaxDepositRevisedList As List(Of HeadEntryTaxDepositRevised)
        Private _IncomeDetailsForm15GHList As List(Of IncomeDetailsForm15GH)
        Private _IncomeDetailsForm15GHRevisedList As List(Of IncomeDetailsForm15GHRevised)

        Public Property AcknowledgementMasterList() As List(Of AcknowledgementMaster)
            Get
                Return _AcknowledgementMasterList
            End Get
            Set(ByVal value As List(Of AcknowledgementMaster))
                _AcknowledgementMasterList = value
            End Set
        End Property
        Public Property AcknowledgementMaster15GHList() As List(Of AcknowledgementMaster15GH)
            Get
                Return _AcknowledgementMaster15GHList
            End Get
            Set(ByVal value As List(Of AcknowledgementMaster15GH))
                _AcknowledgementMaster15GHList = value
            End Set
        End Property
        Public Property ChallanSerialList() As List(Of ChallanSerial)
            Get
                Return _ChallanSerialList
            End Get
            Set(ByVal value As List(Of ChallanSerial))
                _ChallanSerialList = value
            End Set
        End Property
        Public Property ChallanSerialRevisedList() As List(Of ChallanSerialRevised)
            Get
                Return _ChallanSerialRevisedList
            End Get
            Set(ByVal value As List(Of ChallanSerialRevised))
                _ChallanSerialRevisedList = value
            End Set
        End Property
        Public Property Temp_24CList() As List(Of Temp_24C)
            Get
                Return _Temp_24CList
            End Get
            Set(ByVal value As List(Of Temp_24C))
                _Temp_24CList = value
            End Set
        End Property
        Public Property ChallanTranSerialList() As List(Of ChallanTranSerial)
            Get
                Return _ChallanTranSerialList
            End Get
            Set(ByVal value As List(Of ChallanTranSerial))
                _ChallanTranSerialList = value
            End Set
        End Property
        Public Property ChallanTranSerialRevisedList() As List(Of ChallanTranSerialRevised)
            Get
                Return _ChallanTranSerialRevisedList
            End Get
            Set(ByVal value As List(Of ChallanTranSerialRevised))
                _ChallanTranSerialRevisedList = value
            End Set
        End Property
        Public Property DDTransactionTempReportList() As List(Of DDTransactionTempReport)
            Get
                Return _DDTransactionTempReportList
            End Get
            Set(ByVal value As List(Of DDTransactionTempReport))
                _DDTransactionTempReportList = value
            End Set
        End Property
        Public Property DDTransactionTempReport2013List() As List(Of DDTransactionTempReport2013)
            Get
                Return _DDTransactionTempReport2013List
            End Get
            Set(ByVal value As List(Of DDTransactionTempReport2013))
                _DDTransactionTempReport2013List = value
            End Set
        End Property
        Public Property DeducteeActiveList() As List(Of DeducteeActive)
            Get
                Return _DeducteeActiveList
            End Get
            Set(ByVal value As List(Of DeducteeActive))
                _DeducteeActiveList = value
            End Set
        End Property
        Public Property DeducteeMasterList() As List(Of DeducteeMaster)
            Get
                Return _DeducteeMasterList
            End Get
            Set(ByVal value As List(Of DeducteeMaster))
                _DeducteeMasterList = value
            End Set
        End Property
        Public Property DeducteeMaster15GHList() As List(Of DeducteeMaster15GH)
            Get
                Return _DeducteeMaster15GHList
            End Get
            Set(ByVal value As List(Of DeducteeMaster15GH))
                _DeducteeMaster15GHList = value
            End Set
        End Property
        Public Property DeducteeMasterRevisedList() As List(Of DeducteeMasterRevised)
            Get
                Return _DeducteeMasterRevisedList
            End Get
            Set(ByVal value As List(Of DeducteeMasterRevised))
                _DeducteeMasterRevisedList = value
            End Set
        End Property
        Public Property DeducteeMasterTTempList() As List(Of DeducteeMasterTTemp)
            Get
                Return _DeducteeMasterTTempList
            End Get
            Set(ByVal value As List(Of DeducteeMasterTTemp))
                _DeducteeMasterTTempList = value
            End Set
        End Property
        Public Property DeducteeTransactionsList() As List(Of DeducteeTransactions)
            Get
                Return _DeducteeTransactionsList
            End Get
            Set(ByVal value As List(Of DeducteeTransactions))
                _DeducteeTransactionsList = value
            End Set
        End Property
        Public Property DeducteeTransactions2013List() As List(Of DeducteeTransactions2013)
            Get
                Return _DeducteeTransactions2013List
            End Get
            Set(ByVal value As List(Of DeducteeTransactions2013))
                _DeducteeTransactions2013List = value
            End Set
        End Property
        Public Property DeducteeTransactionsRevisedList() As List(Of DeducteeTransactionsRevised)
            Get
                Return _DeducteeTransactionsRevisedList
            End Get
            Set(ByVal value As List(Of DeducteeTransactionsRevised))
                _DeducteeTransactionsRevisedList = value
            End Set
        End Property
        Public Property Employee12BADetailsList() As List(Of Employee12BADetails)
            Get
                Return _Employee12BADetailsList
            End Get
            Set(ByVal value As List(Of Employee12BADetails))
                _Employee12BADetailsList = value
            End Set
        End Property
        Public Property Employee12BAOthersList() As List(Of Employee12BAOthers)
            Get
                Return _Employee12BAOthersList
            End Get
            Set(ByVal value As List(Of Employee12BAOthers))
                _Employee12BAOthersList = value
            End Set
        End Property
        Public Property Employee12BAOthersBenefitList() As List(Of Employee12BAOthersBenefit)
            Get
                Return _Employee12BAOthersBenefitList
            End Get
            Set(ByVal value As List(Of Employee12BAOthersBenefit))
                _Employee12BAOthersBenefitList = value
            End Set
        End Property
        Public Property EmployeeAllowancesList() As List(Of EmployeeAllowances)
            Get
                Return _EmployeeAllowancesList
            End Get
            Set(ByVal value As List(Of EmployeeAllowances))
                _EmployeeAllowancesList = value
            End Set
        End Property
        Public Property EmployeeAllowancesRevisedList() As List(Of EmployeeAllowancesRevised)
            Get
                Return _EmployeeAllowancesRevisedList
            End Get
            Set(ByVal value As List(Of EmployeeAllowancesRevised))
                _EmployeeAllowancesRevisedList = value
            End Set
        End Property
        Public Property GratuityAllowancesRevisedList() As List(Of GratuityAllowancesRevised)
            Get
                Return _GratuityAllowancesRevisedList
            End Get
            Set(ByVal value As List(Of GratuityAllowancesRevised))
                _GratuityAllowancesRevisedList = value
            End Set
        End Property
        Public Property EmployeeChapVIADetailsList() As List(Of EmployeeChapVIADetails)
            Get
                Return _EmployeeChapVIADetailsList
            End Get
            Set(ByVal value As List(Of EmployeeChapVIADetails))
                _EmployeeChapVIADetailsList = value
            End Set
        End Property
        Public Property temp_16AList() As List(Of temp_16A)
            Get
                Return _temp_16AList
            End Get
            Set(ByVal value As List(Of temp_16A))
                _temp_16AList = value
            End Set
        End Property
        Public Property EmployeeChapVIADetailsRevisedList() As List(Of EmployeeChapVIADetailsRevised)
            Get
                Return _EmployeeChapVIADetailsRevisedList
            End Get
            Set(ByVal value As List(Of EmployeeChapVIADetailsRevised))
                _EmployeeChapVIADetailsRevisedList = value
            End Set
        End Property
        Public Property EmployeeHousePropertyLenderPANList() As List(Of EmployeeHousePropertyLenderPAN)
            Get
                Return _EmployeeHousePropertyLenderPANList
            End Get
            Set(ByVal value As List(Of EmployeeHousePropertyLenderPAN))
                _EmployeeHousePropertyLenderPANList = value
            End Set
        End Property
        Public Property EmployeeHousePropertyLenderPANRevisedList() As List(Of EmployeeHousePropertyLenderPANRevised)
            Get
                Return _EmployeeHousePropertyLenderPANRevisedList
            End Get
            Set(ByVal value As List(Of EmployeeHousePropertyLenderPANRevised))
                _EmployeeHousePropertyLenderPANRevisedList = value
            End Set
        End Property
        Public Property EmployeeHRAWithLandLordPANList() As List(Of EmployeeHRAWithLandLordPAN)
            Get
                Return _EmployeeHRAWithLandLordPANList
            End Get
            Set(ByVal value As List(Of EmployeeHRAWithLandLordPAN))
                _EmployeeHRAWithLandLordPANList = value
            End Set
        End Property
        Public Property EmployeeHRAWithLandLordPANRevisedList() As List(Of EmployeeHRAWithLandLordPANRevised)
            Get
                Return _EmployeeHRAWithLandLordPANRevisedList
            End Get
            Set(ByVal value As List(Of EmployeeHRAWithLandLordPANRevised))
                _EmployeeHRAWithLandLordPANRevisedList = value
            End Set
        End Property
        Public Property EmployeesalaryDetailsList() As List(Of EmployeesalaryDetails)
            Get
                Return _EmployeesalaryDetailsList
            End Get
            Set(ByVal value As List(Of EmployeesalaryDetails))
                _EmployeesalaryDetailsList = value
            End Set
        End Property
        Public Property EmployeePensionDetailsList() As List(Of EmployeePensionDetails)
            Get
                Return _EmployeePensionDetailsList
            End Get
            Set(ByVal value As List(Of EmployeePensionDetails))
                _EmployeePensionDetailsList = value
            End Set
        End Property
        Public Property FDInterestUserDataList() As List(Of FDInterestUserData)
            Get
                Return _FDInterestUserDataList
            End Get
            Set(ByVal value As List(Of FDInterestUserData))
                _FDInterestUserDataList = value
            End Set
        End Property
        Public Property EmployeeSalaryDetailsRevisedList() As List(Of EmployeeSalaryDetailsRevised)
            Get
                Return _EmployeeSalaryDetailsRevisedList
            End Get
            Set(ByVal value As List(Of EmployeeSalaryDetailsRevised))
                _EmployeeSalaryDetailsRevisedList = value
            End Set
        End Property
        Public Property EmployeePensionDetailsRevisedList() As List(Of EmployeePensionDetailsRevised)
            Get
                Return _EmployeePensionDetailsRevisedList
            End Get
            Set(ByVal value As List(Of EmployeePensionDetailsRevised))
                _EmployeePensionDetailsRevisedList = value
            End Set
        End Property
        Public Property EmployeeSuperAnnuationAdditionalList() As List(Of EmployeeSuperAnnuationAdditional)
            Get
                Return _EmployeeSuperAnnuationAdditionalList
            End Get
            Set(ByVal value As List(Of EmployeeSuperAnnuationAdditional))
                _EmployeeSuperAnnuationAdditionalList = value
            End Set
        End Property
        Public Property FDIChallanAnnexureDetailsList() As List(Of FDIChallanAnnexureDetails)
            Get
                Return _FDIChallanAnnexureDetailsList
            End Get
            Set(ByVal value As List(Of FDIChallanAnnexureDetails))
                _FDIChallanAnnexureDetailsList = value
            End Set
        End Property
        Public Property EmployeeSuperAnnuationAdditionalRevisedList() As List(Of EmployeeSuperAnnuationAdditionalRevised)
            Get
                Return _EmployeeSuperAnnuationAdditionalRevisedList
            End Get
            Set(ByVal value As List(Of EmployeeSuperAnnuationAdditionalRevised))
                _EmployeeSuperAnnuationAdditionalRevisedList = value
            End Set
        End Property
        Public Property FeedbackList() As List(Of Feedback)
            Get
                Return _FeedbackList
            End Get
            Set(ByVal value As List(Of Feedback))
                _FeedbackList = value
            End Set
        End Property
        Public Property GroupMasterList() As List(Of GroupMaster)
            Get
                Return _GroupMasterList
            End Get
            Set(ByVal value As List(Of GroupMaster))
                _GroupMasterList = value
            End Set
        End Property
        Public Property HeadEntryTaxDepositList() As List(Of HeadEntryTaxDeposit)
            Get
                Return _HeadEntryTaxDepositList
            End Get
            Set(ByVal value As List(Of HeadEntryTaxDeposit))
                _HeadEntryTaxDepositList = value
            End Set
        End Property
        Public Property HeadEntryTaxDeposit2013List() As List(Of HeadEntryTaxDeposit2013)
            Get
                Return _HeadEntryTaxDeposit2013List
            End Get
            Set(ByVal value As List(Of HeadEntryTaxDeposit2013))
                _HeadEntryTaxDeposit2013List = value
            End Set
        End Property
        Public Property HeadEntryTaxDepositRevisedList() As List(Of HeadEntryTaxDepositRevised)
            Get
                Return _HeadEntryTaxDepositRevisedList
            End Get
            Set(ByVal value As List(Of HeadEntryTaxDepositRevised))
                _HeadEntryTaxDepositRevisedList = value
            End Set
        End Property
        Public Property IncomeDetailsForm15GHList() As List(Of IncomeDetailsForm15GH)
            Get
                Return _IncomeDetailsForm15GHList
            End Get
            Set(ByVal value As List(Of IncomeDetailsForm15GH))
                _IncomeDetailsForm15GHList = value
            End Set
        End Property
        Public Property IncomeDetailsForm15GHRevisedList() As List(Of IncomeDetailsForm15GHRevised)
            Get
                Return _IncomeDetailsForm15GHRevisedList
            End Get
            Set(ByVal value As List(Of IncomeDetailsForm15GHRevised))
                _IncomeDetailsForm15GHRevisedList = value
            End Set
        End Property
#End Region


#End Region

    End Class

#Region "*****************  24Q Master ******************"
    Public Class MasterOtherSectionHead
        Public Property Sl_No As Integer
        Public Property formtype As String
        Public Property Section1 As String
        Public Property SectionValue As String
        Public Property SectionText As String
        Public Property SectionText1 As String
        Public Property SectionText2 As String
        Public Property SectionText3 As String
        Public Property SectionText4 As String
        Public Property SectionText5 As String
        Public Property SectionText6 As String
        Public Property SectionText7 As String
        Public Property SectionMap As String
        Public Property from24C As Boolean
    End Class
    Public Class MasterOtherTaxRate
        Public Property FinancialYear As String
        Public Property Section1 As String
        Public Property [Option] As String
        Public Property TaxRate As Double
        Public Property Surcharge As Double
        Public Property EducationCess As Double
        Public Property SHEC As Double
        Public Property SectionText As String
        Public Property value1 As Integer
    End Class
#End Region

#Region "*****************  Temp Classes ******************"
    Public Class LinkedFiles
        Public Property FileID As Guid
        Public Property OrgId As String
        Public Property MasterType As Double
        Public Property MasterID As String
        Public Property FileName As String
        Public Property FilePath As String
        Public Property LocalPath As String
        Public Property IsLocal As Double
        Public Property Remarks As String
        Public Property Ext As String
    End Class
#End Region

End Class
