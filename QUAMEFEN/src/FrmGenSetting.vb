''' <summary>
''' Lets the user pick default form code, quarter and financial year, plus several on/off options,
''' and keeps them in the application settings. The three lists are filled first, and then the
''' stored values are applied to the lists and check boxes. Each list choice is stored as its
''' position in the list, not as its text. Saving writes every control back to the settings,
''' persists them, confirms and closes, while closing without saving writes nothing.
''' </summary>
Public Class FrmGenSetting

    Private Sub LoadComboValues()
        '1 Combo
        CmbFormCode.Items.Clear()
        ' Position 0 in each list is "Last Used", and stored indexes point at these positions, so
        ' inserting or reordering entries changes what a saved index selects. For example, a
        ' stored GsFinYear of 2 picks "2024-25", but adding a newer year after "Last Used" would
        ' make it pick "2025-26".
        CmbFormCode.Items.Add("Last Used")
        CmbFormCode.Items.Add("24Q")
        CmbFormCode.Items.Add("26Q")
        CmbFormCode.Items.Add("27Q")
        CmbFormCode.Items.Add("27EQ")

        CmbFormCode.SelectedIndex = 0

        '2 Combo
        CmbQtr.Items.Clear()
        CmbQtr.Items.Add("Last Used")
        CmbQtr.Items.Add("Quarter - 1")
        CmbQtr.Items.Add("Quarter - 2")
        CmbQtr.Items.Add("Quarter - 3")
        CmbQtr.Items.Add("Quarter - 4")

        CmbQtr.SelectedIndex = 0

        '3 Combo
        CmbFinYear.Items.Clear()
        CmbFinYear.Items.Add("Last Used")
        CmbFinYear.Items.Add("2025-26")
        CmbFinYear.Items.Add("2024-25")
        CmbFinYear.Items.Add("2023-24")
        CmbFinYear.Items.Add("2022-23")
        CmbFinYear.Items.Add("2021-22")
        CmbFinYear.Items.Add("2020-21")
        CmbFinYear.Items.Add("2019-20")
        CmbFinYear.Items.Add("2018-19")
        CmbFinYear.Items.Add("2017-18")
        CmbFinYear.Items.Add("2016-17")
        CmbFinYear.Items.Add("2015-16")
        CmbFinYear.Items.Add("2014-15")
        CmbFinYear.Items.Add("2013-14")
        CmbFinYear.Items.Add("2012-13")
        CmbFinYear.Items.Add("2011-12")
        CmbFinYear.Items.Add("2010-11")
        CmbFinYear.Items.Add("2009-10")
        CmbFinYear.Items.Add("2008-09")
        CmbFinYear.Items.Add("2007-08")

        CmbFinYear.SelectedIndex = 0

    End Sub

    Private Sub LoadSavedValues()

        ' Must run after LoadComboValues, because each stored index has to fall within the lists
        ' already filled.
        CmbFinYear.SelectedIndex = My.Settings.GsFinYear
        CmbQtr.SelectedIndex = My.Settings.GsQtr
        CmbFormCode.SelectedIndex = My.Settings.GsFormCode

        ChkAutoCsi.Checked = My.Settings.GsAutoCsi
        ChkAutoBackup.Checked = My.Settings.GsUpdateBackup
        ChkBackupRem.Checked = My.Settings.GsBackupRem
        ChkVerifyChallan.Checked = My.Settings.GsVerifyChallan
        ChkAutoReview.Checked = My.Settings.GsAutoReview

    End Sub

    Private Sub SaveData()

        My.Settings.GsFinYear = CmbFinYear.SelectedIndex
        My.Settings.GsQtr = CmbQtr.SelectedIndex
        My.Settings.GsFormCode = CmbFormCode.SelectedIndex
        My.Settings.GsAutoCsi = ChkAutoCsi.Checked

        My.Settings.GsUpdateBackup = ChkAutoBackup.Checked
        My.Settings.GsBackupRem = ChkBackupRem.Checked
        My.Settings.GsVerifyChallan = ChkVerifyChallan.Checked
        My.Settings.GsAutoReview = ChkAutoReview.Checked


        ' Persists the values assigned above so they are read back the next time the form loads.
        My.Settings.Save()
        ShowMessage("General settings saved successfully !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Me.Close()
    End Sub

    Private Sub FrmGenSetting_Load(sender As Object, e As EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        ' LoadSavedValues still sets this hidden box from GsAutoReview, so saving writes that
        ' stored value back unchanged.
        ChkAutoReview.Checked = False
        ChkAutoReview.Visible = False

        LoadComboValues()
        LoadSavedValues()
    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so changes made since the form loaded are not kept.
    ''' </summary>
    Private Sub RadButton2_Click(sender As Object, e As EventArgs) Handles RadButton2.Click 'Close
        Me.Close()
    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click 'Save
        SaveData()
    End Sub

End Class
