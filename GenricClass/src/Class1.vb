''' <summary>
''' This is a generic class to fill all the combo having generic values
''' </summary>

Public Class OrgTypeList

    ''' <summary>
    ''' Each entry is a one-letter code, a hyphen and a description, and its position in this list
    ''' is the index that the overloads taking or returning an index work with.
    ''' </summary>
    Private OrgTypeArray As New ArrayList
    Public Sub New()
        OrgTypeArray.Add("A-Central Government")
        OrgTypeArray.Add("S-State Government")
        OrgTypeArray.Add("D-Statutory body (Central Govt.)")
        OrgTypeArray.Add("E-Statutory body (State Govt.)")
        OrgTypeArray.Add("G-Autonomous body (Central Govt.)")
        OrgTypeArray.Add("H-Autonomous body (State Govt.)")
        OrgTypeArray.Add("L-Local Authority (Central Govt.)")
        OrgTypeArray.Add("N-Local Authority (State Govt.)")
        OrgTypeArray.Add("K-Company")
        OrgTypeArray.Add("M-Branch / Division of Company")
        OrgTypeArray.Add("P-Association of Person (AOP)")
        OrgTypeArray.Add("T-Association of Person (Trust)")
        OrgTypeArray.Add("J-Artificial Juridical Person")
        OrgTypeArray.Add("B-Body of Individuals")
        OrgTypeArray.Add("Q-Individual/HUF")
        OrgTypeArray.Add("F-Firm")
    End Sub


    ''' <summary>
    ''' The list itself is bound late as the DataSource of whatever object is passed in. If that
    ''' object is Nothing or has no DataSource property, the exception is swallowed and False is
    ''' returned.
    ''' </summary>
    Public Function FillOrgTypee(ByRef ComboOrgType As Object) As Boolean
        Dim OrgTypeFilled As Boolean = False

        Try
            ComboOrgType.DataSource = OrgTypeArray
            OrgTypeFilled = True
        Catch ex As Exception
        End Try
        Return OrgTypeFilled
    End Function

    ''' <summary>
    ''' Reads the item at position ind from the control's own Items, so the result follows what the
    ''' control holds rather than this list. An out-of-range index or a failed call returns an empty
    ''' string.
    ''' </summary>
    Public Function GetOrgType(ByVal CmOrgtype As Object, ByVal ind As Integer) As String
        Dim TempOrgType As String = ""
        Try
            TempOrgType = Convert.ToString(CmOrgtype.Items.Item(ind))
        Catch ex As Exception
        End Try
        Return TempOrgType
    End Function

    ''' <summary>
    ''' Reads from the internal list. For example, 0 gives "A-Central Government", while 16 is past
    ''' the last of the 16 entries (0 to 15) and returns an empty string.
    ''' </summary>
    Public Function GetOrgType(ByVal ind As Integer) As String
        Dim TempOrgType As String = ""
        Try
            TempOrgType = Convert.ToString(OrgTypeArray.Item(ind))
        Catch ex As Exception
        End Try
        Return TempOrgType
    End Function

    Public Function GetOrgTypeIndex(ByVal cmOrgtype As Object, ByVal Stname As String) As Integer
        Dim TempOrgTypeIndex As Integer

        Try
            ' IndexOf gives -1 when the text is absent, and the value is narrowed through
            ' Convert.ToInt16. If the call throws, the default 0 is returned.
            TempOrgTypeIndex = Convert.ToInt16(cmOrgtype.Items.IndexOf(Stname))
        Catch ex As Exception

        End Try
        Return TempOrgTypeIndex
    End Function

    Public Function GetOrgTypeIndex(ByVal Stname As String) As Integer
        Dim TempOrgTypeIndex As Integer

        Try
            ' The match is on the whole string, including the code prefix. So "K-Company" gives 8,
            ' but "Company" gives -1.
            TempOrgTypeIndex = OrgTypeArray.IndexOf(Stname)
        Catch ex As Exception

        End Try
        Return TempOrgTypeIndex
    End Function
End Class

Public Class RecipientType
    ''' <summary>
    ''' Holds plain descriptions with no code prefix, 20 entries at indices 0 to 19.
    ''' </summary>
    Private RecptTypeArray As New ArrayList
    Public Sub New()
        RecptTypeArray.Add("Individual")
        RecptTypeArray.Add("Resident Non - Corporate")
        RecptTypeArray.Add("Domestic Company")
        RecptTypeArray.Add("UTI")
        RecptTypeArray.Add("Life Insurance Corporation")
        RecptTypeArray.Add("HUF")
        RecptTypeArray.Add("Firm")
        RecptTypeArray.Add("Banking/Financial Institution")
        RecptTypeArray.Add("Non-Resident")
        RecptTypeArray.Add("Non-Domestic Company")
        RecptTypeArray.Add("Offshore Fund")
        RecptTypeArray.Add("Foreign Institution")
        RecptTypeArray.Add("Non-Resident HUF")
        RecptTypeArray.Add("Co-operative Society")
        RecptTypeArray.Add("Local Authority")
        RecptTypeArray.Add("AOP (except companies as members)")
        RecptTypeArray.Add("AOP (companies as members)")
        RecptTypeArray.Add("BOI")
        RecptTypeArray.Add("Artifical Juridical Person")
        RecptTypeArray.Add("Others")
    End Sub
    ''' <summary>
    ''' Binds the list in the same late-bound way as FillOrgTypee. Any failure is swallowed and
    ''' False is returned.
    ''' </summary>
    Public Function FillRecptType(ByRef ComboOrgType As Object) As Boolean
        Dim RecptTypeFilled As Boolean = False

        Try
            ComboOrgType.DataSource = RecptTypeArray
            RecptTypeFilled = True
        Catch ex As Exception
        End Try
        Return RecptTypeFilled
    End Function

    Public Function GetRecptType(ByVal CmRecpttype As Object, ByVal ind As Integer) As String
        Dim TempRecptType As String = ""
        Try
            ' The item is converted to String implicitly through late binding. Any exception, such
            ' as an index out of range, leaves the empty string as the result.
            TempRecptType = CmRecpttype.Items.Item(ind)
        Catch ex As Exception
        End Try
        Return TempRecptType
    End Function

    Public Function GetRecptType(ByVal ind As Integer) As String
        Dim TempRecptType As String = ""
        Try
            ' For example, 3 gives "UTI", and 20 or more gives an empty string.
            TempRecptType = Convert.ToString(RecptTypeArray.Item(ind))
        Catch ex As Exception
        End Try
        Return TempRecptType
    End Function

    Public Function GetRecptTypeIndex(ByVal cmRecpttype As Object, ByVal Stname As String) As Integer
        Dim TempRecptTypeIndex As Integer

        Try
            ' Gives -1 for text the control does not hold, but 0 if the call itself throws.
            TempRecptTypeIndex = cmRecpttype.Items.IndexOf(Stname)
        Catch ex As Exception

        End Try
        Return TempRecptTypeIndex
    End Function

    Public Function GetRecptTypeIndex(ByVal Stname As String) As Integer
        Dim TempRecptTypeIndex As Integer

        Try
            ' The match is on the exact full text. For example, "Firm" gives 6 and "firm" gives
            ' -1.
            TempRecptTypeIndex = RecptTypeArray.IndexOf(Stname)
        Catch ex As Exception

        End Try
        Return TempRecptTypeIndex
    End Function
End Class
