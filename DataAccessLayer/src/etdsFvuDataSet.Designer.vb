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


















































    End Class

End Class
