''' <summary>
''' Shows a choice between Excel and CSV export and records the result in public fields that code
''' holding the form can read after it closes. ExportTo stays "Cancel" unless Export is clicked.
''' Checking Excel disables the delimiter and qualifier controls, and only the CSV branch copies
''' those combo texts into Delimiter and Qualifier.
''' </summary>
Public Class frmExportType
    ''' <summary>
    ''' The "Cancel" default means that closing the form without either button also reads as
    ''' cancelled.
    ''' </summary>
    Public ExportTo As String = "Cancel"
    Public Delimiter As String = Nothing
    Public Qualifier As String = Nothing

    Private Sub optExcel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExcel.CheckedChanged
        If optExcel.Checked = True Then
            cboDelimiter.Enabled = False
            cboQualifier.Enabled = False
            lbl1.Enabled = False
            lbl2.Enabled = False
        Else
            cboDelimiter.Enabled = True
            cboQualifier.Enabled = True
            lbl1.Enabled = True
            lbl2.Enabled = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ExportTo = "Cancel"
        Me.Close()
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' For Excel, Delimiter and Qualifier are left as they were, which is Nothing unless an
        ' earlier CSV export set them.
        If optExcel.Checked = True Then
            ExportTo = "Excel"
        Else
            ExportTo = "CSV"
            Delimiter = cboDelimiter.Text
            Qualifier = cboQualifier.Text
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Preselects the first delimiter and the second qualifier; setting SelectedIndex throws if a
    ''' list has too few items.
    ''' </summary>
    Private Sub frmExportType_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        'Delimiter list
        cboDelimiter.SelectedIndex = 0
        'Qualifier list
        cboQualifier.SelectedIndex = 1
    End Sub
End Class
