''' <summary>
''' Builds prefix lookup tables from cty.dat in strPath and uses them to resolve the call in
''' thw_call to a code and a name. read_cty_dat_sub must run first. It fills lists of exact-match
''' prefixes and lists of prefixes grouped by length 1 to 6, each paired with its entity at the same
''' index, plus four parallel lists read from ctydat2thwcode.mas. get_THW_code_and_qth_sub tries an
''' exact match on thw_call; otherwise it reduces the call to a prefix candidate and searches
''' longest prefix first, then renames a few entities and maps the result through the mas lists into
''' get_code, get_qth and entity_name. Every stage that fails shows a tagged message and calls
''' Application.Exit.
''' </summary>
Module cty_dat
    ''' <summary>
    ''' Holds all of cty.dat as one string with its lines joined and nothing between them, so
    ''' records are separated only by ";".
    ''' </summary>
    Dim cty_dat_tmp As String
    ''' <summary>
    ''' The 500-element size sets no limit, because read_cty_dat_sub replaces the array with the
    ''' split result.
    ''' </summary>
    Dim cty_dat_tmp_ary(500) As String

    Public Sub read_cty_dat_sub()
        Try
            ' Both file names are built by plain concatenation, so strPath must already end with a
            ' path separator.
            fileName10 = strPath & "cty.dat"

            Dim sr10 As New System.IO.StreamReader(fileName10, System.Text.Encoding.Default)
            cty_dat_tmp = ""

            ' Peek returns -1 at end of stream. ReadLine already drops the line break, so the
            ' Replace finds nothing and lines are simply appended; a record or its prefix list may
            ' therefore run across several lines.
            Do While sr10.Peek <> -1
                tmp = sr10.ReadLine()
                cty_dat_tmp = cty_dat_tmp + Replace(tmp, vbCrLf, "")
            Loop

            sr10.Close()
            FileClose(fileNo11)

        Catch ex As Exception
            ' Each stage has its own Try with a numbered tag in the message. Application.Exit only
            ' asks the application to close and then returns, so later stages still run on
            ' whatever was loaded.
            MessageBox.Show("read_cty_dat_sub_1" & vbCrLf & ex.Message)
            Application.Exit()
        End Try

        Try
            Dim mySplitString As String
            Dim delimiterSring(0) As String

            delimiterSring(0) = ";"

            mySplitString = cty_dat_tmp

            ' StringSplitOptions.None keeps empty pieces, including the piece after the final ";".
            Dim strs = mySplitString.Split(delimiterSring, StringSplitOptions.None)

            cty_dat_tmp_ary = strs
        Catch ex As Exception
            MessageBox.Show("read_cty_dat_sub_2" & vbCrLf & ex.Message)
            Application.Exit()
        End Try

        Try
            'Aufspaltung von cty.dat in verschiedene Teile

            fp = 0
            ffp5 = 0
            ' Stops one piece short of the end, so the text after the final ";" is never parsed as
            ' a record.
            For i = 0 To cty_dat_tmp_ary.GetUpperBound(0) - 1
                Dim mySplitString1 As String
                Dim delimiterSring1(0) As String

                delimiterSring1(0) = ":"

                mySplitString1 = cty_dat_tmp_ary(i)

                ' A record needs at least nine ":" fields; with fewer, strs1(8) throws and the
                ' Catch ends the parse of all later records.
                Dim strs1 = mySplitString1.Split(delimiterSring1, StringSplitOptions.None)

                ' Field 0 is the name, field 7 trimmed is the entity stored with each prefix, and
                ' field 8 is the comma-separated prefix list.
                entity_name = strs1(0)
                entity = strs1(7)
                entity = Trim(strs1(7))

                Dim mySplitString2 As String
                Dim delimiterSring2(0) As String

                delimiterSring2(0) = ","

                mySplitString2 = strs1(8)

                Dim strs2 = mySplitString2.Split(delimiterSring2, StringSplitOptions.None)

                For k = strs2.GetLowerBound(0) To strs2.GetUpperBound(0)

                    buf = Trim(strs2(k))

                    ' Each prefix is cut before whichever of "(" or "[" comes first. For example,
                    ' "K1(5)[8]" has fp1=3 and fp2=6, so only "K1" is kept, and "VE1[9]" becomes
                    ' "VE1".
                    fp1 = InStr(buf, "(")
                    fp2 = InStr(buf, "[")

                    If fp1 > 0 And fp2 = 0 Then
                        buf = Left(buf, fp1 - 1)
                    End If

                    If fp1 > 0 And fp2 > 0 Then
                        If fp1 < fp2 Then
                            buf = Left(buf, fp1 - 1)
                        End If
                    End If

                    If fp1 = 0 And fp2 > 0 Then
                        buf = Left(buf, fp2 - 1)
                    End If

                    If fp1 > 0 And fp2 > 0 Then
                        If fp1 > fp2 Then
                            buf = Left(buf, fp2 - 1)
                        End If
                    End If


                    ' An "=" marks an exact-match entry. Every "=" is removed, and the rest goes
                    ' to the unique lists, which are compared with the whole call rather than its
                    ' start.
                    If InStr(buf, "=") > 0 Then
                        buf = Replace(buf, "=", "")

                        'Unique_callsign
                        ary_prefix_Unique_callsign.Add(buf)
                        ary_entity_Unique_callsign.Add(entity)

                        'Achtung in entity_ bzw. in thwuebersicht.mas fehlt entity = "*Z6"(VERY Unique callsign)

                        entity_ = entity

                        ' The unique lists keep the raw entity value; get_THW_code_and_qth_sub
                        ' applies the same renaming, plus two more cases, when it resolves a
                        ' match.
                        Select Case entity
                            Case "*4U1V"
                                entity_ = "OE"
                            Case "*JW/b"
                                entity_ = "JW"
                            Case "*GM/s"
                                entity_ = "GM"
                            Case "*IG9"
                                entity_ = "I"
                            Case "*IT9"
                                entity_ = "I"
                            Case "*TA1"
                                entity_ = "TA"
                            Case "*Z6"
                                entity_ = ""
                        End Select

                    Else
                        'Prefix sorted
                        len_fp = Len(buf)

                        ' A prefix of length 0 or longer than 6 matches no Case and is dropped,
                        ' such as the empty piece after a trailing comma. Each pair of lists grows
                        ' together, so a prefix and its entity share an index. Nothing here clears
                        ' the lists, so a second run appends duplicates and IndexOf still returns
                        ' the first.
                        Select Case len_fp
                            Case 1
                                ary_prefix_Len1.Add(buf)
                                ary_entity_Len1.Add(entity)
                            Case 2
                                ary_prefix_Len2.Add(buf)
                                ary_entity_Len2.Add(entity)
                            Case 3
                                ary_prefix_Len3.Add(buf)
                                ary_entity_Len3.Add(entity)
                            Case 4
                                ary_prefix_Len4.Add(buf)
                                ary_entity_Len4.Add(entity)
                            Case 5
                                ary_prefix_Len5.Add(buf)
                                ary_entity_Len5.Add(entity)
                            Case 6
                                ary_prefix_Len6.Add(buf)
                                ary_entity_Len6.Add(entity)
                        End Select
                    End If

                Next k
                fp = fp + 1
            Next i

        Catch ex As Exception
            MessageBox.Show("read_cty_dat_sub_3" & vbCrLf & ex.Message)
            Application.Exit()
        End Try

        Try
            fileName11 = strPath & "ctydat2thwcode.mas"
            Dim sr11 As New System.IO.StreamReader(fileName11, System.Text.Encoding.Default)
            fp2 = 0

            Do While sr11.Peek <> -1
                tmp = sr11.ReadLine()
                If Trim(tmp) = "" Then Continue Do

                Dim mySplitString As String
                Dim delimiterSring(0) As String

                delimiterSring(0) = ","

                mySplitString = tmp

                Dim strs = mySplitString.Split(delimiterSring, StringSplitOptions.None)


                ' Each non-blank line needs at least 4 comma fields, or it throws and the rest of the file
                ' is skipped. The four lists stay index-aligned, so index2 reads one line's data
                ' from all of them.
                buf1 = Trim(strs(0))
                buf2 = Trim(strs(1))
                buf3 = Trim(strs(2))
                buf4 = Trim(strs(3))

                ary_entity_mas.Add(buf1)
                ary_thw_code_mas.Add(buf2)
                ary_dxcc_nr_mas.Add(buf3)
                ary_entity_name_mas.Add(buf4)

            Loop
            sr11.Close()

        Catch ex As Exception
            MessageBox.Show("read_cty_dat_sub_4" & vbCrLf & ex.Message)
            Application.Exit()
        End Try

    End Sub

    Public Sub get_THW_code_and_qth_sub()

        Try
            ' thw_call itself is trimmed, and the uppercased copy in buf is what all matching
            ' below uses.
            thw_call = Trim(thw_call)
            buf = UCase(thw_call)
            iFind = 0
            get_code_flag = 0

            ary_entity_Unique_callsign_find_flag = 0
            ' Compares the whole uppercased call exactly and case-sensitively with the "="
            ' entries. A hit skips suffix handling and the prefix search, and index3 keeps its
            ' position.
            index1 = ary_prefix_Unique_callsign.IndexOf(buf)


            If index1 >= 0 Then
                entity = ary_entity_Unique_callsign(index1)
                iFind = 1

                ary_entity_Unique_callsign_find_flag = 1
                index3 = index1
            End If

        Catch ex As Exception
            MessageBox.Show("get_THW_code_and_qth_sub_1" & vbCrLf & ex.Message)
            Application.Exit()
        End Try


        If iFind = 0 Then

            Try
                ' Each suffix is removed only as a whole "/" part, so "JA1ABC/PJ4" keeps "PJ4"
                ' and "W1AW/MM" does not leave "W1AWM"; the "/" added at the end is cut again.
                buf = buf & "/"
                buf = Replace(buf, "/P/", "/")
                buf = Replace(buf, "/QRP/", "/")
                buf = Replace(buf, "/MM/", "/")
                buf = Replace(buf, "/AM/", "/")
                buf = Replace(buf, "/M/", "/")
                ' Bare digit parts 0 to 9 are dropped too, so "W1AW/4" becomes "W1AW" and is
                ' searched as a plain call.
                For i = 0 To 9
                    buf = Replace(buf, "/" + i.ToString + "/", "/")
                Next
                ' Removes the "/" appended above; for an empty call, buf was just "/" and becomes
                ' empty again.
                buf = Left(buf, Len(buf) - 1)

                ' When a "/" remains, the shorter of the first two parts becomes the prefix
                ' candidate, or the left part on a tie. "K1ABC/PJ4" and "PJ4/K1ABC" both give
                ' "PJ4", while "AB/CD" keeps "AB"; any third part is ignored.
                If InStr(buf, "/") > 0 Then
                    Dim mySplitString As String
                    Dim delimiterSring(0) As String

                    delimiterSring(0) = "/"

                    mySplitString = buf
                    Dim strs = mySplitString.Split(delimiterSring, StringSplitOptions.None)

                    buf_left = strs(0)
                    buf_right = strs(1)
                    len_left = Len(strs(0))
                    len_right = Len(strs(1))

                    If len_left < len_right Then
                        buf = buf_left
                    Else
                        If len_left = len_right Then
                            buf = buf_left
                        Else
                            buf = buf_right
                        End If
                    End If

                End If


            Catch ex As Exception
                MessageBox.Show("get_THW_code_and_qth_sub_2" & vbCrLf & ex.Message)
                Application.Exit()
            End Try

            Try

                ' The longest match wins. Starting at the full length of buf, each shorter left
                ' part is looked up only in the list for its own length, and the first hit ends
                ' the loop. For "DL1ABC" this tries "DL1ABC" in the length-6 list, then "DL1AB" in
                ' the length-5 list, and so on down to "D". Lengths above 6 match no Case, so a
                ' 9-character call first searches at 6.
                fp = Len(buf)

                'alle 6 Array-Variablen werden ausgewertet
                For i = fp To 1 Step -1
                    fp1 = i
                    search_callsign = Left(buf, fp1)

                    Select Case fp1
                        Case 6
                            index1 = ary_prefix_Len6.IndexOf(search_callsign)
                            If index1 >= 0 Then
                                entity = ary_entity_Len6(index1)
                                Exit For
                            End If
                        Case 5
                            index1 = ary_prefix_Len5.IndexOf(search_callsign)
                            If index1 >= 0 Then
                                entity = ary_entity_Len5(index1)
                                Exit For
                            End If
                        Case 4
                            index1 = ary_prefix_Len4.IndexOf(search_callsign)
                            If index1 >= 0 Then
                                entity = ary_entity_Len4(index1)
                                Exit For
                            End If
                        Case 3
                            index1 = ary_prefix_Len3.IndexOf(search_callsign)
                            If index1 >= 0 Then
                                entity = ary_entity_Len3(index1)
                                Exit For
                            End If
                        Case 2
                            index1 = ary_prefix_Len2.IndexOf(search_callsign)
                            If index1 >= 0 Then
                                entity = ary_entity_Len2(index1)
                                Exit For
                            End If
                        Case 1
                            index1 = ary_prefix_Len1.IndexOf(search_callsign)
                            If index1 >= 0 Then
                                entity = ary_entity_Len1(index1)
                                Exit For
                            End If
                    End Select
                Next

            Catch ex As Exception
                MessageBox.Show("get_THW_code_and_qth_sub_3" & vbCrLf & ex.Message)
                Application.Exit()
            End Try

        End If

        Try
            ' index1 is -1 when neither lookup matched, including an empty buf where the loop
            ' never runs; get_code_flag is 0 then, and also when the entity is not in
            ' ctydat2thwcode.mas. get_code and get_qth then keep their previous values, so callers
            ' must check get_code_flag.
            If index1 >= 0 Then
                get_code_flag = 1

                ' Renames some raw entity values before the mas lookup. "JD/o" and "JD/m" become
                ' "JD1/o" and "JD1/m", and "*Z6" becomes empty, so it resolves only if
                ' ctydat2thwcode.mas has a line whose first field is empty.
                Select Case entity
                    Case "*4U1V"
                        entity = "OE"
                    Case "*JW/b"
                        entity = "JW"
                    Case "*GM/s"
                        entity = "GM"
                    Case "*IG9"
                        entity = "I"
                    Case "*IT9"
                        entity = "I"
                    Case "*TA1"
                        entity = "TA"
                    Case "*Z6"
                        entity = ""
                    Case "JD/o"
                        entity = "JD1/o"
                    Case "JD/m"
                        entity = "JD1/m"
                End Select

                ' Matches the entity exactly against the first mas column, and the first matching
                ' line wins.
                index2 = ary_entity_mas.IndexOf(entity)
                If index2 >= 0 Then
                    ' get_qth and entity_name both come from the fourth mas field; the third
                    ' field, in ary_dxcc_nr_mas, is not read here.
                    get_code = ary_thw_code_mas(index2)
                    entity_name = ary_entity_name_mas(index2)
                    get_qth = ary_entity_name_mas(index2)
                Else
                    get_code_flag = 0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("get_THW_code_and_qth_sub_4" & vbCrLf & ex.Message)
            Application.Exit()
        End Try
    End Sub

End Module
