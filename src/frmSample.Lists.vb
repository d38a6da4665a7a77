' Loads the sample form's lists and fields from the database: captions for the twenty user fields,
' the project, sample type and mass unit drop-downs, sub-location choices and the two link lists.
' GetDetails fills the form either from one sample or, when several IDs are selected, with a
' joined list of their sample numbers. In the single case it copies the loaded values into the
' o-prefixed fields, which keep the values as first loaded. GetSubLocations and GetLinks read
' lblLocation, txtSampleNumber and txtBatch, so those controls must be filled before either is
' called. When DbType is "ACCESS", the sub-location and link steps are skipped.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports VelvaTia.modADO
Imports VelvaTia.clsGlobalSetting

Partial Public Class frmSample
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the captions of lblUser1 to lblUser20 from the UserFields rows of the current
    ''' ProjectID. Rows whose FieldName matches no case are ignored, and a label with no row keeps
    ''' its existing text.
    ''' </summary>
    Private Sub GetUserFieldTitles()
        Dim sSql As String = "SELECT UserFields.FieldName, UserFields.FieldText, UserFields.Mandatory FROM Projects INNER JOIN UserFields ON Projects.ID = UserFields.ProjectID WHERE Projects.ID=" & ProjectID
        Dim tbUserFields As DataTable = GetDataTable(sSql)
        Dim rwField As DataRow
        Dim sField As String
        ' Mandatory fields are marked red only for a new sample or a single selected sample. With
        ' several samples selected, every label is black.
        Dim bCheck As Boolean = (bNewSample OrElse SampleID.Length = 1)

        For Each rwField In tbUserFields.Rows

            sField = rwField("FieldName").ToString

            Select Case sField
                Case "User01"
                    lblUser1.Text = CStr(rwField("FieldText"))
                    ' Convert.ToBoolean throws on a DBNull value, so each UserFields row needs a
                    ' Mandatory value.
                    lblUser1.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User02"
                    lblUser2.Text = CStr(rwField("FieldText"))
                    lblUser2.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User03"
                    lblUser3.Text = CStr(rwField("FieldText"))
                    lblUser3.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User04"
                    lblUser4.Text = CStr(rwField("FieldText"))
                    lblUser4.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User05"
                    lblUser5.Text = CStr(rwField("FieldText"))
                    lblUser5.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User06"
                    lblUser6.Text = CStr(rwField("FieldText"))
                    lblUser6.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User07"
                    lblUser7.Text = CStr(rwField("FieldText"))
                    lblUser7.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User08"
                    lblUser8.Text = CStr(rwField("FieldText"))
                    lblUser8.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User09"
                    lblUser9.Text = CStr(rwField("FieldText"))
                    lblUser9.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User10"
                    lblUser10.Text = CStr(rwField("FieldText"))
                    lblUser10.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User11"
                    lblUser11.Text = CStr(rwField("FieldText"))
                    lblUser11.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User12"
                    lblUser12.Text = CStr(rwField("FieldText"))
                    lblUser12.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User13"
                    lblUser13.Text = CStr(rwField("FieldText"))
                    lblUser13.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User14"
                    lblUser14.Text = CStr(rwField("FieldText"))
                    lblUser14.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User15"
                    lblUser15.Text = CStr(rwField("FieldText"))
                    lblUser15.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User16"
                    lblUser16.Text = CStr(rwField("FieldText"))
                    lblUser16.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User17"
                    lblUser17.Text = CStr(rwField("FieldText"))
                    lblUser17.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User18"
                    lblUser18.Text = CStr(rwField("FieldText"))
                    lblUser18.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User19"
                    lblUser19.Text = CStr(rwField("FieldText"))
                    lblUser19.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
                Case "User20"
                    lblUser20.Text = CStr(rwField("FieldText"))
                    lblUser20.ForeColor = If(bCheck AndAlso Convert.ToBoolean(rwField("mandatory")) = True, Color.Red, Color.Black)
            End Select

        Next

        ' Lets the form process pending messages, such as repainting the new captions, before the
        ' caller continues.
        Application.DoEvents()
        rwField = Nothing
        tbUserFields = Nothing
    End Sub
    ''' <summary>
    ''' Fills the form from the rows whose IDs are in SampleID and ends with Changed cleared. With
    ''' more than one ID, only the sample number box is filled. With one ID, every field is loaded
    ''' and the originals are saved.
    ''' </summary>
    Private Sub GetDetails()
        Dim rwSamples As DataRow
        Dim rwUsers As DataRow
        Dim tbSamples As DataTable
        Dim sSamples As String
        Dim e As Exception
        Dim i As Integer

        If SampleID.Length > 1 Then
            sSamples = ""
            For i = 0 To SampleID.Length - 1
                sSamples &= SampleID(i) & ", "
            Next
            ' Drops the trailing separator. For SampleID {4, 7}, the loop builds "4, 7, " (length
            ' 6); Trim gives length 5, and Substring(0, 4) yields "4, 7".
            sSamples = sSamples.Substring(0, sSamples.Trim.Length - 1)
            tbSamples = GetDataTable("select * from samples where id IN (" & sSamples & ");")
            sSamples = ""
            For Each rwSamples In tbSamples.Rows
                sSamples &= rwSamples("samplenumber").ToString & ", "
            Next
            ' Trimmed the same way. The sample numbers appear in the order the query returns the
            ' rows, which need not match the order of SampleID.
            sSamples = sSamples.Substring(0, sSamples.Trim.Length - 1)
            txtSampleNumber.Text = sSamples
            ' Sub-location controls are disabled in multi-sample mode, except when DbType is
            ' "ACCESS".
            If DbType <> "ACCESS" Then
                lblSubLocations.Enabled = False
                cboSubLocation.Enabled = False
            End If
            ' Cleared after all controls are filled, so the form starts out as unchanged.
            Changed = False
        Else
            ' Single-sample path: only SampleID(0) is read, so the array must hold at least one
            ' element.
            rwSamples = GetDataRow("select * from samples where id=" & SampleID(0) & ";", False)
            'http://www.codeproject.com/Questions/623902/Query-binding-to-combo-box

            txtSampleNumber.Text = rwSamples("SampleNumber").ToString
            cboProjects.Text = rwSamples("Project").ToString
            cboSampleTypes.Text = rwSamples("sampletype").ToString
            txtExternal.Text = "" & rwSamples("externalref").ToString
            txtBatch.Text = rwSamples("BatchNumber").ToString
            txtMass.Text = rwSamples("mass").ToString
            cboMeasure.Text = rwSamples("Measurement").ToString
            txtReAgent.Text = rwSamples("Reagent").ToString
            lblLocation.Text = rwSamples("Location").ToString
            txtNotes.Text = rwSamples("Notes").ToString

            ' User01 to User10 use combo boxes and User11 to User18 use text boxes. User19 and
            ' User20 are dates, read by the separate query below.
            cboUser01.Text = rwSamples("User01").ToString
            cboUser02.Text = rwSamples("User02").ToString
            cboUser03.Text = rwSamples("User03").ToString
            cboUser04.Text = rwSamples("User04").ToString
            cboUser05.Text = rwSamples("User05").ToString
            cboUser06.Text = rwSamples("User06").ToString
            cboUser07.Text = rwSamples("User07").ToString
            cboUser08.Text = rwSamples("User08").ToString
            cboUser09.Text = rwSamples("User09").ToString
            cboUser10.Text = rwSamples("User10").ToString
            txtUser11.Text = rwSamples("User11").ToString
            txtUser12.Text = rwSamples("User12").ToString
            txtUser13.Text = rwSamples("User13").ToString
            txtUser14.Text = rwSamples("User14").ToString
            txtUser15.Text = rwSamples("User15").ToString
            txtUser16.Text = rwSamples("User16").ToString
            txtUser17.Text = rwSamples("User17").ToString
            txtUser18.Text = rwSamples("User18").ToString

            ' GetSubLocations must run after lblLocation and txtSampleNumber are set, because it
            ' builds its list from them. Passing False suppresses the no-free-sub-locations
            ' message while loading.
            If DbType <> "ACCESS" Then
                GetSubLocations(False)
                Try
                    ' If this assignment throws, the exception is caught, kept in e and not
                    ' reported, so loading goes on.
                    cboSubLocation.SelectedItem = rwSamples("SubLocation")
                Catch ex As Exception
                    e = ex
                End Try
            End If
            rwSamples = Nothing
            ' The sponsor is looked up by the project title now shown in cboProjects, not by a
            ' project ID.
            lblSponsor.Text = GetField("select sponsorname, projecttitle from projects where projecttitle='" & SqlTxt(cboProjects.Text) & "';", "SponsorName", "str", False)
            ' A NULL date leaves the picker unchecked and stores an empty original. Otherwise the
            ' picker's Value is set from the stored text, and the original keeps GetLeft of that
            ' text with a length of 10.
            rwUsers = GetDataRow("select user19, user20 from samples where id=" & SampleID(0) & ";", False)
            If IsDBNull(rwUsers("user19")) Then
                dpkUser19.Checked = False
                oUser19 = ""
            Else
                dpkUser19.Value = rwUsers("user19").ToString
                oUser19 = GetLeft(rwUsers("user19").ToString, 10)
            End If
            If IsDBNull(rwUsers("user20")) Then
                dpkUser20.Checked = False
                oUser20 = ""
            Else
                dpkUser20.Value = rwUsers("user20").ToString
                oUser20 = GetLeft(rwUsers("user20").ToString, 10)
            End If
            rwUsers = Nothing
            ' Snapshot of the loaded values, taken after every control is filled, including the
            ' sub-location selection above.
            oProjectName = cboProjects.Text
            oSampleType = cboSampleTypes.Text
            oExternalRef = txtExternal.Text
            oBatchNumber = txtBatch.Text
            ' Val keeps only a leading number and returns 0 for text without one. For example,
            ' "12.5g" gives 12.5 and "" gives 0; oReagent is derived the same way.
            oMass = Val(txtMass.Text)
            oMeasurement = cboMeasure.Text
            oReagent = Val(txtReAgent.Text)
            oLocation = lblLocation.Text
            oSubLocation = cboSubLocation.Text
            oUser1 = cboUser01.Text
            oUser2 = cboUser02.Text
            oUser3 = cboUser03.Text
            oUser4 = cboUser04.Text
            oUser5 = cboUser05.Text
            oUser6 = cboUser06.Text
            oUser7 = cboUser07.Text
            oUser8 = cboUser08.Text
            oUser9 = cboUser09.Text
            oUser10 = cboUser10.Text
            oUser11 = txtUser11.Text
            oUser12 = txtUser12.Text
            oUser13 = txtUser13.Text
            oUser14 = txtUser14.Text
            oUser15 = txtUser15.Text
            oUser16 = txtUser16.Text
            oUser17 = txtUser17.Text
            oUser18 = txtUser18.Text
            If DbType <> "ACCESS" Then
                ' Needs txtSampleNumber and txtBatch to be filled already, since the links are
                ' looked up by their text.
                GetLinks()
            End If

            Changed = False

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both link lists for the current sample number and batch number, each sorted by
    ''' link. A count query runs first, and the rows are fetched only when it reports more than
    ''' zero. Both lists are cleared first, so a sample with no links shows empty lists.
    ''' </summary>
    Private Sub GetLinks()
        Dim tbLinks As DataTable
        Dim rwLinks As DataRow

        lstSampleLinks.Items.Clear()
        lstBatchLinks.Items.Clear()

        If AreThereRecords("select id from samplelinks where samplenumber='" & SqlTxt(txtSampleNumber.Text) & "';") > 0 Then
            tbLinks = GetDataTable("select link from samplelinks where samplenumber='" & SqlTxt(txtSampleNumber.Text) & "' order by link;")
            For Each rwLinks In tbLinks.Rows
                lstSampleLinks.Items.Add(rwLinks("link").ToString)
            Next
        End If

        If AreThereRecords("select id from batchlinks where batchnumber='" & SqlTxt(txtBatch.Text) & "';") > 0 Then
            tbLinks = GetDataTable("select link from batchlinks where batchnumber='" & SqlTxt(txtBatch.Text) & "' order by link;")
            For Each rwLinks In tbLinks.Rows
                lstBatchLinks.Items.Add(rwLinks("link").ToString)
            Next
        End If

        tbLinks = Nothing
    End Sub
    ''' <summary>
    ''' Lists only the projects assigned to CurrentUser in ProjectUsers, matched to Projects by
    ''' title. The combo is bound with ID as the value and the title as the display.
    ''' </summary>
    Private Sub GetProjects()
        Dim rwMain As DataRow
        Dim tbMain As DataTable
        Dim sSql As String

        cboProjects.Items.Clear()

        sSql = "SELECT Projects.ID, ProjectUsers.Project FROM Projects INNER JOIN ProjectUsers ON Projects.ProjectTitle = ProjectUsers.Project WHERE UserName='" & SqlTxt(CurrentUser) & "' ORDER BY Project;"
        tbMain = GetDataTable(sSql)

        cboProjects.DataSource = tbMain
        cboProjects.ValueMember = "ID"
        cboProjects.DisplayMember = "Project"
        ' Starts with no project selected, so nothing is chosen until the user picks one or
        ' GetDetails sets the text.
        cboProjects.SelectedIndex = -1

        rwMain = Nothing
        tbMain = Nothing
    End Sub
    ''' <summary>
    ''' Adds the sample types as plain items in name order, rather than binding them, and starts
    ''' with none selected.
    ''' </summary>
    Private Sub GetSampleTypes()
        Dim rwMain As DataRow
        Dim tbMain As DataTable

        cboSampleTypes.Items.Clear()

        tbMain = GetDataTable("select * from sampletypes order by sampletype;")

        For Each rwMain In tbMain.Rows
            cboSampleTypes.Items.Add(rwMain("sampletype"))
        Next

        cboSampleTypes.SelectedIndex = -1

        rwMain = Nothing
        tbMain = Nothing
    End Sub
    ''' <summary>
    ''' Binds the mass units, with Unit as both value and display text, and starts with none
    ''' selected.
    ''' </summary>
    Private Sub GetMeasurements()
        Dim tbMain As DataTable

        tbMain = GetDataTable("SELECT * FROM MassUnits")

        cboMeasure.DataSource = tbMain
        cboMeasure.ValueMember = "Unit"
        cboMeasure.DisplayMember = "Unit"

        cboMeasure.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Fills cboSubLocation with the sub-locations of the location in lblLocation that are empty or
    ''' hold the sample in txtSampleNumber. For a new sample in a location whose locationtype is 7,
    ''' it also preselects the next free slot. ReportErr decides whether a full location triggers a
    ''' message box.
    ''' </summary>
    Private Sub GetSubLocations(ReportErr As Boolean)
        Dim tbSubs As DataTable
        Dim rwSub As DataRow
        Dim lSubLocation As Long

        cboSubLocation.Items.Clear()
        ' The blank first entry lets the user choose no sub-location.
        cboSubLocation.Items.Add("")

        If AreThereRecords("select id from sublocations where location='" & SqlTxt(lblLocation.Text) & "';") > 0 Then

            tbSubs = GetDataTable("select xy, samplenumber from sublocations where location='" & SqlTxt(lblLocation.Text) & "' order by id;")

            For Each rwSub In tbSubs.Rows
                ' A slot is listed when its samplenumber is empty or equals this sample's number,
                ' so slots taken by other samples are left out. Or evaluates both sides, which is
                ' harmless here.
                If rwSub("samplenumber").ToString = "" Or rwSub("samplenumber").ToString = txtSampleNumber.Text Then
                    cboSubLocation.Items.Add(rwSub("xy"))
                End If
            Next

            tbSubs = Nothing
        End If

        ' The auto-selection and free-slot check below apply only when GetField returns 7 as the
        ' locationtype.
        If GetField("select locationtype from locations where longlocation='" & SqlTxt(lblLocation.Text) & "';", "locationtype", "int", False) = 7 Then
            If bNewSample Then
                lSubLocation = getNextFreeSubLocation(lblLocation.Text)
                ' A return of 0 from getNextFreeSubLocation leaves the selection unchanged; any
                ' other value is an ID whose xy text is selected.
                If Not lSubLocation = 0 Then
                    cboSubLocation.SelectedItem = GetField("select xy from sublocations where id=" & lSubLocation & ";", "xy", "str", False)
                End If
                ' The warning shows only when no free slots remain and the caller passed ReportErr
                ' as True; GetDetails passes False.
                If GetFreeSubLocations(lblLocation.Text) = 0 Then
                    If ReportErr Then
                        MsgBox("there are no free sub locations in this location!", vbOKOnly, "No free sub locations!")
                    End If
                End If
            End If
        End If

    End Sub

End Class
