Imports Microsoft.Win32

''' <summary>
''' Tells which version of an Office program is installed, from the version number of its
''' registered ProgId (for example Excel.Application.16). OfficeNI when it is not installed.
''' </summary>
Public Class OfficeCheck
    Public Shared Function getAppVersion(ByVal app As MSApplications) As OfficeVersion
        Dim curVer As String = ""
        Try
            Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(IIf(app = MSApplications.WORD, "Word", "Excel") & ".Application\CurVer")
                If key IsNot Nothing Then curVer = Convert.ToString(key.GetValue(""))
            End Using
        Catch ex As Exception
            curVer = ""
        End Try
        If curVer = "" Then Return OfficeVersion.OfficeNI
        Select Case Val(curVer.Substring(curVer.LastIndexOf(".") + 1))
            Case Is < 11
                Return OfficeVersion.OfficeOld
            Case 11
                Return OfficeVersion.Office2003
            Case 12
                Return OfficeVersion.Office2007
            Case 14
                Return OfficeVersion.Office2010
            Case 15
                Return OfficeVersion.Office2013
            Case Else
                Return OfficeVersion.Office2016
        End Select
    End Function
End Class
