''' <summary>
''' Writes sample actions to the history table. Each call looks up the sample's project and batch,
''' then inserts one row using SQL for whichever of ACCESS, MSSQL or MYSQL modADO.DbType names. It
''' then updates that row's checksum by id, relying on LastID naming the row just inserted.
''' AddHistory stamps the current user and time, while AddPortableHistory takes the technician and
''' date from its caller.
''' </summary>
Module modHistory
    Sub AddHistory(ByVal sam As String, ByVal ActionType As String, ByVal act As String, Optional ByVal strBatchNo As String = "", Optional ByVal strProject As String = "")
        ' The time is taken once so the stored time and the checksum input match.
        Dim dte As Date = Now
        Dim dr As DataRow
        dr = GetDataRow("select project, batchnumber from samples where samplenumber='" &
                        SqlTxt(sam) & "';", False)
        ' A caller-supplied project or batch replaces the looked-up value only when non-empty.
        If strProject.Length = 0 Then
            strProject = dr("project").ToString
        End If
        If strBatchNo.Length = 0 Then
            strBatchNo = dr("batchnumber").ToString
        End If
        ' Access needs the datetime column bracketed and # around dates, while the other two take
        ' a quoted string. Any other DbType inserts nothing, yet the checksum update below still
        ' runs.
        If modADO.DbType = "ACCESS" Then DoSql("insert into history (project, batchnumber, samplenumber, actiontype, sampleaction, technician, [datetime]) values ('" & SqlTxt(strProject) & "', '" & SqlTxt(strBatchNo) & "', '" & SqlTxt(sam) & "', '" & SqlTxt(ActionType) & "', '" & SqlTxt(act) & "', '" & SqlTxt(CurrentUser) & "', #" & SqlDateTime(dte) & "#);", False)
        If modADO.DbType = "MSSQL" Then DoSql("insert into history (project, batchnumber, samplenumber, actiontype, sampleaction, technician, datetime) values ('" & SqlTxt(strProject) & "', '" & SqlTxt(strBatchNo) & "', '" & SqlTxt(sam) & "', '" & SqlTxt(ActionType) & "', '" & SqlTxt(act) & "', '" & SqlTxt(CurrentUser) & "', '" & SqlDateTime(dte) & "');", False)
        If modADO.DbType = "MYSQL" Then DoSql("insert into history (project, batchnumber, samplenumber, actiontype, sampleaction, technician, datetime) values ('" & SqlTxt(strProject) & "', '" & SqlTxt(strBatchNo) & "', '" & SqlTxt(sam) & "', '" & SqlTxt(ActionType) & "', '" & SqlTxt(act) & "', '" & SqlTxt(CurrentUser) & "', '" & SqlDateTime(dte) & "');", False)
        ' The checksum is the first 10 characters of DownCode(Encode(...)) over the id, the
        ' project and batch looked up in dr (not strProject or strBatchNo), the sample, action
        ' type, action, user and formatted time.
        DoSql("update history set checksum='" & GetLeft(DownCode(Encode(LastID & dr("project") & dr("BatchNumber") & sam & ActionType & act & CurrentUser & SqlDateTime(dte), 456, False)), 10) & "' where id=" & LastID & ";", False)
        dr = Nothing
    End Sub

    Sub AddPortableHistory(ByVal sam As String, ByVal ActionType As String, ByVal act As String, ByVal tech As String, ByVal dte As String)
        Dim dr As DataRow
        dr = GetDataRow("select project, batchnumber from samples where samplenumber='" & SqlTxt(sam) & "';", False)
        If modADO.DbType = "ACCESS" Then DoSql("insert into history (project, batchnumber, samplenumber, actiontype, sampleaction, technician, [datetime]) values ('" & SqlTxt(dr("project")) & "', '" & SqlTxt(dr("batchnumber")) & "', '" & SqlTxt(sam) & "', '" & SqlTxt(ActionType) & "', '" & SqlTxt(act) & "', '" & SqlTxt(tech) & "', #" & SqlDateTime(dte) & "#);", False)
        If modADO.DbType = "MSSQL" Then DoSql("insert into history (project, batchnumber, samplenumber, actiontype, sampleaction, technician, datetime) values ('" & SqlTxt(dr("project")) & "', '" & SqlTxt(dr("batchnumber")) & "', '" & SqlTxt(sam) & "', '" & SqlTxt(ActionType) & "', '" & SqlTxt(act) & "', '" & SqlTxt(tech) & "', '" & SqlDateTime(dte) & "');", False)
        If modADO.DbType = "MYSQL" Then DoSql("insert into history (project, batchnumber, samplenumber, actiontype, sampleaction, technician, datetime) values ('" & SqlTxt(dr("project")) & "', '" & SqlTxt(dr("batchnumber")) & "', '" & SqlTxt(sam) & "', '" & SqlTxt(ActionType) & "', '" & SqlTxt(act) & "', '" & SqlTxt(tech) & "', '" & SqlDateTime(dte) & "');", False)
        ' Uses the same recipe as AddHistory, with tech in place of the current user.
        DoSql("update history set checksum='" & GetLeft(DownCode(Encode(LastID & dr("project") & dr("BatchNumber") & sam & ActionType & act & tech & SqlDateTime(dte), 456, False)), 10) & "' where id=" & LastID & ";", False)
        dr = Nothing
    End Sub

End Module
