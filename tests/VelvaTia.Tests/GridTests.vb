Imports C1.Win.C1FlexGrid

Public Class GridTests

    Private Shared Function Samples() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("id", GetType(Integer))
        dt.Columns.Add("samplenumber", GetType(String))
        dt.Columns.Add("bookinout", GetType(String))
        dt.Rows.Add(7, "S00000007", "IN")
        dt.Rows.Add(8, "S00000008", "OUT")
        dt.Rows.Add(9, "S00000009", DBNull.Value)
        Return dt
    End Function

    <Fact>
    Public Sub ExportedGridReadsBackWithHeader()
        ' J21: Form1/frmReports export a bound grid with IncludeFixedCells, so the captions are row 1 of the sheet.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "grid-" & Guid.NewGuid.ToString & ".xls")
        Try
            Dim grd As New C1FlexGrid
            grd.DataSource = Samples()
            grd.Cols("samplenumber").Caption = "Sample number"
            grd.SaveExcel(file, "Dalritro Export", FileFlags.IncludeFixedCells)

            Dim back As New C1FlexGrid
            back.Rows.Fixed = 0
            back.LoadExcel(file, "Dalritro Export")
            Assert.Equal(4, back.Rows.Count)
            Assert.Equal("Sample number", back(0, 1))
            Assert.Equal("S00000008", back(2, 1))
            Assert.Equal(8.0, back(2, 0))
            Assert.Null(back(3, 2))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ImportTemplateSheetsShareOneFile()
        ' J35: frmImportExport writes Page 1 and Page 3 into one file (no fixed cells) and reads the
        ' project title back at grdProject(12, 3), one column over because grdProject has a fixed column.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "grid-" & Guid.NewGuid.ToString & ".xls")
        Try
            Dim grd As New C1FlexGrid
            grd.ColumnInfo = "10,0,0,0,0,105,Columns:"
            grd.Rows.Fixed = 0
            grd.Rows.Count = 50
            grd(12, 0) = "Project:"
            grd(12, 2) = "Soil survey"
            grd.SaveExcel(file, "Page 1")
            grd.Clear()
            grd.Rows.Count = 2
            grd(0, 0) = "Batch number"
            grd(1, 0) = "B-1"
            grd.SaveExcel(file, "Page 3")

            Dim grdProject As New C1FlexGrid
            grdProject.ColumnInfo = "10,1,0,0,0,105,Columns:"
            grdProject.Rows.Fixed = 0
            grdProject.LoadExcel(file, "Page 1")
            Assert.Equal("Soil survey", grdProject(12, 3))

            Dim sheet3 As New C1FlexGrid
            sheet3.Rows.Fixed = 0
            sheet3.LoadExcel(file, "Page 3")
            Assert.Equal(2, sheet3.Rows.Count)
            Assert.Equal("B-1", sheet3(1, 0))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ListBoxSelectionGivesEverySelectedSampleID()
        ' Form1.GetSelectedSampleIDs reads grdSamples(Rows.Selected(i).Index, "ID") from a table whose
        ' column is "id"; BeforeMouseDown's right click sets Row, which starts a new selection.
        Dim grd As New C1FlexGrid
        grd.SelectionMode = SelectionModeEnum.ListBox
        grd.DataSource = Samples()
        grd.Row = 1
        grd.Rows(3).Selected = True
        Dim ids As New List(Of Integer)
        For i As Integer = 0 To grd.Rows.Selected.Count - 1
            ids.Add(grd(grd.Rows.Selected(i).Index, "ID"))
        Next
        Assert.Equal({7, 9}, ids.ToArray)

        grd.Row = 2
        Assert.Equal(1, grd.Rows.Selected.Count)
        Assert.Equal(8, grd.Rows.Selected(0).Item("Id"))
    End Sub

End Class
