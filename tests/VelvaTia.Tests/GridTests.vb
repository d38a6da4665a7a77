Imports C1.Win.C1FlexGrid

''' <summary>
''' Round-trips a C1FlexGrid through an Excel file to check the layout that exported grids have when
''' read back.
''' </summary>
Public Class GridTests

    ''' <summary>
    ''' Three sample rows, the last with a null bookinout, so the test can also see how an empty
    ''' cell reads back.
    ''' </summary>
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
            ' With no fixed rows on the reading grid, the caption row lands at row 0 as data,
            ' giving 3 sample rows plus 1.
            back.Rows.Fixed = 0
            back.LoadExcel(file, "Dalritro Export")
            Assert.Equal(4, back.Rows.Count)
            Assert.Equal("Sample number", back(0, 1))
            Assert.Equal("S00000008", back(2, 1))
            ' Numbers come back from the sheet as Double, so the id 8 is compared as 8.0.
            Assert.Equal(8.0, back(2, 0))
            ' The DBNull bookinout of the third sample reads back as Nothing.
            Assert.Null(back(3, 2))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
