Option Strict Off
Option Explicit On

Partial Public Class etdsFvuDataSet
    Partial Public Class eTdsDataSet
        Public Property LinkedFilesList As List(Of DataAccessLayer.etdsFvuDataSet.LinkedFiles)

        Public Property MasterOtherSectionHeadList As List(Of DataAccessLayer.etdsFvuDataSet.MasterOtherSectionHead)

        Public Property MasterOtherTaxRateList As List(Of DataAccessLayer.etdsFvuDataSet.MasterOtherTaxRate)

        Public Property OrganizationMasterList As List(Of DataAccessLayer.etdsFvuDataSet.OrganizationMaster)

        Public Property OrganizationMasterRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.OrganizationMasterRevised)

        Public Property OrgAuthorisedPersonsList As List(Of DataAccessLayer.etdsFvuDataSet.OrgAuthorisedPersons)

        Public Property OrgAuthorisedPersonsRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.OrgAuthorisedPersonsRevised)

        Public Property OrgBankDetailsList As List(Of DataAccessLayer.etdsFvuDataSet.OrgBankDetails)

        Public Property OrgLogList As List(Of DataAccessLayer.etdsFvuDataSet.OrgLog)

        Public Property OrgSeriesDetailList As List(Of DataAccessLayer.etdsFvuDataSet.OrgSeriesDetail)

        Public Property OrgTDSDetailList As List(Of DataAccessLayer.etdsFvuDataSet.OrgTDSDetail)

        Public Property OrgTDSDetailRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.OrgTDSDetailRevised)

        Public Property pickcodeList As List(Of DataAccessLayer.etdsFvuDataSet.pickcode)

        Public Property PreviousTokenNoList As List(Of DataAccessLayer.etdsFvuDataSet.PreviousTokenNo)

        Public Property TableForm15GHList As List(Of DataAccessLayer.etdsFvuDataSet.TableForm15GH)

        Public Property TableForm15GHRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.TableForm15GHRevised)

        Public Property TableinformationList As List(Of DataAccessLayer.etdsFvuDataSet.Tableinformation)

        Public Property TDSRevisedDataFileList As List(Of DataAccessLayer.etdsFvuDataSet.TDSRevisedDataFile)

        Public Property temp_16_16AAList As List(Of DataAccessLayer.etdsFvuDataSet.temp_16_16AA)

        Public Property TempBSRCodeList As List(Of DataAccessLayer.etdsFvuDataSet.TempBSRCode)

        Public Property TempChallanList As List(Of DataAccessLayer.etdsFvuDataSet.TempChallan)

        Public Property TempDeducteeMasterList As List(Of DataAccessLayer.etdsFvuDataSet.TempDeducteeMaster)

        Public Property TempEmpIVList As List(Of DataAccessLayer.etdsFvuDataSet.TempEmpIV)

        Public Property TranChallanSerialList As List(Of DataAccessLayer.etdsFvuDataSet.TranChallanSerial)

        Public Property TranIDTableList As List(Of DataAccessLayer.etdsFvuDataSet.TranIDTable)

        Public Property UserLoginChkList As List(Of DataAccessLayer.etdsFvuDataSet.UserLoginChk)

        Public Property UserMasterList As List(Of DataAccessLayer.etdsFvuDataSet.UserMaster)

        Public Property BaseVersionList As List(Of DataAccessLayer.etdsFvuDataSet.BaseVersion)

        Public Property databinList As List(Of DataAccessLayer.etdsFvuDataSet.databin)

        Public Property etdsLiveUpdateList As List(Of DataAccessLayer.etdsFvuDataSet.etdsLiveUpdate)

        Public Property UserRegistrationInfoList As List(Of DataAccessLayer.etdsFvuDataSet.UserRegistrationInfo)

        Public Property AcknowledgementMasterList As List(Of DataAccessLayer.etdsFvuDataSet.AcknowledgementMaster)

        Public Property AcknowledgementMaster15GHList As List(Of DataAccessLayer.etdsFvuDataSet.AcknowledgementMaster15GH)

        Public Property ChallanSerialList As List(Of DataAccessLayer.etdsFvuDataSet.ChallanSerial)

        Public Property ChallanSerialRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.ChallanSerialRevised)

        Public Property Temp_24CList As List(Of DataAccessLayer.etdsFvuDataSet.Temp_24C)

        Public Property ChallanTranSerialList As List(Of DataAccessLayer.etdsFvuDataSet.ChallanTranSerial)

        Public Property ChallanTranSerialRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.ChallanTranSerialRevised)

        Public Property DDTransactionTempReportList As List(Of DataAccessLayer.etdsFvuDataSet.DDTransactionTempReport)

        Public Property DDTransactionTempReport2013List As List(Of DataAccessLayer.etdsFvuDataSet.DDTransactionTempReport2013)

        Public Property DeducteeActiveList As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeActive)

        Public Property DeducteeMasterList As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeMaster)

        Public Property DeducteeMaster15GHList As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeMaster15GH)

        Public Property DeducteeMasterRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeMasterRevised)

        Public Property DeducteeMasterTTempList As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeMasterTTemp)

        Public Property DeducteeTransactionsList As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeTransactions)

        Public Property DeducteeTransactions2013List As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeTransactions2013)

        Public Property DeducteeTransactionsRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.DeducteeTransactionsRevised)

        Public Property Employee12BADetailsList As List(Of DataAccessLayer.etdsFvuDataSet.Employee12BADetails)

        Public Property Employee12BAOthersList As List(Of DataAccessLayer.etdsFvuDataSet.Employee12BAOthers)

        Public Property Employee12BAOthersBenefitList As List(Of DataAccessLayer.etdsFvuDataSet.Employee12BAOthersBenefit)

        Public Property EmployeeAllowancesList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeAllowances)

        Public Property EmployeeAllowancesRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeAllowancesRevised)

        Public Property GratuityAllowancesRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.GratuityAllowancesRevised)

        Public Property EmployeeChapVIADetailsList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeChapVIADetails)

        Public Property temp_16AList As List(Of DataAccessLayer.etdsFvuDataSet.temp_16A)

        Public Property EmployeeChapVIADetailsRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeChapVIADetailsRevised)

        Public Property EmployeeHousePropertyLenderPANList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeHousePropertyLenderPAN)

        Public Property EmployeeHousePropertyLenderPANRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)

        Public Property EmployeeHRAWithLandLordPANList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeHRAWithLandLordPAN)

        Public Property EmployeeHRAWithLandLordPANRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)

        Public Property EmployeesalaryDetailsList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeesalaryDetails)

        Public Property EmployeePensionDetailsList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeePensionDetails)

        Public Property FDInterestUserDataList As List(Of DataAccessLayer.etdsFvuDataSet.FDInterestUserData)

        Public Property EmployeeSalaryDetailsRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeSalaryDetailsRevised)

        Public Property EmployeePensionDetailsRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeePensionDetailsRevised)

        Public Property EmployeeSuperAnnuationAdditionalList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeSuperAnnuationAdditional)

        Public Property FDIChallanAnnexureDetailsList As List(Of DataAccessLayer.etdsFvuDataSet.FDIChallanAnnexureDetails)

        Public Property EmployeeSuperAnnuationAdditionalRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.EmployeeSuperAnnuationAdditionalRevised)

        Public Property FeedbackList As List(Of DataAccessLayer.etdsFvuDataSet.Feedback)

        Public Property GroupMasterList As List(Of DataAccessLayer.etdsFvuDataSet.GroupMaster)

        Public Property HeadEntryTaxDepositList As List(Of DataAccessLayer.etdsFvuDataSet.HeadEntryTaxDeposit)

        Public Property HeadEntryTaxDeposit2013List As List(Of DataAccessLayer.etdsFvuDataSet.HeadEntryTaxDeposit2013)

        Public Property HeadEntryTaxDepositRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.HeadEntryTaxDepositRevised)

        Public Property IncomeDetailsForm15GHList As List(Of DataAccessLayer.etdsFvuDataSet.IncomeDetailsForm15GH)

        Public Property IncomeDetailsForm15GHRevisedList As List(Of DataAccessLayer.etdsFvuDataSet.IncomeDetailsForm15GHRevised)

    End Class

End Class
