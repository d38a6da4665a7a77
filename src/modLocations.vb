' Finds unfilled sample slots (sublocations) inside a storage location and builds the image list
' of location-type icons. A sublocation counts as free when its samplenumber is null.
' GetFreeSubLocations asks the database directly, while getNextFreeSubLocation reads every
' sublocation of the location and picks one in code. GetImageList loads ten PNG files from a
' folder under the startup path.
Option Explicit On
Imports System.Data.OleDb
Imports IDAutomation.Windows.Forms

Module modLocations

    Public Function GetFreeSubLocations(ByVal loc As String) As Long
        ' loc is passed through SqlTxt before it goes inside the quoted literal. Callers compare
        ' the result with zero to learn whether any slot with a null samplenumber exists at loc.
        GetFreeSubLocations = modADO.AreThereRecords("select id from sublocations where samplenumber is null and location='" & modADO.SqlTxt(loc) & "';")
    End Function
    Public Function getNextFreeSubLocation(ByVal loc As String) As Long
        Dim strsql As String = ""
        ' Ordering by id makes the loop below return the lowest-id free slot.
        strsql = "select * from sublocations where location='" & modADO.SqlTxt(loc) & "' order by id;"
        Dim dt As DataTable
        ' Stays 0 when the location has no sublocations or every one holds a sample, so callers
        ' must read 0 as "none free".
        Dim BlankSubLoc As Long = 0

        dt = modADO.GetDataTable(strsql)

        ' For example, rows id 4 (has a sample), 7 (null) and 9 (null) return 7.
        For Each dr As DataRow In dt.Rows
            If IsDBNull(dr.Item("samplenumber")) Then
                BlankSubLoc = dr.Item("id")
                Exit For
            End If
        Next
        Return BlankSubLoc
    End Function
    Public Function GetImageList() As System.Windows.Forms.ImageList

        Dim lrgImages As New ImageList
        Dim strAppFolder As String
        Dim newImage As Image
        Dim newIcon As Icon
        Dim ex As Exception

        Try
            With lrgImages
                ' StartupPath is joined with forward slashes, which Windows file calls accept
                ' alongside backslashes.
                strAppFolder = Application.StartupPath & "/icons/locationtypes/default/"
                .Images.Clear()

                ' Images are added in a fixed order, so each icon's position in the list, from
                ' root at 0 to my at 9, matches the number passed with it.
                newImage = Image.FromFile(strAppFolder & "root.png")
                .Images.Add(0, newImage)
                newImage = Image.FromFile(strAppFolder & "building.png")
                .Images.Add(1, newImage)
                newImage = Image.FromFile(strAppFolder & "room.png")
                .Images.Add(2, newImage)
                newImage = Image.FromFile(strAppFolder & "freezer.png")
                .Images.Add(3, newImage)
                newImage = Image.FromFile(strAppFolder & "shelf.png")
                .Images.Add(4, newImage)
                newImage = Image.FromFile(strAppFolder & "rack.png")
                .Images.Add(5, newImage)
                newImage = Image.FromFile(strAppFolder & "drawer.png")
                .Images.Add(6, newImage)
                newImage = Image.FromFile(strAppFolder & "box.png")
                .Images.Add(7, newImage)
                newImage = Image.FromFile(strAppFolder & "dispose.png")
                .Images.Add(8, newImage)
                newImage = Image.FromFile(strAppFolder & "my.png")
                .Images.Add(9, newImage)
            End With
            Return lrgImages

        Catch ex
            MsgBox(ex.Message)
            lrgImages = Nothing
            Return lrgImages
        End Try
    End Function
End Module
