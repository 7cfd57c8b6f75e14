' Restores the application theme when this form closes, refreshes the organisation group list and
' grid on fTab, and shows fTab again. The closing handler loads the theme package and refills
' fTab's group combo with its change handler detached. It then fills fTab's organisation grid by
' group before showing fTab. ChangeBackgroundColor walks a control tree recursively and recolours
' each RadTreeView it finds, along with that tree's top-level nodes.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports DataAccessLayer.DB
Imports Microsoft.VisualBasic
Imports Scripting
Imports System.Threading
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI.Localization
Imports DataAccessLayer.ModCommon

Partial Public Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm

    Public WithEvents RadTreeView9 As Telerik.WinControls.UI.RadTreeView
    Public WithEvents PnlMain As Telerik.WinControls.UI.RadPanel
    Public WithEvents PageFDCal As Telerik.WinControls.UI.RadPageViewPage
    Public WithEvents RadTreeView10 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView11 As RadTreeView
    Private Sub FrmRegular_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim InternetAvailable = False
        ' The package is loaded from the startup folder before its name is set as the application
        ' theme, so that name refers to loaded styles.
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")
        fTab.Text = sProdName
        Dim sGroup As String = My.Settings.GroupName
        ' Detaching the handler keeps cmbgroup_SelectedIndexChanged from running while fillCombo
        ' replaces the items; it is reattached once the list is built.
        RemoveHandler fTab.cmbgroup.SelectedIndexChanged, AddressOf fTab.cmbgroup_SelectedIndexChanged
        ' The UNION yields one blank entry, an 'ID-Name' entry for each group used by an
        ' organisation, and a fixed '99999-Unassigned' entry, with duplicates merged.
        fillCombo(fTab.cmbgroup, "Select '' As GroupName From OrganizationMaster UNION select (ID + '-' + Name) As GroupName from GroupMaster where ID IN (Select DISTINCT GroupName From OrganizationMaster where groupname is not null) union select '99999-Unassigned' from organizationmaster", "GroupName", "GroupName")
        sGroup = System.String.Empty
        AddHandler fTab.cmbgroup.SelectedIndexChanged, AddressOf fTab.cmbgroup_SelectedIndexChanged
        ' An empty group shows all organisations. '99999-Unassigned' shows those with a null or
        ' blank GroupName. Any other value filters on its first five characters, e.g.
        ' '00012-North' gives GroupName='00012'.
        If sGroup = "" Then
            fillRaddataGridView(fTab.DgvOrg, "", "", False, "")
        ElseIf sGroup = "99999-Unassigned" Then
            fillRaddataGridView(fTab.DgvOrg, "", "groupname is null or groupname=''", False, "")
        Else
            fillRaddataGridView(fTab.DgvOrg, "", "GroupName=" & "'" & Mid(sGroup, 1, 5) & "'", False, "")
        End If
        ModCommon.ExitUserLogoff()
        fTab.cmbgroup.CloseDropDown()
        fTab.DgvOrg.Select()
        fTab.Visible = True
        fTab.MaximizeBox = False
    End Sub

    Public Sub ChangeBackgroundColor(ByVal Cntr As Control)
        'To change back color of Cntr
        Dim ctrl As Control
        For Each ctrl In Cntr.Controls
            ' For controls that are not RadTreeView the cast throws, and the empty Catch skips
            ' them.
            Try
                CType(ctrl, Telerik.WinControls.UI.RadTreeView).TreeViewElement.GradientStyle = GradientStyles.Solid
                CType(ctrl, Telerik.WinControls.UI.RadTreeView).TreeViewElement.BackColor = Color.FromArgb(190, 220, 250)
                CType(ctrl, Telerik.WinControls.UI.RadTreeView).TreeViewElement.ForeColor = Color.White
            Catch ex As Exception
            End Try
            Try
                If TypeOf ctrl Is Telerik.WinControls.UI.RadTreeView Then
                    CType(ctrl, Telerik.WinControls.UI.RadTreeView).TreeViewElement.GradientStyle = GradientStyles.Solid
                    ' Only the tree's top-level nodes are recoloured; child nodes keep their
                    ' colours.
                    For Each node As Telerik.WinControls.UI.RadTreeNode In CType(ctrl, Telerik.WinControls.UI.RadTreeView).Nodes
                        node.BackColor = Color.FromArgb(190, 220, 250)
                        node.ForeColor = Color.Black
                    Next
                    ctrl.BackColor = Color.FromArgb(190, 220, 250)
                    ctrl.ForeColor = Color.White
                End If
            Catch ex As Exception
            End Try
            ' Recursing into any control with children reaches trees nested inside panels and
            ' pages.
            If ctrl.Controls.Count > 0 Then
                ChangeBackgroundColor(ctrl)
            End If
        Next
    End Sub
End Class
