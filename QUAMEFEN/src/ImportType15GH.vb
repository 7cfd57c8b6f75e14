''' <summary>
''' Small chooser dialog that records whether the import should take an XML file or a ZIP file,
''' writing the choice to Frm15GHXMLZIPImport.ImportGHType. The constructor enables composited
''' painting the same way as the merge dialog.
''' </summary>
Public Class ImportType15GH

    Private Sub ImportType15GH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Cancel leaves ImportGHType unchanged, so any earlier value remains.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdbXML.Checked = True Then
            Frm15GHXMLZIPImport.ImportGHType = "xmlFile"
        ElseIf rdbZip.Checked = True Then
            Frm15GHXMLZIPImport.ImportGHType = "zipFile"
        Else
            ' An empty string is stored when neither option is checked, signalling no selection.
            Frm15GHXMLZIPImport.ImportGHType = ""
        End If
        Me.Close()
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim i As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        i = i Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, i)


    End Sub

End Class
