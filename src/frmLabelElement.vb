' Edits one label element row, found by its tag, in a dialog. On load the font and data-field
' lists are filled and the combos get defaults. GetElement then loads the row and sets the
' controls by element type. The element takes its content from either fixed text or a data field,
' and the two radio buttons keep only one of them active. OK checks that exactly one source is
' set, tests the font for text elements, and writes the row back by tag. ElementTag and LabelName
' must be set before the form loads.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Public Class frmLabelElement
    Public ElementTag As String
    Public TextFont As String
    Public TextSize As String
    Public FixedData As String
    Public DataField As String
    Public LabelName As String
    Private ElemementType As String

    ''' <summary>
    ''' The lists are filled first because GetElement selects stored values from them. The index-0
    ''' defaults are set before GetElement so that it can overwrite them.
    ''' </summary>
    Private Sub frmLabelElement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetFonts()
        GetDataFields()
        cboSize.SelectedIndex = 0
        cboHeight.SelectedIndex = 0
        cboXDim.SelectedIndex = 0
        GetElement()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a single-quoted SQL literal; for example,
    ''' O'Brien becomes O''Brien.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Sample labels get a bound list: value colname, display Caption. Any other label type gets
    ''' three plain string items. This is why GetElement and cmdOK read SelectedValue for Sample
    ''' labels but use SelectedItem or Text otherwise.
    ''' </summary>
    Private Sub GetDataFields()
        Dim ltype As String = GetField("select labeltype from labels where labelname='" & SqlText(LabelName) & "';", "labeltype", "str", False)
        If ltype = "Sample" Then
            ' The id=0 query gives dtDefault its two-column schema. ImportRow then appends copies
            ' of the other rows to it.
            Dim dtDefault As DataTable = GetDataTable("select colname, colcaption AS Caption from defaultcolumns where id=0;")
            Dim dtUser As DataTable = GetDataTable("select colname, colcaption AS Caption from defaultcolumns where colname not like 'User%' order by colorder;")
            cboDataField.Items.Clear()
            For Each r As DataRow In dtUser.Rows
                If Not r.Item("colname").ToString.StartsWith("User") Then dtDefault.ImportRow(r)
            Next
            Dim strSQL As String = "SELECT colname, colcaption AS Caption, projecttitle FROM columns INNER JOIN projects ON columns.projectid = projects.ID WHERE colname LIKE 'User%' order by colorder;"
            Dim dtCustom As DataTable = GetDataTable(strSQL)
            ' Only User columns whose caption has been renamed are offered, so a caption still
            ' starting "User Field" is skipped.
            For Each r As DataRow In dtCustom.Rows
                Dim cap As String = r.Item("Caption").ToString
                If r.Item("colname").ToString.ToLower.StartsWith("user") And Not cap.ToLower.StartsWith("user field") Then
                    Dim proj As String = " (" & r.Item("projecttitle").ToString & ")"
                    ' The caption is changed before ImportRow so the copy carries the project
                    ' suffix; for example, Batch becomes "Batch (Trial)".
                    r.Item("Caption") &= proj
                    dtDefault.ImportRow(r)
                End If
            Next
            cboDataField.DataSource = dtDefault
            cboDataField.ValueMember = "colname"
            cboDataField.DisplayMember = "Caption"
            dtCustom = Nothing
        Else
            cboDataField.Items.Add("LocationID")
            cboDataField.Items.Add("Location")
            cboDataField.Items.Add("LongLocation")
        End If
    End Sub

    ''' <summary>
    ''' Builds a 12-point regular font from each installed family and lists only the names that
    ''' don't throw. Each test font is disposed at once, and no font is left selected.
    ''' </summary>
    Private Sub GetFonts()
        Dim NewFont As System.Drawing.Font
        For Each oneFamily As FontFamily In FontFamily.Families
            Try
                NewFont = New Font(oneFamily.Name, 12, FontStyle.Regular)
                NewFont.Dispose()
                cboFont.Items.Add(oneFamily.Name)
            Catch ex As Exception

            End Try
        Next
        NewFont = Nothing
        cboFont.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The label type is read from the element row's own labelname, not from LabelName. The height
    ''' column holds the bar height for Code128 and the X dimension for Matrix.
    ''' </summary>
    Private Sub GetElement()
        Dim r As DataRow = GetDataRow("select * from labelelements where tag='" & SqlText(ElementTag) & "';", False)
        ElementType = r.Item("elementtype").ToString
        Dim fld As String = GetField("select labeltype from labels where labelname='" & SqlText(r.Item("labelname").ToString) & "';", "labeltype", "str", False)
        Select Case ElementType
            Case "Code128"
                lblHeight.Visible = True
                cboHeight.Visible = True
                cboHeight.SelectedItem = r.Item("height").ToString
                cboFont.Enabled = False
                cboSize.Enabled = False
                txtText.Text = r.Item("FixedData").ToString
            Case "Matrix"
                lblXDim.Visible = True
                cboXDim.Visible = True
                cboXDim.SelectedItem = r.Item("height").ToString
                cboFont.Enabled = False
                cboSize.Enabled = False
                txtText.Text = r.Item("FixedData").ToString
            Case "Label"
                lblSize.Visible = True
                cboSize.Visible = True
                Dim strFont As String = r.Item("Font").ToString
                ' An empty stored font falls back to Arial.
                If strFont.Length = 0 Then strFont = "Arial"
                Try
                    cboFont.SelectedItem = strFont
                Catch ex As Exception
                    cboFont.SelectedItem = "Arial"
                End Try
                Try
                    cboSize.SelectedItem = r.Item("PointSize").ToString
                Catch ex As Exception

                End Try
                txtText.Text = r.Item("FixedData").ToString
        End Select
        ' A Sample label restores its field by colname through SelectedValue. A Location label
        ' matches the stored string against the plain items.
        If fld = "Sample" Then
            If r.Item("datafield").ToString.Length > 0 Then cboDataField.SelectedValue = r.Item("datafield").ToString
        ElseIf fld = "Location" Then
            cboDataField.SelectedItem = r.Item("datafield")
        End If
        ' cmdOK stores 90 or 0 here, which reads back as checked or unchecked.
        chkRotate.Checked = Convert.ToBoolean(r.Item("rotation"))
        ' Stored fixed text wins and clears any field selection, so the either/or check in cmdOK
        ' passes when the dialog is accepted unchanged.
        If txtText.Text.Length > 0 Then
            radText.Checked = True
            txtText.Enabled = True
            cboDataField.SelectedIndex = -1
            cboDataField.Enabled = False
        Else
            radDatabase.Checked = True
            txtText.Enabled = False
            cboDataField.Enabled = True
        End If
        r = Nothing
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both sources empty, or both set, are rejected. For example, text "ABC" with a selected field
    ''' gives the second message.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtText.Text = "" And cboDataField.SelectedIndex = -1 Then
            MsgBox("You must select either Fixed Text or a Data Field!", MsgBoxStyle.OkOnly, "Cannot save element!")
            Exit Sub
        End If
        If txtText.Text.Length > 0 And cboDataField.SelectedIndex >= 0 Then
            MsgBox("You must select either Fixed Text or a Data Field!", MsgBoxStyle.OkOnly, "Cannot save element!")
            Exit Sub
        End If
        ' Font names that fail construction are refused before anything is written.
        If ElementType = "Label" Then
            'test font selection
            Dim test As Font
            Try
                test = New Font(cboFont.Text, 12, FontStyle.Regular)
            Catch ex As Exception
                MsgBox("The selected font cannot be used with the Dalritro label designer.", MsgBoxStyle.Exclamation, "Cannot save element!")
                Exit Sub
            End Try
        End If
        Dim rotate As Integer = 0
        If chkRotate.Checked Then rotate = 90
        Dim fld As String = ""
        ' The label type decides what is stored: the bound colname for Sample labels, or the
        ' displayed text for others.
        Dim ltype As String = GetField("select labeltype from labels where labelname='" & SqlText(LabelName) & "';", "labeltype", "str", False)
        If cboDataField.SelectedIndex >= 0 Then
            If ltype = "Sample" Then
                fld = CStr(cboDataField.SelectedValue)
            Else
                fld = cboDataField.Text
            End If
        End If
        ' Each element type writes its own height source: cboHeight for Code128, cboXDim for
        ' Matrix, and 0 for Label. Point size and font are written for every type, so barcode
        ' elements keep the disabled combos' defaults. The numeric combo texts go into the SQL
        ' unquoted.
        If ElementType = "Code128" Then
            DoSql("update labelelements set rotation=" & rotate & ", pointsize=" & cboSize.Text & ", height=" & cboHeight.Text & ", font='" & SqlText(cboFont.Text) & "', fixeddata='" & SqlText(txtText.Text) & "', datafield='" & SqlText(fld) & "' where tag='" & SqlText(ElementTag) & "';", False)
        End If
        If ElementType = "Matrix" Then
            DoSql("update labelelements set rotation=" & rotate & ", pointsize=" & cboSize.Text & ", height=" & cboXDim.Text & ", font='" & SqlText(cboFont.Text) & "', fixeddata='" & SqlText(txtText.Text) & "', datafield='" & SqlText(fld) & "' where tag='" & SqlText(ElementTag) & "';", False)
        End If
        If ElementType = "Label" Then
            DoSql("update labelelements set rotation=" & rotate & ", pointsize=" & cboSize.Text & ", height=0 , font='" & SqlText(cboFont.Text) & "', fixeddata='" & SqlText(txtText.Text) & "', datafield='" & SqlText(fld) & "' where tag='" & SqlText(ElementTag) & "';", False)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Choosing fixed text clears and disables the field list, so only the text can be saved.
    ''' </summary>
    Private Sub radText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radText.CheckedChanged
        If radText.Checked Then
            txtText.Enabled = True
            cboDataField.SelectedIndex = -1
            cboDataField.Enabled = False
            txtText.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Choosing a data field empties the text. The field list may still be at index -1, in which
    ''' case cmdOK asks for a selection.
    ''' </summary>
    Private Sub radDatabase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDatabase.CheckedChanged
        If radDatabase.Checked Then
            txtText.Text = ""
            txtText.Enabled = False
            cboDataField.Enabled = True
        End If
    End Sub

End Class
