' Reads caret-delimited text files line by line, where the second field (index 1) of each line is
' a record tag such as BH, CD, DD, SD or S16/P16. CheckSelectedFile tests the first BH line
' against a TAN, year and quarter. CompareDataWithFVU copies chosen fields of one tag into an
' untyped DataTable. ImportDataToDSThroughFVU copies whole leading field ranges into tables
' gathered in a DataSet. Both data methods set the shared DeducteeCode to 1, may set the shared
' _FVU_Version, use GoTo jmp1/jmp2 to steer the read loop, and log exceptions rather than rethrow
' them.
Imports System.Data.OleDb
Imports System.IO
Imports GenricClass

Partial Public Class ClsDLImportFvuJson


    ''' <summary>
    ''' Returns True only when the first line tagged "BH" has field 12 equal to OrgTan, the first
    ''' four characters of field 16 equal to Finyear and field 17 equal to "Q" plus Quarter. Lines
    ''' before it with other tags are ignored, and scanning stops at that BH line whether or not it
    ''' matches.
    ''' </summary>
    Public Function CheckSelectedFile(ByVal ImportfilePath As String, OrgTan As String, Finyear As String, Quarter As String) As Boolean


        Dim hdr() As String
        Dim str = "", strData As String

        Dim sd, cd, bh, S16 As Boolean
        Dim rowCountCD As Integer
        Dim rowCountSD As Integer
        Dim rowCountBH As Integer
        Dim rowCountS16 As Integer

        ' Using closes the reader on every exit, including an exception thrown while splitting or
        ' comparing.
        Using sr As New StreamReader(ImportfilePath)

        ' Quarter is passed ByVal, so prefixing only changes the local copy; a Quarter of "3" is
        ' compared with field 17 as "Q3".
        Quarter = "Q" & Quarter

        While Not sr.EndOfStream

            str = sr.ReadLine

            ' Len returns 0 for Nothing as well as for "", so blank lines are skipped; a non-blank
            ' line without a caret makes hdr(1) throw, and with no Catch here the exception
            ' reaches the caller.
            If Len(str) > 0 AndAlso Not IsNothing(str) Then

                hdr = str.Split("^")
                Select Case hdr(1)
                    Case "BH"
                        ' Field 16 must have at least four characters, or Substring throws; only
                        ' its first four are compared, so a six-character value is matched by its
                        ' leading four.
                        If hdr(12) = OrgTan And hdr(16).Substring(0, 4) = Finyear And hdr(17) = Quarter Then
                            bh = True
                        Else
                            bh = False
                        End If
                        ' Only the first BH line is ever tested, so a second BH further down
                        ' cannot change the result.
                        Exit While
                End Select

            End If


        End While
        End Using
        ' Stays False when the file has no BH line.
        Return bh

    End Function
    ''' <summary>
    ''' Builds a table of unnamed text columns from records whose tag equals HeaderType: one row
    ''' from the first BH record, one row per CD, DD or SD record, or field 6 of each S16 record.
    ''' Column k holds the k-th kept field in ascending field order, so callers must know each tag's
    ''' field list below to read it. Dt, RowId and challanNumber are not read.
    ''' </summary>
    Public Function CompareDataWithFVU(ByVal Importfilepath As String, ByVal Dt As DataTable, ByVal HeaderType As String, ByVal RowId As Integer, Optional ByVal challanNumber As String = "") As DataTable
        Dim dtCompanyMaster As DataTable = Nothing
        Dim objStreamReader As StreamReader = Nothing

        Dim DtField As DataTable
        Dim colField As DataColumn
        Dim colRowVal As DataColumn
        Dim Chk As Boolean = False

        Dim org As DateTime = Nothing
        Dim MS As Boolean = True
        ' As New gives each variable its own new table; dtsd serves both the SD and the S16 cases,
        ' which never run in the same call since only one HeaderType is loaded.
        Dim s, bh As New DataTable
        Dim dtdd, dtsd As New DataTable

        Dim rowCountCD As Integer
        Dim rowCountSD As Integer
        Dim rowCountDD As Integer
        Dim rowCountS16 As Integer

        Dim rowCountBH As Integer

        Dim batchType As String = ""
        Dim nr As Integer
        ' dr counts field 3 values appended to ch in the CD case, but in the DD case it is
        ' overwritten with each record's field 3 and also written into slot 11.
        Dim dr As Integer = 0
        Dim sdseqno As Integer
        Dim s16seqno As Integer

        Try

            ' DeducteeCode is a member shared with the rest of the class and is left at 1 after
            ' every call.
            DeducteeCode = 0
            DeducteeCode += 1

            Dim str As String
            Dim strData As String
            Dim Ack As String = ""
            Dim Status As String = ""

            Dim hdr() As String
            Dim row() As String

            ' A missing file exits at once with Nothing; Finally still runs but finds no reader to
            ' close.
            If File.Exists(Importfilepath) Then
                objStreamReader = New StreamReader(Importfilepath)
            Else
                Exit Function
            End If


            While objStreamReader.EndOfStream = False
' The label sits before ReadLine inside the loop body, so GoTo jmp1 reads the next line without
' re-testing EndOfStream.
jmp1:
                str = objStreamReader.ReadLine

                ' At end of input ReadLine returns Nothing; Len(Nothing) is 0 and IsNothing is
                ' True, so the test fails and Exit While ends the scan, which is what stops the
                ' jmp1 jumps.
                If Len(str) > 0 Or Not IsNothing(str) Then
                    hdr = str.Split("^")
                    ' batchType is captured before the tag filter, so BH lines update it even when
                    ' HeaderType is "CD"; each CD record sees field 31 of the latest BH line above
                    ' it, or "" if none came first.
                    If Trim(hdr(1)) = "BH" Then
                        batchType = hdr(31)
                    End If
                    ' Lines with any other tag jump back to jmp1 and the next line is read.
                    If Trim(hdr(1)) <> Trim(HeaderType) Then
                        GoTo jmp1
                    End If

                Else
                    Exit While
                End If


                ' Runs only on lines that passed the tag filter; it matches "FH" anywhere after
                ' the first character and sets _FVU_Version only when the line has exactly 16
                ' fields.
                If str.IndexOf("FH") > 0 Then
                    If hdr.Length = 16 Then
                        _FVU_Version = "2.126"
                    End If

                End If

                Select Case hdr(1)
                    Case "BH"

                        If HeaderType = "BH" Then

                            ' True on the first BH line because bh starts with no columns.
                            If bh.Columns.Count < hdr.Length Then
                                Dim objRowBH(26) As String
                                bh.Columns.Clear()
                                Dim countBH As Integer = 0

                                For iCol As Integer = 0 To hdr.Length - 1
                                    Dim column As New DataColumn()
                                    ' The list holds 27 distinct indexes (31 appears twice, but
                                    ' the loop visits each index once), matching the 27 slots of
                                    ' objRowBH(26). A BH record needs at least 46 fields to give
                                    ' every slot a column; with fewer, Rows.Add gets more values
                                    ' than columns and throws, and the Catch turns that into
                                    ' Nothing.
                                    If iCol = 14 Or iCol = 18 Or iCol = 19 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 31 Or iCol = 31 Or iCol = 32 Or iCol = 33 Or iCol = 34 Or iCol = 35 Or iCol = 36 Or iCol = 37 Or iCol = 38 Or iCol = 39 Or iCol = 40 Or iCol = 41 Or iCol = 43 Or iCol = 44 Or iCol = 45 Then
                                        bh.Columns.Add(column)

                                        If iCol = 25 Then
                                            ' Fields 25 and 39 pass through Integer before the stt
                                            ' lookup, so leading zeros drop ("07" is passed as
                                            ' "7") and non-numeric text throws.
                                            objRowBH(countBH) = CStr(stt.GetSysCode(CStr(CInt(hdr(25)))))
                                        ElseIf iCol = 39 Then
                                            objRowBH(countBH) = CStr(stt.GetSysCode(CStr(CInt(hdr(39)))))
                                        Else
                                            objRowBH(countBH) = hdr(iCol)
                                        End If
                                        countBH += 1
                                    End If
                                Next

                                bh.Rows.Add(objRowBH)
                            End If

                            ' Only the first BH record becomes a row; Exit While then ends the
                            ' scan with a one-row table.
                            dtCompanyMaster = bh
                            Exit While
                        Else
                            GoTo jmp2
                        End If

                    Case "CD"

                        If HeaderType = "CD" Then

                            ' Eleven slots, one per kept field: 11 or 13, 15, 17, 20 to 25, 35 and
                            ' 38; field 3 stays out of the table and goes to ch. Records need at
                            ' least 39 fields.
                            Dim objRowCD(10) As String

                            Dim countCD As Integer = 0

                            ' Columns are built only for the first CD record; later records reuse
                            ' them through the Else branch.
                            If s.Columns.Count < 1 Then
                                s.Columns.Clear()
                                countCD = 0
                                ' And binds tighter than Or, so this reads (batchType is neither
                                ' "A" nor "S") Or field 36 is "N". When true the record gives
                                ' field 11, else field 13: batchType "A" with field 36 "Y" picks
                                ' 13, while batchType "X" picks 11 whatever field 36 holds.
                                If batchType <> "A" And batchType <> "S" Or hdr(36).ToString() = "N" Then
                                    For iCol As Integer = 0 To hdr.Length - 1
                                        Dim column As New DataColumn()
                                        If iCol = 3 Or iCol = 11 Or iCol = 15 Or iCol = 17 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 35 Or iCol = 38 Then
                                            If iCol = 3 Then
                                                ' dr starts at 0 on every call, so the first ReDim
                                                ' Preserve cuts ch to one element and each CD record
                                                ' then adds one; ch ends holding field 3 of each CD
                                                ' record of this call, in file order.
                                                ReDim Preserve ch(dr)
                                                ch(dr) = hdr(iCol)
                                                dr = dr + 1
                                            Else
                                                s.Columns.Add(column)

                                                If iCol = 17 Then
                                                    ' Two slashes are inserted into an eight-character
                                                    ' field, so "DDMMYYYY" becomes "DD/MM/YYYY", which
                                                    ' is parsed as day, month, year whatever the current culture, and the
                                                    ' result is stored back into a String slot.
                                                    objRowCD(countCD) = DateTime.ParseExact(hdr(iCol).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                                                Else
                                                    objRowCD(countCD) = hdr(iCol)
                                                End If
                                                countCD += 1
                                            End If
                                        End If

                                    Next
                                Else
                                    For iCol As Integer = 0 To hdr.Length - 1
                                        Dim column As New DataColumn()
                                        If iCol = 3 Or iCol = 13 Or iCol = 15 Or iCol = 17 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 35 Or iCol = 38 Then
                                            If iCol = 3 Then
                                                ReDim Preserve ch(dr)
                                                ch(dr) = hdr(iCol)
                                                dr = dr + 1
                                            Else
                                                s.Columns.Add(column)
                                                If iCol = 17 Then
                                                    objRowCD(countCD) = DateTime.ParseExact(hdr(iCol).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                                                Else
                                                    objRowCD(countCD) = hdr(iCol)
                                                End If
                                                countCD += 1
                                            End If
                                        End If

                                    Next
                                End If

                                ' After the first row is added, GoTo jmp1 keeps reading so every
                                ' later CD record is appended to s.
                                s.Rows.Add(objRowCD)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = s
                                GoTo jmp1
                            Else

                                ' The field 11/13 choice is remade per record from its own field
                                ' 36, while the column count stays as set by the first record.
                                Dim aCD As Integer = 0
                                For iCol As Integer = 0 To hdr.Length - 1
                                    If iCol = 3 Or iCol = If(batchType <> "A" And batchType <> "S" Or hdr(36).ToString() = "N", 11, 13) Or iCol = 15 Or iCol = 17 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 35 Or iCol = 38 Then
                                        If iCol = 3 Then
                                            ReDim Preserve ch(dr)
                                            ch(dr) = (hdr(iCol))
                                            dr = dr + 1
                                        Else
                                            If iCol = 17 Then
                                                objRowCD(aCD) = DateTime.ParseExact(hdr(iCol).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                                            Else
                                                objRowCD(aCD) = hdr(iCol)
                                            End If
                                            aCD += 1
                                        End If
                                    End If
                                Next

                                s.Rows.Add(objRowCD)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = s
                                GoTo jmp1
                            End If
                        Else
                            GoTo jmp2
                        End If


                    Case "DD"
                        If HeaderType = "DD" Then

                            ' Thirteen slots: ten table fields (9, 12 to 15, 21 to 23, 29, 32) in
                            ' slots 0 to 9, then field 4 in slot 10, dr in slot 11 and field 27 in
                            ' slot 12. Records need at least 33 fields.
                            Dim objRowDD(12) As String
                            If dtdd.Columns.Count < 1 Then
                                dtdd.Columns.Clear()
                                Dim orgdd As Integer = 0
                                Dim tan As String = ""
                                For iCol As Integer = 0 To hdr.Length - 1
                                    Dim cdd As New DataColumn()
                                    If iCol = 3 Or iCol = 9 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 29 Or iCol = 32 Or iCol = 4 Or iCol = 27 Then
                                        If iCol = 3 Then
                                            ' DD is grown to the index held in dr before dr takes
                                            ' this record's field 3 as an Integer. With field 3
                                            ' values "1" then "2", the first record stores "1" at
                                            ' DD(0) and sets dr to 1; the second stores "2" at
                                            ' DD(1) and sets dr to 2. Non-numeric field 3 throws
                                            ' and the method returns Nothing.
                                            ReDim Preserve DD(dr)
                                            DD(dr) = (hdr(iCol))
                                            dr = (hdr(iCol))
                                        ElseIf iCol = 4 Then
                                            ' Implicit conversion to Integer, so "0012" ends up in
                                            ' slot 10 as "12".
                                            orgdd = hdr(iCol)
                                        ElseIf iCol = 27 Then
                                            tan = hdr(iCol)
                                        Else

                                            dtdd.Columns.Add(cdd)

                                            ' Values longer than five characters get "/" after the
                                            ' second and fifth characters and go through CDate,
                                            ' which follows the current culture's date order,
                                            ' unlike ParseExact in the CD case; the Date is stored
                                            ' back as text in that culture's format. Shorter
                                            ' values leave the slot Nothing.
                                            If iCol = 22 Or iCol = 23 Then
                                                If Len(hdr(iCol)) > 5 Then

                                                    objRowDD(nr) = CDate(hdr(iCol).Insert(2, "/").Insert(5, "/"))
                                                End If
                                            Else
                                                objRowDD(nr) = hdr(iCol)
                                            End If

                                            ' nr is never reset; it serves only the first DD
                                            ' record, since later records take the Else branch and
                                            ' use ndd.
                                            nr = nr + 1
                                        End If

                                    End If

                                Next

                                ' Three extra columns follow the ten field columns so that slots
                                ' 10, 11 and 12 each have a column.
                                Dim cddorg As New DataColumn()
                                dtdd.Columns.Add(cddorg)
                                objRowDD(10) = orgdd

                                Dim cddcd As New DataColumn()
                                dtdd.Columns.Add(cddcd)
                                objRowDD(11) = dr

                                Dim cddtan As New DataColumn()
                                dtdd.Columns.Add(cddtan)
                                objRowDD(12) = tan


                                dtdd.Rows.Add(objRowDD)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = dtdd
                                GoTo jmp1
                            Else
                                ' Later DD records reuse the 13 columns; ndd restarts at 0 per
                                ' record while dr carries over, so DD keeps growing as traced
                                ' above.
                                Dim orgdd As Integer = 0
                                Dim ndd As Integer = 0
                                Dim tan As String = ""

                                For iCol As Integer = 0 To hdr.Length - 1
                                    If iCol = 3 Or iCol = 9 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 29 Or iCol = 32 Or iCol = 4 Or iCol = 27 Then
                                        If iCol = 3 Then
                                            ReDim Preserve DD(dr)
                                            DD(dr) = (hdr(iCol))
                                            dr = (hdr(iCol))
                                        ElseIf iCol = 4 Then
                                            orgdd = hdr(iCol)
                                        ElseIf iCol = 27 Then
                                            tan = hdr(iCol)
                                        Else
                                            If iCol = 22 Or iCol = 23 Then
                                                If Len(hdr(iCol)) > 5 Then

                                                    objRowDD(ndd) = CDate(hdr(iCol).Insert(2, "/").Insert(5, "/"))
                                                End If
                                            Else
                                                objRowDD(ndd) = hdr(iCol)
                                            End If
                                            ndd = ndd + 1
                                        End If

                                    End If

                                Next


                                objRowDD(10) = orgdd
                                objRowDD(11) = dr
                                objRowDD(12) = tan
                                dtdd.Rows.Add(objRowDD)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = dtdd
                                GoTo jmp1
                            End If
                        Else
                            GoTo jmp2
                        End If


                    Case "SD"
                        If HeaderType = "SD" Then

                            ' Seventeen slots for fields 6, 8, 12, 15 to 18, 21 to 29 and 33;
                            ' records need at least 34 fields.
                            Dim objRowSD(16) As String
                            If dtsd.Columns.Count < 1 Then
                                dtsd.Columns.Clear()

                                For iCol As Integer = 0 To hdr.Length - 1

                                    Dim cd As New DataColumn() 'chalan

                                    If iCol = 6 Or iCol = 8 Or iCol = 12 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 33 Then

                                        dtsd.Columns.Add(cd)
                                        ' sdseqno counts only within the first SD record; later
                                        ' records use nsdseqno, reset to 0 per record.
                                        objRowSD(sdseqno) = hdr(iCol)
                                        sdseqno += 1

                                    End If
                                Next

                                dtsd.Rows.Add(objRowSD)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = dtsd
                                GoTo jmp1

                            Else
                                Dim nsdseqno As Integer = 0
                                For iCol As Integer = 0 To hdr.Length - 1
                                    If iCol = 6 Or iCol = 8 Or iCol = 12 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 33 Then
                                        objRowSD(nsdseqno) = hdr(iCol)
                                        nsdseqno += 1

                                    End If

                                Next

                                dtsd.Rows.Add(objRowSD)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = dtsd

                                GoTo jmp1
                            End If
                        Else
                            GoTo jmp2
                        End If

                    ' Produces a single column holding field 6 of each record, stored in dtsd.
                    Case "S16", "P16"

                        If HeaderType = "S16" Then

                            ' One slot, matching the one column added for field 6.
                            Dim objRows16(0) As String
                            If dtsd.Columns.Count < 1 Then
                                dtsd.Columns.Clear()

                                For iCol As Integer = 0 To hdr.Length - 1

                                    Dim column As New DataColumn()

                                    If iCol = 6 Then
                                        dtsd.Columns.Add(column)

                                        objRows16(s16seqno) = hdr(iCol)
                                        s16seqno = s16seqno + 1
                                    End If
                                Next

                                dtsd.Rows.Add(objRows16)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = dtsd
                                GoTo jmp1
                            Else
                                Dim Count16 As Integer = 0
                                For iCol As Integer = 0 To hdr.Length - 1
                                    If iCol = 6 Then
                                        objRows16(Count16) = hdr(iCol)
                                        Count16 += 1
                                    End If

                                Next

                                dtsd.Rows.Add(objRows16)
                                dtCompanyMaster = Nothing
                                dtCompanyMaster = dtsd

                                GoTo jmp1

                            End If
                        Else
                            GoTo jmp2
                        End If

                End Select

' jmp2 ends the loop body, so jumping here lets the While re-test EndOfStream before the next
' read.
jmp2:
            End While

        Catch ex As Exception
            ' Any failure, such as a short record or a bad number or date, discards the rows
            ' gathered so far and the method returns Nothing.
            clsLoggerDAL.getErrorMsg(ex)
            dtCompanyMaster = Nothing
        Finally
            ' Closes the reader after Exit While, after an exception and after the BH early exit
            ' alike.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try
        ' Nothing when the file is missing, an error occurs or no record matched HeaderType;
        ' otherwise the table filled for that tag.
        Return dtCompanyMaster
    End Function

    ''' <summary>
    ''' Loads complete records of one tag into a DataSet: fields 0 to 38 for CD, 0 to 32 for DD and
    ''' SD; other HeaderType values leave every table empty. Dt, RowId and challanNumber are not
    ''' read. Tables are attached only when ReadLine returns Nothing at end of input, so a missing
    ''' file or an exception midway yields an empty DataSet, never Nothing.
    ''' </summary>
    Public Function ImportDataToDSThroughFVU(ByVal Importfilepath As String, ByVal Dt As DataTable, ByVal HeaderType As String, ByVal RowId As Integer, Optional ByVal challanNumber As String = "") As DataSet
        Dim dsFVU As New DataSet

        Dim str As String
        Dim objStreamReader As StreamReader = Nothing
        Dim Chk As Boolean = False
        Dim MS As Boolean = True

        Dim strData As String


        ' As New gives each of the four variables its own new table.
        Dim cd, bh, dtdd, sd As New DataTable
        Dim rowCountCD As Integer
        Dim rowCountSD As Integer
        Dim rowCountDD As Integer
        Dim rowCountS16 As Integer
        Dim rowCountBH As Integer

        Dim hdr() As String
        Dim row() As String
        Dim indexcolumn As Integer = 0
        Dim nr As Integer
        ' d and i index only the first DD and SD records; later records use countD and COUNTSD,
        ' reset to 0 per record.
        Dim d As Integer
        Dim i As Integer


        Try
            DeducteeCode = 0
            DeducteeCode += 1

            Dim Ack As String = ""
            Dim Status As String = ""

            If File.Exists(Importfilepath) Then
                objStreamReader = New StreamReader(Importfilepath)
            Else
                Return dsFVU
            End If

            While objStreamReader.EndOfStream = False
jmp1:
                str = objStreamReader.ReadLine

                ' Same end-of-input test as in CompareDataWithFVU: Nothing from ReadLine falls to
                ' the Else branch, which attaches the tables.
                If Len(str) > 0 Or Not IsNothing(str) Then
                    hdr = str.Split("^")
                    If Trim(hdr(1)) <> Trim(HeaderType) Then
                        GoTo jmp1
                    End If

                Else
                    ' Each table that has rows is added to dsFVU in the order cd, dtdd, sd; with
                    ' one HeaderType per call, only one of them can hold rows.
                    Dim cnt As Integer = 0
                    If Not IsNothing(cd) Then
                        If cd.Rows.Count > 0 Then
                            dsFVU.Tables.Add(cd)
                            cnt = cnt + 1
                        End If
                    End If


                    If Not IsNothing(dtdd) Then
                        If dtdd.Rows.Count > 0 Then
                            dsFVU.Tables.Add(dtdd)
                            cnt = cnt + 1
                        End If
                    End If

                    If Not IsNothing(sd) Then
                        If sd.Rows.Count > 0 Then
                            dsFVU.Tables.Add(sd)
                        End If
                    End If
                    Exit While
                End If


                ' Same version check as in CompareDataWithFVU, again only on lines of the
                ' requested tag.
                If str.IndexOf("FH") > 0 Then
                    If hdr.Length = 16 Then
                        _FVU_Version = "2.126"

                    End If

                End If

                Select Case hdr(1)
                    Case "CD"
                        If HeaderType = "CD" Then
                            ' Thirty-nine slots for fields 0 to 38; the long index test equals
                            ' iCol <= 38, so later fields are dropped. The first CD record fixes
                            ' the column count, so it needs at least 39 fields or Rows.Add gets
                            ' more values than columns.
                            Dim objRowCD(38) As String


                            If cd.Columns.Count < 1 Then
                                cd.Columns.Clear()
                                Dim cylevan As Integer = 0


                                For iCol As Integer = 0 To hdr.Length - 1
                                    Dim column As New DataColumn()
                                    If iCol = 0 Or iCol = 1 Or iCol = 2 Or iCol = 3 Or iCol = 4 Or iCol = 5 Or iCol = 6 Or iCol = 7 Or iCol = 8 Or iCol = 9 Or iCol = 10 Or iCol = 11 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 19 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 30 Or iCol = 31 Or iCol = 32 Or iCol = 33 Or iCol = 34 Or iCol = 35 Or iCol = 36 Or iCol = 37 Or iCol = 38 Then

                                        cd.Columns.Add(column)

                                        If iCol = 17 Then
                                            ' "DDMMYYYY" becomes "DD/MM/YYYY" and is parsed as day,
                                            ' month, year whatever the current culture.
                                            objRowCD(cylevan) = DateTime.ParseExact(hdr(iCol).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                                        Else
                                            objRowCD(cylevan) = hdr(iCol)
                                        End If
                                        cylevan += 1

                                    End If

                                Next

                                cd.Rows.Add(objRowCD)
                                ' GoTo jmp1 continues reading; a matching CD record never reaches
                                ' jmp2.
                                GoTo jmp1
                            Else
                                Dim countsd As Integer = 0
                                For iCol As Integer = 0 To hdr.Length - 1
                                    If iCol = 0 Or iCol = 1 Or iCol = 2 Or iCol = 3 Or iCol = 4 Or iCol = 5 Or iCol = 6 Or iCol = 7 Or iCol = 8 Or iCol = 9 Or iCol = 10 Or iCol = 11 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 19 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 30 Or iCol = 31 Or iCol = 32 Or iCol = 33 Or iCol = 34 Or iCol = 35 Or iCol = 36 Or iCol = 37 Or iCol = 38 Then

                                        If iCol = 17 Then
                                            objRowCD(countsd) = DateTime.ParseExact(hdr(iCol).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                                        Else
                                            objRowCD(countsd) = hdr(iCol)
                                        End If
                                        countsd += 1

                                    End If

                                Next

                                cd.Rows.Add(objRowCD)

                                GoTo jmp1
                            End If
                        Else
                            GoTo jmp2
                        End If


                    Case "DD"
                        If HeaderType = "DD" Then
                            ' Thirty-three slots for fields 0 to 32; fields 22 and 23 are rebuilt
                            ' as dates through CDate as in CompareDataWithFVU, but values of five
                            ' characters or fewer become "" here rather than Nothing.
                            Dim objRowDD(32) As String

                            If dtdd.Columns.Count < 1 Then
                                dtdd.Columns.Clear()

                                For iCol As Integer = 0 To hdr.Length - 1
                                    Dim column As New DataColumn()

                                    If iCol = 0 Or iCol = 1 Or iCol = 2 Or iCol = 3 Or iCol = 4 Or iCol = 5 Or iCol = 6 Or iCol = 7 Or iCol = 8 Or iCol = 9 Or iCol = 10 Or iCol = 11 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 19 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 30 Or iCol = 31 Or iCol = 32 Then

                                        dtdd.Columns.Add(column)
                                        If iCol = 22 Or iCol = 23 Then

                                            If Len(hdr(iCol)) > 5 Then

                                                objRowDD(d) = CDate(hdr(iCol).Insert(2, "/").Insert(5, "/"))
                                            Else
                                                objRowDD(d) = ""
                                            End If
                                        Else
                                            objRowDD(d) = hdr(iCol)
                                        End If
                                        d += 1

                                    End If

                                Next


                                dtdd.Rows.Add(objRowDD)
                                GoTo jmp1
                            Else
                                Dim countD As Integer = 0
                                For iCol As Integer = 0 To hdr.Length - 1
                                    If iCol = 0 Or iCol = 1 Or iCol = 2 Or iCol = 3 Or iCol = 4 Or iCol = 5 Or iCol = 6 Or iCol = 7 Or iCol = 8 Or iCol = 9 Or iCol = 10 Or iCol = 11 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 19 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 30 Or iCol = 31 Or iCol = 32 Then
                                        If iCol = 22 Or iCol = 23 Then

                                            If Len(hdr(iCol)) > 5 Then

                                                objRowDD(countD) = CDate(hdr(iCol).Insert(2, "/").Insert(5, "/"))
                                            Else
                                                objRowDD(countD) = ""
                                            End If
                                        Else
                                            objRowDD(countD) = hdr(iCol)
                                        End If
                                        countD += 1

                                    End If

                                Next


                                dtdd.Rows.Add(objRowDD)
                                GoTo jmp1
                            End If
                        Else
                            GoTo jmp2
                        End If
                    Case "SD"
                        If HeaderType = "SD" Then

                            ' Thirty-three slots for fields 0 to 32, copied unchanged; the first
                            ' SD record needs at least 33 fields.
                            Dim objRowSD(32) As String
                            If sd.Columns.Count < 1 Then
                                sd.Columns.Clear()



                                For iCol As Integer = 0 To hdr.Length - 1

                                    Dim column As New DataColumn()

                                    If iCol = 0 Or iCol = 1 Or iCol = 2 Or iCol = 3 Or iCol = 4 Or iCol = 5 Or iCol = 6 Or iCol = 7 Or iCol = 8 Or iCol = 9 Or iCol = 10 Or iCol = 11 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 19 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 30 Or iCol = 31 Or iCol = 32 Then

                                        sd.Columns.Add(column)
                                        objRowSD(i) = hdr(iCol)
                                        i = i + 1

                                    End If
                                Next

                                sd.Rows.Add(objRowSD)
                                GoTo jmp1
                            Else
                                Dim COUNTSD As Integer = 0
                                For iCol As Integer = 0 To hdr.Length - 1
                                    If iCol = 0 Or iCol = 1 Or iCol = 2 Or iCol = 3 Or iCol = 4 Or iCol = 5 Or iCol = 6 Or iCol = 7 Or iCol = 8 Or iCol = 9 Or iCol = 10 Or iCol = 11 Or iCol = 12 Or iCol = 13 Or iCol = 14 Or iCol = 15 Or iCol = 16 Or iCol = 17 Or iCol = 18 Or iCol = 19 Or iCol = 20 Or iCol = 21 Or iCol = 22 Or iCol = 23 Or iCol = 24 Or iCol = 25 Or iCol = 26 Or iCol = 27 Or iCol = 28 Or iCol = 29 Or iCol = 30 Or iCol = 31 Or iCol = 32 Then
                                        objRowSD(COUNTSD) = hdr(iCol)
                                        COUNTSD += 1

                                    End If
                                Next


                                sd.Rows.Add(objRowSD)
                                GoTo jmp1
                            End If
                        Else
                            GoTo jmp2

                        End If

                End Select

jmp2:
            End While

        Catch ex As Exception
            ' The exception is only logged; the DataSet returned holds no tables, since tables are
            ' attached only at end of input.
            clsLoggerDAL.getErrorMsg(ex)
        Finally
            ' Closes the reader whether the loop ended normally or by an exception.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try

        Return dsFVU
    End Function


End Class
