''' <summary>
''' Checks each line of one audit against the live tables and stores a status text on that line.
''' VerifyAudit reads the audit's auditdata rows, tests sample, location and duplicates through a
''' chain of lookups, and passes each verdict to UpdateAudit. A row with an empty location falls
''' through every branch and gets no status. Repeated sample numbers within the audit are judged as
''' a group sharing one status.
''' </summary>
Module modAudit
    Public Sub VerifyAudit(ByVal aid As Long)
        Dim c As DataTable
        Dim r As DataRow
        c = GetDataTable("select * from auditdata where auditid=" & aid & ";")
        For Each r In c.Rows
            ' verify remote location - does sample number exist
            If AreThereRecords("select id from samples where samplenumber='" & SqlTxt(r("SampleNumber").ToString) & "';") = 0 Then
                UpdateAudit(r("ID"), "Sample does not exist")
            ElseIf "" & r("Location") <> "" Then
                ' does location exist
                If AreThereRecords("select id from locations where longlocation='" & SqlTxt(r("location").ToString) & "';") = 0 Then
                    UpdateAudit(r("ID"), "Location does not exist")
                ElseIf r("Location") = "Dalritro / Disposed" Then
                    UpdateAudit(r("ID"), "Sample in disposed location!")
                Else
                    ' is this location unique
                    If AreThereRecords("select id from auditdata where samplenumber='" & SqlTxt(r("samplenumber").ToString) & "' and auditid=" & aid & ";") = 1 Then
                        ' compare to server location for record
                        If GetField("select location from samples where samplenumber='" & SqlTxt(r("Samplenumber").ToString) & "';", "location", "str", False) = r("location") Then
                            ' all ok
                            UpdateAudit(r("id"), "OK")
                        Else
                            UpdateAudit(r("id"), "Not in expected location")
                        End If
                    ElseIf AreThereRecords("select id from auditdata where samplenumber='" & SqlTxt(r("samplenumber").ToString) & "' and auditid=" & aid & ";") > 1 Then
                        ' if more than one how many?
                        ' can only deal with those of the same location
                        Dim c4 As DataTable
                        c4 = GetDataTable("select id, location from auditdata where samplenumber='" & SqlTxt(r("SampleNumber").ToString) & "' and auditid=" & aid & ";")
                        Dim stat As String = ""
                        Dim r4 As DataRow
                        For Each r4 In c4.Rows
                            ' Prefixing an empty string makes a null location compare as empty;
                            ' one differing location marks the whole group, e.g. two rows at one
                            ' place and one elsewhere all get the conflict text.
                            If "" & r4("Location") <> "" & r("Location") Then
                                stat = "Conflict in portable data"
                            End If
                        Next
                        If stat = "" Then
                            If GetField("select location from samples where samplenumber='" & SqlTxt(r("Samplenumber").ToString) & "';", "location", "str", False) <> r("location") Then
                                stat = "Not in expected location"
                            Else
                                stat = "OK"
                            End If
                        End If
                        ' The group is rewritten each time the outer loop reaches another of its
                        ' members, with the same status each time.
                        For Each r4 In c4.Rows
                            UpdateAudit(r4("ID"), stat)
                        Next
                        r4 = Nothing
                        c4 = Nothing
                    End If
                End If
            End If
            r = Nothing
            c = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Only the ACCESS form brackets the column name; any DbType other than the three listed writes
    ''' nothing.
    ''' </summary>
    Private Sub UpdateAudit(ByVal id As Long, ByVal str As String)
        If DbType = "ACCESS" Then
            DoSql("update auditdata set [exception]='" & SqlTxt(str) & "' where id=" & id & ";", False)
        End If
        If DbType = "MSSQL" Then
            DoSql("update auditdata set exception='" & SqlTxt(str) & "' where id=" & id & ";", False)
        End If
        If DbType = "MYSQL" Then
            DoSql("update auditdata set exception='" & SqlTxt(str) & "' where id=" & id & ";", False)
        End If
    End Sub
End Module
