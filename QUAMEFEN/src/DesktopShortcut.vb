' Makes sure the Start-menu shortcut for the product carries its name without the year, by
' renaming the year-named link in the all-users programs folder. The folder paths come from
' SpFolderCls.
Imports System.Reflection
Imports System.IO


Module DesktopShortcut

	''' <summary>
	''' Every branch ends in the same check, so the rename happens whenever the year-named
	''' Start-menu link exists, whatever the desktop holds. Any failure, such as the target name
	''' already existing, is swallowed.
	''' </summary>
	Public Sub CheckShortcut()
		Try
			Dim oSpFolder As New SpFolderCls
			Dim Path As String = oSpFolder.GetSpecialFolderLocation(SpFolderCls.CSIDL.COMMON_DESKTOPDIRECTORY)
			Dim sFullPath As String
			sFullPath = Path.ToString()
			Dim Startmenu As String = oSpFolder.GetSpecialFolderLocation(SpFolderCls.CSIDL.COMMON_PROGRAMS)
			If Not System.IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Valrelix's e-TDS Returns 2012.lnk") Then
				If System.IO.File.Exists(sFullPath & "\Valrelix's e-TDS Returns 2012.lnk") Then
					If System.IO.File.Exists(Startmenu & "\Valrelix's e-TDS Returns 2012.lnk") Then
						Rename(Startmenu & "\Valrelix's e-TDS Returns 2012.lnk", Startmenu & "\Valrelix's e-TDS Returns.lnk")
					Else 
					End If

				Else 
				End If
				' When the rename just above ran, the source link is gone, so this check finds
				' nothing and does not rename twice.
				If System.IO.File.Exists(Startmenu & "\Valrelix's e-TDS Returns 2012.lnk") Then
					Rename(Startmenu & "\Valrelix's e-TDS Returns 2012.lnk", Startmenu & "\Valrelix's e-TDS Returns.lnk")
				Else 
				End If
			Else
				If System.IO.File.Exists(Startmenu & "\Valrelix's e-TDS Returns 2012.lnk") Then
					Rename(Startmenu & "\Valrelix's e-TDS Returns 2012.lnk", Startmenu & "\Valrelix's e-TDS Returns.lnk")
				Else 
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub
End Module
