' Stands in for the maker's updater eTdsLiveUpdate.exe, which the program starts from its folder for a
' live update and for a service pack; it fetches them from the maker's update server, which cannot be
' had here. Started beside the program, it reads the installed version from the program's own record
' (the highest LiveUpdateNo of table etdsLiveUpdate, through the program's data layer and the program's
' configuration QUAMEFEN.exe.config) and tells the user that version and that no update source can be
' reached here.
Module Program
    Sub Main()
        ' The program's data layer reads its connection from the program's configuration: it runs in a
        ' domain of that configuration.
        Dim folder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location)
        Dim programDomain As AppDomain = AppDomain.CreateDomain("QUAMEFEN", Nothing,
            New AppDomainSetup With {.ApplicationBase = folder, .ConfigurationFile = IO.Path.Combine(folder, "QUAMEFEN.exe.config")})
        Dim version As String = ""
        Try
            programDomain.DoCallBack(AddressOf ReadVersion)
            version = CStr(programDomain.GetData("version"))
        Catch ex As Exception ' no program's configuration or data layer beside it: no version to tell
        End Try
        MessageBox.Show("Installed version: " & If(version = "", "not recorded", version) & vbCrLf & vbCrLf &
                        "No update source can be reached here: live updates and service packs come from the maker's update server, which is not available.",
                        "eTDS Live Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ReadVersion()
        AppDomain.CurrentDomain.SetData("version", DataAccessLayer.ClsDLDataManager.GetScalarValue("select max(LiveUpdateNo) from etdsLiveUpdate"))
    End Sub

End Module
