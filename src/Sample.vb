''' <summary>
''' Represents one row of the samples table plus whether a matching row exists in the locks table,
''' and moves it between the database and memory. Loading uses one query: a left outer join of
''' samples to locks on the sample number. Each resulting DataRow goes to Fill, which copies the
''' columns onto properties, placing the fifteen text, three numeric and two date user columns into
''' fixed arrays. The ID constructor and GetByID load one row, GetSamples loads many through an IN
''' list, and Save writes the properties back with one UPDATE keyed on ID. Errors in Fill, GetByID
''' and Save are shown in a message box rather than raised.
''' </summary>
Public Class Sample

    ''' <summary>
    ''' Primary key of the samples row; Save uses it as the only condition in its WHERE clause, so
    ''' it must hold the loaded ID before saving.
    ''' </summary>
    Public Property ID As Long
    ''' <summary>
    ''' Sample number; the join to locks matches on this value, and Fill compares lockinfo against
    ''' it to set Locked.
    ''' </summary>
    Public Property Number As String

    '**************************************************************************************/
    '* This is the storage location. This value is the same as the Location defined in the
    '* Location Table withing DalriTro.
    '**************************************************************************************/
    Public Property Location As String

    '**************************************************************************************/
    '* This is the sub level within the storage location.
    '* If stored in a wall rack for example Wall Rack might be the location while
    '* a specified shelf would be the SubLocation.
    '**************************************************************************************/
    Public Property SubLocation As String

    Public Property BatchNumber As String
    Public Property Type As String
    Public Property ExternalRef As String
    Public Property Mass As Double
    Public Property MassUnit As String
    Public Property Reagent As Double
    Public Property IntroDateTime As Date
    Public Property BookInOut As String
    Public Property LastBookOut As Date
    Public Property LastBookIn As Date
    Public Property Project As String
    Public Property Notes As String
    Public Property Parent As String
    Public Property Retired As Boolean
    Public Property Disposed As Boolean
    ''' <summary>
    ''' Fifteen slots, indexes 0 to 14, holding columns User01 to User15 in order; Fill and Save
    ''' both rely on this size.
    ''' </summary>
    Public Property UserFieldText As String() = New String(14) {}
    ''' <summary>
    ''' Three slots mapped in order to columns user16 to user18.
    ''' </summary>
    Public Property UserFieldNumeric As Double() = New Double(2) {}
    ''' <summary>
    ''' Two slots mapped to columns user19 and user20.
    ''' </summary>
    Public Property UserFieldDate As Date() = New Date(1) {}

    Public Property MySamples As String
    ''' <summary>
    ''' True only when the joined lockinfo text equals Number; with no locks row the left join
    ''' yields a null lockinfo, which ToString turns into an empty string.
    ''' </summary>
    Public Property Locked As Boolean = False

    ''' <summary>
    ''' Empty constructor used by GetByID and GetSamples, which fill the instance afterwards.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads the sample with this ID into the instance being built, using the same join as GetByID
    ''' so that Locked is set too.
    ''' </summary>
    Public Sub New(lngSampleID As Long)
        Dim dr As DataRow
        Dim strSql As String

        strSql = "SELECT samples.*, locks.lockinfo FROM samples LEFT OUTER JOIN locks ON samples.samplenumber = locks.lockinfo WHERE samples.id=" & lngSampleID
        dr = GetDataRow(strSql, False)

        Fill(Me, dr)
    End Sub

    ''' <summary>
    ''' Copies one DataRow onto the given object in place and also returns it, so a caller may
    ''' ignore the return value. Text columns go through ToString, so nulls become empty strings.
    ''' Mass, reagent, dates, flags and numeric user fields go through helper getters with defaults.
    ''' Any exception is shown in a message box and Nothing is returned.
    ''' </summary>
    Private Function Fill(samp As Sample, dr As DataRow) As Sample
        Try
            With samp
                .ID = dr("ID")
                .Number = dr("samplenumber").ToString
                .Location = dr("location").ToString
                .SubLocation = dr("sublocation").ToString
                .BatchNumber = dr("batchnumber").ToString
                .Type = dr("sampletype").ToString
                .ExternalRef = dr("externalref").ToString
                .Mass = GetDBDoubleValue(dr, "mass", 0)
                .MassUnit = dr("measurement").ToString
                .Reagent = GetDBDoubleValue(dr, "reagent", 0)
                .IntroDateTime = GetDBDateValue(dr, "introdatetime")
                .BookInOut = dr("bookinout").ToString
                .LastBookOut = GetDBDateValue(dr, "lastbookout")
                .LastBookIn = GetDBDateValue(dr, "lastbookin")
                .Project = dr("project").ToString
                .Notes = dr("notes").ToString
                .Parent = dr("parent").ToString
                .Retired = GetDBBooleanValue(dr, "retired", False)
                .Disposed = GetDBBooleanValue(dr, "disposed", False)
                .MySamples = dr("mysamples").ToString
                .Locked = (dr("lockinfo").ToString = .Number)
                ' Columns User01 to User15 fill array indexes 0 to 14; Save writes them back in
                ' the same order.
                .UserFieldText(0) = dr("User01").ToString
                .UserFieldText(1) = dr("User02").ToString
                .UserFieldText(2) = dr("User03").ToString
                .UserFieldText(3) = dr("User04").ToString
                .UserFieldText(4) = dr("User05").ToString
                .UserFieldText(5) = dr("User06").ToString
                .UserFieldText(6) = dr("User07").ToString
                .UserFieldText(7) = dr("User08").ToString
                .UserFieldText(8) = dr("User09").ToString
                .UserFieldText(9) = dr("User10").ToString
                .UserFieldText(10) = dr("User11").ToString
                .UserFieldText(11) = dr("User12").ToString
                .UserFieldText(12) = dr("User13").ToString
                .UserFieldText(13) = dr("User14").ToString
                .UserFieldText(14) = dr("User15").ToString
                ' The numeric user fields pass 0 as the default to the getter.
                .UserFieldNumeric(0) = GetDBDoubleValue(dr, "user16", 0)
                .UserFieldNumeric(1) = GetDBDoubleValue(dr, "user17", 0)
                .UserFieldNumeric(2) = GetDBDoubleValue(dr, "user18", 0)
                .UserFieldDate(0) = GetDBDateValue(dr, "user19")
                .UserFieldDate(1) = GetDBDateValue(dr, "user20")
            End With
            Return samp
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - Sample.Fill()")
            samp = Nothing
            Return samp
        End Try
    End Function

    ''' <summary>
    ''' Instance method that builds and returns a separate Sample rather than filling Me; the result
    ''' is Nothing when loading fails.
    ''' </summary>
    Public Function GetByID(lngSampleID As Long) As Sample
        Dim samp As Sample = New Sample
        Try
            Dim dr As DataRow
            Dim strSql As String

            strSql = "SELECT samples.*, locks.lockinfo FROM samples LEFT OUTER JOIN locks ON samples.samplenumber = locks.lockinfo WHERE samples.id=" & lngSampleID
            dr = GetDataRow(strSql, False)

            ' Fill returns the same object or Nothing, so this assignment carries a failure
            ' through to the caller.
            samp = Fill(samp, dr)
            Return samp
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - Sample.GetByID()")
            samp = Nothing
            Return samp
        End Try
    End Function

    ''' <summary>
    ''' Loads every sample whose ID is in the array with a single query; an empty array returns an
    ''' empty list without touching the database. The result follows the order of the rows the query
    ''' returns, not the array, and IDs with no row are simply absent.
    ''' </summary>
    Public Function GetSamples(alngSampleID() As Long) As List(Of Sample)
        Dim strIDs As String = ""
        If alngSampleID.Length = 0 Then Return New List(Of Sample)
        'create a comma separated list of sample IDs
        For i As Integer = 0 To alngSampleID.Length - 1
            strIDs &= alngSampleID(i) & ", "
        Next
        ' Drops the trailing comma and space: for IDs 4 and 9 the text is "4, 9, ", its trimmed
        ' length 5 minus 1 gives 4, and Substring(0, 4) yields "4, 9".
        strIDs = strIDs.Substring(0, strIDs.Trim().Length - 1)
        'get data from DB
        Dim strSql As String = "SELECT samples.*, locks.lockinfo FROM samples LEFT OUTER JOIN locks ON samples.samplenumber = locks.lockinfo WHERE samples.id IN (" & strIDs & ");"
        Dim dt As DataTable = GetDataTable(strSql)
        'create collection of Sample objects
        Dim tmpListOfSamples As List(Of Sample) = New List(Of Sample)
        For Each dr As DataRow In dt.Rows
            Dim samp As Sample = New Sample
            ' Fill works on samp in place, so its return value is not needed here.
            Fill(samp, dr)
            tmpListOfSamples.Add(samp)
        Next
        Return tmpListOfSamples
    End Function

    ''' <summary>
    ''' Rebuilds every editable column from the current properties; ID, Number, Parent,
    ''' IntroDateTime and Locked are not written. On success no Return runs, so the function yields
    ''' the Long default of 0.
    ''' </summary>
    Public Function Save() As Long
        '*********************************************************************/
        '*  Name : Save
        '*  Type : Public Function
        '*  Parameters :   N/A
        '*  Returns : Long - returns -1 on error
        '*  Description : Save the existing sample object
        '*  Notes :
        '*
        '*********************************************************************/
        Dim strCommand As String
        Try
            With Me
                ' String values are wrapped in single quotes around ConvertDBString. Mass and
                ' Reagent are formatted with the invariant culture so the decimal separator is a
                ' point whatever the user's locale. Dates pass "NULL" as the fallback text and
                ' yyyy/MM/dd as the format.
                strCommand = "UPDATE samples SET " & _
                "project='" & ConvertDBString(.Project, "") & "'," & _
                "sampletype='" & ConvertDBString(.Type, "") & "'," & _
                "externalref='" & ConvertDBString(.ExternalRef, "") & "'," & _
                "batchnumber='" & ConvertDBString(.BatchNumber, "") & "'," & _
                "mass=" & .Mass.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                "measurement='" & ConvertDBString(.MassUnit, "") & "'," & _
                "location='" & ConvertDBString(.Location, "") & "'," & _
                "sublocation='" & ConvertDBString(.SubLocation, "") & "'," & _
                "notes='" & ConvertDBString(.Notes, "") & "'," & _
                "reagent=" & .Reagent.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                "bookinout='" & ConvertDBString(.BookInOut, "") & "'," & _
                "lastbookin=" & ConvertDBDate(.LastBookIn, "NULL", "yyyy/MM/dd", True) & "," & _
                "lastbookout=" & ConvertDBDate(.LastBookOut, "NULL", "yyyy/MM/dd", True) & "," & _
                "retired=" & ConvertDBBool(.Retired) & "," & _
                "disposed=" & ConvertDBBool(.Disposed) & "," & _
                "mysamples='" & ConvertDBString(.MySamples, "") & "'," & _
                "user01='" & ConvertDBString(.UserFieldText(0), "") & "'," & _
                "user02='" & ConvertDBString(.UserFieldText(1), "") & "'," & _
                "user03='" & ConvertDBString(.UserFieldText(2), "") & "'," & _
                "user04='" & ConvertDBString(.UserFieldText(3), "") & "'," & _
                "user05='" & ConvertDBString(.UserFieldText(4), "") & "'," & _
                "user06='" & ConvertDBString(.UserFieldText(5), "") & "'," & _
                "user07='" & ConvertDBString(.UserFieldText(6), "") & "'," & _
                "user08='" & ConvertDBString(.UserFieldText(7), "") & "'," & _
                "user09='" & ConvertDBString(.UserFieldText(8), "") & "'," & _
                "user10='" & ConvertDBString(.UserFieldText(9), "") & "'," & _
                "user11='" & ConvertDBString(.UserFieldText(10), "") & "'," & _
                "user12='" & ConvertDBString(.UserFieldText(11), "") & "'," & _
                "user13='" & ConvertDBString(.UserFieldText(12), "") & "'," & _
                "user14='" & ConvertDBString(.UserFieldText(13), "") & "'," & _
                "user15='" & ConvertDBString(.UserFieldText(14), "") & "'," & _
                "user16=" & ConvertDBZero(.UserFieldNumeric(0), "0") & "," & _
                "user17=" & ConvertDBZero(.UserFieldNumeric(1), "0") & "," & _
                "user18=" & ConvertDBZero(.UserFieldNumeric(2), "0") & "," & _
                "user19=" & ConvertDBDate(.UserFieldDate(0), "NULL", "yyyy/MM/dd", True) & "," & _
                "user20=" & ConvertDBDate(.UserFieldDate(1), "NULL", "yyyy/MM/dd", True) & " " & _
                "WHERE id=" & .ID
            End With

            'update the Sample record
            DoSql(strCommand, False)
        Catch ex As Exception
            ' Failures building or running the command are shown to the user here rather than
            ' raised.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - Sample.Save()")
            Return -1
        End Try
    End Function

End Class
