' Keeps label templates in the labels table and their elements in labelelements, and lets the user
' lay out each template on pnlLabel. Selecting a name in lstLabels rebuilds the panel from the
' database: one control per element row, either a Code128 barcode, a Matrix barcode or a text
' label. Pressing an element records its tag in CurrentElement, and releasing it writes its
' position back. Double-clicking an element opens the element editor, after which the whole panel
' is reloaded. Multiply is a zoom factor shared by all of these paths: stored coordinates are
' multiplied by it on load and divided by it on save, so the database always holds unzoomed
' values.
Option Explicit On 

Imports System.Data
Imports System.IO

Public Class frmLabelDesigner
    ''' <summary>
    ''' The name of the template on screen; an empty value means none is selected, so the add
    ''' buttons refuse and LoadLabel only clears the panel.
    ''' </summary>
    Private CurrentLabel As String = ""
    ''' <summary>
    ''' The tag of the element most recently pressed or created; SaveElement, cmdDelete_Click and
    ''' EditElement all act on whichever control carries this tag.
    ''' </summary>
    Private CurrentElement As String
    ''' <summary>
    ''' Holds the last value NewElementTag returned, so the next call cannot repeat it even before
    ''' the first tag has been written to the database.
    ''' </summary>
    Private LastTag As String
    ''' <summary>
    ''' The zoom factor, set to 1, 2, 4, 6 or 8 by the zoom buttons.
    ''' </summary>
    Private Multiply As Integer = 1

    Private pnlWidth As Integer
    Private pnlHeight As Integer


    ''' <summary>
    ''' Gives the panel a small size until a template is loaded; GetLabels then selects the first
    ''' name, which triggers the first LoadLabel.
    ''' </summary>
    Private Sub frmLabelDesigner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlLabel.Width = 100
        pnlLabel.Height = 100
        SetHeader(Me)
        Call GetLabels()
    End Sub

    ''' <summary>
    ''' Refills lstLabels from the labels table in name order. Setting SelectedIndex to 0 raises
    ''' SelectedIndexChanged, which sets CurrentLabel and loads the panel.
    ''' </summary>
    Private Sub GetLabels()
        Dim ThisRow As DataRow
        Dim tbl As DataTable

        lstLabels.Items.Clear()

        If AreThereRecords("select id from labels;") > 0 Then
            tbl = GetDataTable("select labelname from labels order by labelname;")
            For Each ThisRow In tbl.Rows
                lstLabels.Items.Add(ThisRow("labelname"))
            Next ThisRow
            tbl = Nothing
        End If

        ' When the list is empty, index 0 is out of range and the setter throws; the catch calls
        ' LoadLabel directly so the panel is still cleared for the current (possibly empty) label.
        Try
            lstLabels.SelectedIndex = 0
        Catch ex As Exception
            LoadLabel()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the control whose Tag equals str and stores its position in unzoomed units. For
    ''' example, Left 203 at Multiply 2 gives 101.5, which CInt rounds to even, so 102 is stored. If
    ''' no row yet has this tag, a row is inserted with type-specific defaults: Code128 height 3,
    ''' Matrix height 10, Label point size 10, rotation 0. Otherwise only x and y are updated.
    ''' Controls with other tags are skipped, so an unknown tag writes nothing.
    ''' </summary>
    Private Sub SaveElement(ByVal str As String, ByVal typ As String)
        Dim ctl As Control
        For Each ctl In pnlLabel.Controls
            If ctl.Tag = str Then
                Select Case typ
                    Case "Code128"
                        ' The existence test matches the tag across every template, not only
                        ' CurrentLabel; tags from NewElementTag are already absent from
                        ' labelelements, so a new element always takes the insert branch.
                        If AreThereRecords("select id from labelelements where tag='" & str & "';") = 0 Then
                            DoSql("insert into labelelements (labelname, elementtype, x, y, rotation, pointsize, height, tag) values ('" &
                                SqlTxt(CurrentLabel) & "', '" &
                                typ & "', " &
                                CInt(ctl.Left / Multiply) & ", " &
                                CInt(ctl.Top / Multiply) & ", " &
                                "0, 0, 3, '" &
                                str & "');", False
                            )
                        Else
                            ' Only x and y change here, so the height, font, rotation and data set
                            ' in the element editor survive a drag.
                            DoSql("update labelelements set x=" & CInt(ctl.Left / Multiply) & ", " &
                                "y=" & CInt(ctl.Top / Multiply) & " " &
                                "where labelname='" & SqlTxt(CurrentLabel) & "' and tag='" & str & "';", False
                            )
                        End If
                    ' Same insert-or-move logic as Code128, but the default height of 10 later
                    ' becomes the matrix module size in LoadLabel.
                    Case "Matrix"
                        If AreThereRecords("select id from labelelements where tag='" & str & "';") = 0 Then
                            DoSql("insert into labelelements (labelname, elementtype, x, y, rotation, pointsize, height, tag) values ('" &
                                SqlTxt(CurrentLabel) & "', '" &
                                typ & "', " &
                                CInt(ctl.Left / Multiply) & ", " &
                                CInt(ctl.Top / Multiply) & ", " &
                                "0, 0, 10, '" &
                                str & "');", False
                            )
                        Else
                            DoSql("update labelelements set x=" & CInt(ctl.Left / Multiply) & ", " &
                                "y=" & CInt(ctl.Top / Multiply) & " " &
                                "where labelname='" & SqlTxt(CurrentLabel) & "' and tag='" & str & "';", False
                            )
                        End If
                    ' Text elements start with point size 10 and height 0, because their size
                    ' comes from the font rather than the height column.
                    Case "Label"
                        If AreThereRecords("select id from labelelements where tag='" & str & "';") = 0 Then
                            DoSql("insert into labelelements (labelname, elementtype, x, y, rotation, pointsize, height, tag) values ('" &
                                SqlTxt(CurrentLabel) & "', '" &
                                typ & "', " &
                                CInt(ctl.Left / Multiply) & ", " &
                                CInt(ctl.Top / Multiply) & ", " &
                                "0, 10, 0, '" &
                                str & "');", False
                            )
                        Else
                            DoSql("update labelelements set x=" & CInt(ctl.Left / Multiply) & ", " &
                                "y=" & CInt(ctl.Top / Multiply) & " " &
                                "where labelname='" & SqlTxt(CurrentLabel) & "' and tag='" & str & "';", False
                            )
                        End If
                End Select
            End If
        Next ctl
    End Sub

    ''' <summary>
    ''' Discards every control on the panel and rebuilds it from the rows of the current template.
    ''' The panel stays hidden during the rebuild. For an empty CurrentLabel it also stays hidden
    ''' afterwards.
    ''' </summary>
    Private Sub LoadLabel()
        Dim txt As String
        Dim Fnt As Drawing.Font = Nothing
        Dim row As DataRow
        Dim tbl As DataTable
        Dim styp As String
        Dim x As conBC128
        Dim y As conMatrix
        Dim newFont As Drawing.Font
        Dim id As Integer

        pnlLabel.Visible = False
        ' The controls are copied to an array before Clear so they can still be disposed after
        ' leaving the panel; with no controls the bound is -1 and the array is empty.
        Dim oldControls(pnlLabel.Controls.Count - 1) As Control
        pnlLabel.Controls.CopyTo(oldControls, 0)
        pnlLabel.Controls.Clear()
        For Each oldCtl As Control In oldControls
            ' Text elements get a Font created for them in LoadLabel or NewLabelElement, so that
            ' font is released together with its control.
            Dim oldFont As Drawing.Font = If(TypeOf oldCtl Is clsLabel, oldCtl.Font, Nothing)
            oldCtl.Dispose()
            If oldFont IsNot Nothing Then oldFont.Dispose()
        Next oldCtl
        If CurrentLabel = "" Then
        Else
            row = GetDataRow("select * from labels where labelname='" & SqlTxt(CurrentLabel) & "';", False)
            ' Stored template size is scaled to pixels. For example, width 50 at Multiply 2 gives
            ' 50 × 3.78 × 2 = 378, rounded on assignment to the Integer property.
            pnlLabel.Width = row("width") * 3.78 * Multiply
            pnlLabel.Height = row("height") * 3.78 * Multiply
            row = Nothing

            Dim ThisElement As clsLabel

            txt = ""
            ' A template with no elements still gets its new panel size, is made visible and has
            ' its scroll bars set.
            If AreThereRecords("select id from labelelements where labelname='" & SqlTxt(CurrentLabel) & "';") > 0 Then
                ' The label type decides which table supplies preview values: samples for
                ' "Sample", locations for anything else.
                styp = GetField("select labeltype from labels where labelname='" & SqlTxt(CurrentLabel) & "';", "labeltype", "str", False)
                tbl = GetDataTable("select * from labelelements where labelname='" & SqlTxt(CurrentLabel) & "';")
                ' A query with "where 1=0" returns no rows but does return the table's columns,
                ' which are used to check each datafield name before it is put into a select.
                Dim fieldColumns As DataColumnCollection = GetDataTable("select * from " & If(styp = "Sample", "samples", "locations") & " where 1=0;").Columns
                For Each row In tbl.Rows
                    ' An element bound to a data field shows a value read from the source table,
                    ' or nothing if the column does not exist; an unbound element shows its
                    ' fixeddata text.
                    If Not IsDBNull(row("datafield")) And row("datafield").ToString <> "" Then
                        If Not fieldColumns.Contains(row("datafield").ToString) Then
                            txt = ""
                        ElseIf styp = "Sample" Then
                            txt = GetField("select " & row("datafield") & " from samples;", row("datafield"), "str", False)
                        Else
                            txt = GetField("select " & row("datafield") & " from locations;", row("datafield"), "str", False)
                        End If
                    Else
                        txt = row("fixeddata").ToString
                    End If
                    ' An element whose text is still empty gets placeholder text so it has visible
                    ' size and can be clicked.
                    If txt = "" Then
                        txt = "xxxxx"
                    End If

                    Dim styp1 As String

                    styp1 = row("ElementType").ToString
                    Select Case styp1
                        Case "Code128"
                            x = New conBC128
                            x.bc.NarrowToWideRatio = 2
                            ' The stored height is divided by 10 for BarHeightCM, so the default 3
                            ' becomes 0.3.
                            x.bc.BarHeightCM = row("height") / 10
                            x.bc.DataToEncode = txt
                            x.bc.ShowText = False
                            ' Rotation 0 draws horizontally; any other stored value is drawn at
                            ' 90.
                            If row("rotation") = 0 Then
                                x.bc.RotationAngle = IDAutomation.Windows.Forms.LinearBarCode.Barcode.RotationAngles._0
                            Else
                                x.bc.RotationAngle = IDAutomation.Windows.Forms.LinearBarCode.Barcode.RotationAngles._90
                            End If
                            ' Stored coordinates are scaled up by the zoom; x 40 at Multiply 4
                            ' puts the control at Left 160.
                            x.Left = row("x") * Multiply
                            x.Top = row("y") * Multiply
                            x.Multiply = Multiply
                            x.Tag = row("tag")
                            AddHandler x.DoubleClick, AddressOf Bar128DoubleClick
                            AddHandler x.MouseDown, AddressOf Bar128MouseDown
                            AddHandler x.MouseUp, AddressOf Bar128MouseUp
                            pnlLabel.Controls.Add(x)
                            ' The barcode is redrawn only after it is on the panel and has its
                            ' data, size and zoom factor.
                            x.Redraw128()
                            x = Nothing
                        Case "Matrix"
                            y = New conMatrix
                            y.bc.DataToEncode = txt
                            ' For matrix codes the height column is used as the module size in
                            ' mils.
                            y.bc.XDimensionMILS = row("height")
                            ' Only a stored rotation of exactly 90 changes the angle; every other
                            ' value keeps the control's default.
                            If row("rotation") = 90 Then y.bc.RotationAngle = IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode.RotationAngles._90
                            y.Left = row("x") * Multiply
                            y.Top = row("y") * Multiply
                            y.Multiply = Multiply
                            y.Tag = row("tag")
                            AddHandler y.DoubleClick, AddressOf MatrixDoubleClick
                            AddHandler y.MouseDown, AddressOf MatrixMouseDown
                            AddHandler y.MouseUp, AddressOf MatrixMouseUp
                            pnlLabel.Controls.Add(y)
                            y.RedrawMatrix()
                            y = Nothing
                        Case "Label"
                            ThisElement = New clsLabel
                            ThisElement.Left = row("x") * Multiply
                            ThisElement.Top = row("y") * Multiply
                            ThisElement.Tag = row("tag")
                            If row("rotation") = 90 Then
                                ThisElement.pRotaionAngle = 90
                            End If
                            id = row("id")
                            ' The font size is the stored point size times the zoom, e.g. 10 at
                            ' Multiply 4 gives 40.
                            Try
                                newFont = New Drawing.Font(row("font").ToString, row("pointsize") * Multiply, Drawing.FontStyle.Regular)
                            Catch ex As Exception
                                DoSql("UPDATE labelelements SET font='Arial' WHERE ID=" & id, False)
                                If Fnt Is Nothing Then
                                    Fnt = New Drawing.Font("Arial", row("pointsize") * Multiply, Drawing.FontStyle.Regular)
                                    Dim ErrMsg As String = "One or more label fields specify a font that cannot be used with the Dalritro label designer." & vbNewLine & "The font for these fields has been changed to the default label font (Arial)."
                                    MsgBox(ErrMsg, vbInformation, "Invalid Font")
                                End If
                                newFont = Fnt
                            End Try
                            ThisElement.Font = newFont
                            ThisElement.Text = txt
                            AddHandler ThisElement.DoubleClick, AddressOf LabelDoubleClick
                            AddHandler ThisElement.MouseDown, AddressOf LabelMouseDown
                            AddHandler ThisElement.MouseUp, AddressOf LabelMouseUp
                            pnlLabel.Controls.Add(ThisElement)
                            ThisElement = Nothing
                    End Select
                Next row

                tbl = Nothing
                row = Nothing
            End If
            pnlLabel.Visible = True
            ' Scroll limits depend on the new panel size, so they are recalculated after every
            ' rebuild.
            SetScrollBars()
        End If
    End Sub

    ''' <summary>
    ''' Enables each scroll bar only when the panel is at least as large as pnlBack less a 20-pixel
    ''' margin; otherwise the panel is snapped back to 0 on that axis. The maximum is the overflow
    ''' plus a margin. For example, a 378-wide panel in a 300-wide back gives Maximum 198,
    ''' LargeChange 19.8 rounded to 20 and SmallChange 9.9 rounded to 10.
    ''' </summary>
    Private Sub SetScrollBars()
        If pnlLabel.Width < (pnlBack.Width - 20) Then
            scrH.Enabled = False
            pnlLabel.Left = 0
        Else
            scrH.Enabled = True
        End If
        If pnlLabel.Height < (pnlBack.Height - 20) Then
            scrV.Enabled = False
            pnlLabel.Top = 0
        Else
            scrV.Enabled = True
        End If
        scrH.Maximum = (pnlLabel.Width - pnlBack.Width) + 120
        scrH.Minimum = 0
        scrH.LargeChange = scrH.Maximum / 10
        scrH.SmallChange = scrH.Maximum / 20
        scrV.Maximum = (pnlLabel.Height - pnlBack.Height) + 60
        scrV.Minimum = 0
        scrV.LargeChange = scrV.Maximum / 10
        scrV.SmallChange = scrV.Maximum / 20
    End Sub


    ''' <summary>
    ''' Builds the tag as the prefix plus "|" plus a day-and-time stamp down to milliseconds. The
    ''' loop spins until the clock moves past LastTag and no stored element uses the tag, so
    ''' back-to-back calls in one millisecond still differ.
    ''' </summary>
    Private Function NewElementTag(ByVal str As String) As String
        Dim tg As String

        Do
            ' The stamp has day, hour, minute, second and milliseconds but no month or year, so
            ' the same text can recur on another day; the database check in the loop condition
            ' covers that case.
            tg = str & "|" & Format(Now, "dhmsfff")
        Loop While tg = LastTag OrElse AreThereRecords("select id from labelelements where tag='" & tg & "';") > 0
        LastTag = tg
        NewElementTag = tg
    End Function

    ''' <summary>
    ''' Adds a Code128 element with placeholder data at the panel centre (e.g. Left 189 for a
    ''' 378-wide panel), saves it, and opens the editor for it.
    ''' </summary>
    Private Sub cmdBarCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBarCode.Click
        If CurrentLabel = "" Then
            MsgBox("You must select, or create a new label before adding elements!", , "Create a new label!")
            Exit Sub
        End If
        Dim x As New conBC128

        x.bc.NarrowToWideRatio = 2
        x.bc.BarHeightCM = 1
        x.bc.DataToEncode = "1234"
        x.bc.ShowText = False
        x.bc.RotationAngle = IDAutomation.Windows.Forms.LinearBarCode.Barcode.RotationAngles._0
        x.Left = pnlLabel.Width / 2
        x.Top = pnlLabel.Height / 2
        ' This later assignment of ".3" is the bar height the new control keeps.
        x.bc.BarHeightCM = ".3"
        x.Tag = NewElementTag("B")
        CurrentElement = x.Tag
        AddHandler x.DoubleClick, AddressOf Bar128DoubleClick
        AddHandler x.MouseDown, AddressOf Bar128MouseDown
        AddHandler x.MouseUp, AddressOf Bar128MouseUp
        pnlLabel.Controls.Add(x)
        ' SaveElement looks the control up among pnlLabel.Controls by tag, so it has to run after
        ' the Add.
        SaveElement(x.Tag, "Code128")
        x.Redraw128()
        x = Nothing

        ' EditElement ends with LoadLabel, which replaces this control with one built from the
        ' saved row.
        EditElement()
    End Sub

    ''' <summary>
    ''' Records which barcode was pressed so the matching MouseUp, Delete button or double-click
    ''' acts on it.
    ''' </summary>
    Private Sub Bar128MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim x As conBC128

        x = sender
        CurrentElement = x.Tag
        x = Nothing
    End Sub

    ''' <summary>
    ''' Writes the pressed element's current position; since its row already exists this takes the
    ''' update branch.
    ''' </summary>
    Private Sub Bar128MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SaveElement(CurrentElement, "Code128")
    End Sub

    ''' <summary>
    ''' Also runs when GetLabels sets the index, so refilling the list always reloads the panel.
    ''' </summary>
    Private Sub lstLabels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLabels.SelectedIndexChanged
        CurrentLabel = lstLabels.Text
        LoadLabel()
    End Sub

    ''' <summary>
    ''' LabelName is cleared before the setup dialog opens, unlike cmdEdit_Click, which fills it
    ''' with the current name; the list is refreshed afterwards, which reselects the first name.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        LabelName = ""
        Dim frm As New FrmLabelSetup
        frm.ShowDialog()
        GetLabels()
    End Sub

    ''' <summary>
    ''' After the setup dialog closes, CurrentLabel takes whatever LabelName then holds, and the
    ''' panel is rebuilt with that value; the list itself is not refreshed.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If CurrentLabel = "" Then Exit Sub
        LabelName = CurrentLabel
        Dim frm As New FrmLabelSetup
        frm.ShowDialog()
        CurrentLabel = LabelName
        LoadLabel()

    End Sub

    ''' <summary>
    ''' Removes the control whose tag equals CurrentElement and deletes its row for this template.
    ''' Access is sent the "delete *" form, while MSSQL and MYSQL get plain delete; for any other
    ''' DbType value only the control is removed.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim ctl As Control
        For Each ctl In pnlLabel.Controls
            If ctl.Tag = CurrentElement Then
                pnlLabel.Controls.Remove(ctl)
                If DbType = "ACCESS" Then
                    DoSql("delete * from labelelements where labelname='" & SqlTxt(CurrentLabel) & "' and tag='" & ctl.Tag & "';", False)
                End If
                If DbType = "MSSQL" Then
                    DoSql("delete from labelelements where labelname='" & SqlTxt(CurrentLabel) & "' and tag='" & ctl.Tag & "';", False)
                End If
                If DbType = "MYSQL" Then
                    DoSql("delete from labelelements where labelname='" & SqlTxt(CurrentLabel) & "' and tag='" & ctl.Tag & "';", False)
                End If
            End If
        Next ctl
    End Sub

    ''' <summary>
    ''' Adds a Matrix element the same way cmdBarCode_Click adds a Code128 one: placeholder data
    ''' "1234", panel centre, new "M" tag, save, then edit.
    ''' </summary>
    Private Sub cmd2dCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2dCode.Click
        If CurrentLabel = "" Then
            MsgBox("You must select, or create a new label before adding elements!", , "Create a new label!")
            Exit Sub
        End If
        Dim x As New conMatrix
        x.bc.DataToEncode = "1234"
        x.bc.RotationAngle = IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode.RotationAngles._0
        x.Left = pnlLabel.Width / 2
        x.Top = pnlLabel.Height / 2
        x.Tag = NewElementTag("M")
        CurrentElement = x.Tag
        AddHandler x.DoubleClick, AddressOf MatrixDoubleClick
        AddHandler x.MouseDown, AddressOf MatrixMouseDown
        AddHandler x.MouseUp, AddressOf MatrixMouseUp
        pnlLabel.Controls.Add(x)
        SaveElement(x.Tag, "Matrix")
        x.RedrawMatrix()
        x = Nothing
        EditElement()
    End Sub

    ''' <summary>
    ''' Records which matrix code was pressed, for the later MouseUp, delete or double-click.
    ''' </summary>
    Private Sub MatrixMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim x As conMatrix

        x = sender
        CurrentElement = x.Tag
        x = Nothing
    End Sub

    ''' <summary>
    ''' Saves the pressed matrix code's position through the update branch of SaveElement.
    ''' </summary>
    Private Sub MatrixMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SaveElement(CurrentElement, "Matrix")
    End Sub

    ''' <summary>
    ''' New text elements start as "ABC" in Arial 10, unrotated and bound to no data field.
    ''' </summary>
    Private Sub cmdText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdText.Click
        NewLabelElement("Arial", 10, Drawing.FontStyle.Regular, 0, "ABC", "")
    End Sub

    ''' <summary>
    ''' Builds a text control from the given font and text, places it at the panel centre, tags it
    ''' with an "L" tag, saves it and opens the editor. The Font created here belongs to the control
    ''' and is disposed when LoadLabel clears the panel.
    ''' </summary>
    Private Sub NewLabelElement(ByVal fnt As String, ByVal siz As Integer, ByVal sty As Drawing.FontStyle, ByVal rot As Integer, ByVal txt As String, ByVal fld As String)
        Dim Fnt1 As Drawing.Font = New Drawing.Font(fnt, siz, sty)
        Dim x As New clsLabel

        x.Text = txt
        ' Empty text is shown as "'xxx'" so the new element is visible.
        If x.Text = "" Then x.Text = "'xxx'"
        x.Font = Fnt1
        x.pRotaionAngle = rot
        x.Left = pnlLabel.Width / 2
        x.Top = pnlLabel.Height / 2
        x.pQuadrantMode = False
        x.DatabaseField = fld
        x.Tag = NewElementTag("L")
        CurrentElement = x.Tag
        AddHandler x.DoubleClick, AddressOf LabelDoubleClick
        AddHandler x.MouseDown, AddressOf LabelMouseDown
        AddHandler x.MouseUp, AddressOf LabelMouseUp
        pnlLabel.Controls.Add(x)

        ' Brought to the front so the new text is not hidden behind existing elements until the
        ' reload after editing.
        BringElementToFront(x.Tag)
        SaveElement(CurrentElement, "Label")

        EditElement()
    End Sub

    ''' <summary>
    ''' Records which text element was pressed, for the later MouseUp, delete or double-click.
    ''' </summary>
    Private Sub LabelMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim x As clsLabel

        x = sender
        CurrentElement = x.Tag
        x = Nothing
    End Sub

    ''' <summary>
    ''' Saves the pressed text element's position through the update branch of SaveElement.
    ''' </summary>
    Private Sub LabelMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SaveElement(CurrentElement, "Label")
    End Sub

    ''' <summary>
    ''' Brings forward every control whose tag, converted to a string, equals str.
    ''' </summary>
    Private Sub BringElementToFront(ByVal str As String)
        Dim ctl As Control

        For Each ctl In pnlLabel.Controls
            If CStr(ctl.Tag) = str Then
                ctl.BringToFront()
            End If
        Next ctl
        ctl = Nothing
    End Sub

    ''' <summary>
    ''' The double-click handlers all rely on the preceding MouseDown having set CurrentElement to
    ''' the clicked element.
    ''' </summary>
    Private Sub Bar128DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        EditElement()
    End Sub

    Private Sub LabelDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        EditElement()
    End Sub

    Private Sub MatrixDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        EditElement()
    End Sub

    ''' <summary>
    ''' Passes the element tag and template name to the editor, waits for it to close, then rebuilds
    ''' the panel so whatever the editor stored is shown.
    ''' </summary>
    Private Sub EditElement()
        Dim frm As New frmLabelElement
        frm.ElementTag = CurrentElement
        frm.LabelName = CurrentLabel
        frm.ShowDialog()
        frm.Dispose()
        LoadLabel()
    End Sub

    ''' <summary>
    ''' Each zoom button sets the factor, rebuilds the panel at that scale and resets scrolling to
    ''' the top-left.
    ''' </summary>
    Private Sub cmdMultiply1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiply1.Click
        Multiply = 1
        LoadLabel()
        HomeLabel()
    End Sub
    Private Sub cmdMultiply2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiply2.Click
        Multiply = 2
        LoadLabel()
        HomeLabel()
    End Sub
    Private Sub cmdMultiply4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiply4.Click
        Multiply = 4
        LoadLabel()
        HomeLabel()
    End Sub
    Private Sub cmdMultiply6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiply6.Click
        Multiply = 6
        LoadLabel()
        HomeLabel()
    End Sub
    Private Sub cmdMultiply8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiply8.Click
        Multiply = 8
        LoadLabel()
        HomeLabel()
    End Sub

    ''' <summary>
    ''' Setting both values to 0 is always in range, because SetScrollBars fixes Minimum at 0.
    ''' </summary>
    Private Sub HomeLabel()
        pnlLabel.Left = 0
        pnlLabel.Top = 0
        scrH.Value = 0
        scrV.Value = 0
    End Sub

    ''' <summary>
    ''' Panel overflow depends on the form size, so scroll bar limits are recalculated on every
    ''' resize.
    ''' </summary>
    Private Sub frmLabelDesigner_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        SetScrollBars()
    End Sub

    ''' <summary>
    ''' Scrolling moves the panel left inside pnlBack; a value of 50 puts it at Left -50.
    ''' </summary>
    Private Sub scrH_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scrH.Scroll
        pnlLabel.Left = 0 - scrH.Value
    End Sub

    Private Sub scrV_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scrV.Scroll
        pnlLabel.Top = 0 - scrV.Value
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes the template's elements and then its row; Access, MYSQL and
    ''' MSSQL all get the same statements. CurrentLabel is then cleared and the list reloaded, which
    ''' selects the first remaining name.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click

        If lstLabels.Text = "" Then Exit Sub

        If MsgBox("Are you sure you want to remove label " & lstLabels.Text & "?", MsgBoxStyle.YesNo, "Remove label template?") = MsgBoxResult.No Then Exit Sub

        If DbType = "ACCESS" Then
            DoSql("delete from labelelements where labelname='" & SqlTxt(lstLabels.Text) & "';", False)
            DoSql("delete from labels where labelname='" & SqlTxt(lstLabels.Text) & "';", False)
        End If
        If DbType = "MYSQL" Or DbType = "MSSQL" Then
            DoSql("delete from labelelements where labelname='" & SqlTxt(lstLabels.Text) & "';", False)
            DoSql("delete from labels where labelname='" & SqlTxt(lstLabels.Text) & "';", False)
        End If

        CurrentLabel = ""
        GetLabels()
    End Sub

    ''' <summary>
    ''' Copies the selected template under a new, trimmed, non-empty name that no template uses yet.
    ''' The labels row is copied field by field, then each element row with a new tag of the
    ''' matching prefix, so no two templates share a tag.
    ''' </summary>
    Private Sub cmdDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuplicate.Click
        Dim CurrentRow As DataRow
        Dim tbl As DataTable
        Dim NewLabelName As String
        Dim newtag As String
        Dim found As Boolean

        If lstLabels.Text = "" Then Exit Sub

        NewLabelName = InputBox("Enter the name for the new label format", "Duplicate label")
        NewLabelName = Trim(NewLabelName)
        If NewLabelName = "" Then Exit Sub

        If AreThereRecords("select id from labels where labelname='" & SqlTxt(NewLabelName) & "';") > 0 Then
            MsgBox("This label name already exists!", , "Cannot duplicate label!")
            Exit Sub
        End If

        CurrentRow = GetDataRow("select * from labels where labelname='" & SqlTxt(lstLabels.Text) & "';", False)
        ' Numeric fields are written into the SQL through ToString, while the label type is
        ' quoted.
        DoSql("insert into labels (labelname, width, height, across, gap, offseth, offsetv, labeltype) values ('" &
            SqlTxt(NewLabelName) & "', " &
            CurrentRow("width").ToString & ", " &
            CurrentRow("height").ToString & ", " &
            CurrentRow("across").ToString & ", " &
            CurrentRow("gap").ToString & ", " &
            CurrentRow("offseth").ToString & ", " &
            CurrentRow("offsetv").ToString & ", '" &
            SqlTxt(CurrentRow("labeltype").ToString) & "');", False)
        CurrentRow = Nothing
        newtag = Nothing

        tbl = GetDataTable("select * from labelelements where labelname='" & SqlTxt(lstLabels.Text) & "';")
        For Each CurrentRow In tbl.Rows
            found = False
            ' The loop repeats until the new tag is absent from labelelements; NewElementTag
            ' already checks this, so it normally ends after one pass.
            Do
                If CurrentRow("elementtype").ToString = "Code128" Then newtag = NewElementTag("B")
                If CurrentRow("elementtype").ToString = "Matrix" Then newtag = NewElementTag("M")
                If CurrentRow("elementtype").ToString = "Label" Then newtag = NewElementTag("L")
                If AreThereRecords("select id from labelelements where tag='" & newtag & "';") = 0 Then found = True
            Loop While Not found
            DoSql("insert into labelelements (labelname, elementtype, x, y, rotation, pointsize, height, tag, font, fixeddata, datafield) values ('" &
                SqlTxt(NewLabelName) & "', '" &
                SqlTxt(CurrentRow("elementtype").ToString) & "', " &
                CurrentRow("x").ToString & ", " &
                CurrentRow("y").ToString & ", " &
                CurrentRow("rotation").ToString & ", " &
                CurrentRow("pointsize").ToString & ", " &
                CurrentRow("height").ToString & ", '" &
                newtag & "', '" &
                SqlTxt(CurrentRow("font").ToString) & "', '" &
                SqlTxt(CurrentRow("fixeddata").ToString) & "', '" &
                SqlTxt(CurrentRow("datafield").ToString) & "');", False
            )
        Next CurrentRow
        ' The refreshed list selects its first name, which need not be the new copy.
        GetLabels()
    End Sub

    ''' <summary>
    ''' Opens the label selection dialog in test mode, preset to the current template and a quantity
    ''' of 1. Afterwards it reads the global SelectLabelName and SelectLabelPrinter; an empty name
    ''' ends the click without printing.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim frm As New frmLabelSelect
        frm.Text = "Test Print"
        frm.lblHdr.Text = "Print Test Label"
        frm.TestPrint = True
        frm.TestLabelName = lstLabels.Text
        frm.txtQty.Text = 1
        frm.ShowDialog()
        If SelectLabelName = "" Then Exit Sub
        If frm.LabelQty <> "" Then
            Dim LabelQty As Integer = CInt(frm.LabelQty)
        End If

        PrintLabel(SelectLabelName, SelectLabelPrinter, "", True)
    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExport.Click

        'Takes all the labels properties and labelelements table data

        Dim SaveDialog As New SaveFileDialog
        SaveDialog.CheckPathExists = True
        SaveDialog.DefaultExt = "xml"
        SaveDialog.Filter = "*.xml|*.xml"
        SaveDialog.OverwritePrompt = True
        SaveDialog.Title = "Export label"
        SaveDialog.FileName = "Dalritro Label " & CurrentLabel
        Dim Result As DialogResult = SaveDialog.ShowDialog()
        ' Leaving the dialog without OK writes nothing.
        If Result = Windows.Forms.DialogResult.OK Then
            ' The left join yields one row per element, or a single row with empty element fields
            ' when the template has none. The element height is renamed ElementHeight so it does
            ' not clash with the template's own Height column.
            Dim Sql As String = "SELECT Labels.*, ElementType, X, Y, Rotation, PointSize, LabelElements.Height AS ElementHeight, Tag, Font, FixedData, DataField " &
                "FROM Labels " &
                "LEFT JOIN LabelElements ON Labels.LabelName = LabelElements.LabelName " &
                "WHERE Labels.LabelName='" & SqlTxt(CurrentLabel) & "';"
            Dim tbl As DataTable = GetDataTable(Sql)
            tbl.WriteXml(SaveDialog.FileName)
            MsgBox("Export complete", vbInformation, "Export Label")
        End If
    End Sub

    ''' <summary>
    ''' Opens an XML file and hands it to the label object's Import, then reports by result code: -1
    ''' read failure, -2 save failure, -3 and 0 say nothing, and any positive value reports success
    ''' and refreshes the list. Other negative codes match no case and also say nothing.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImport.Click
        Dim FileSelect As New OpenFileDialog
        FileSelect.CheckPathExists = True
        FileSelect.DefaultExt = "xml"
        FileSelect.Filter = "*.xml|*.xml"
        FileSelect.Title = "Import Label Design"
        Dim Result As DialogResult = FileSelect.ShowDialog()
        If Result <> DialogResult.OK Then
            Exit Sub
        End If
        Dim ThisLabel As New DalritroLabel
        Dim ResultCode As Integer = ThisLabel.Import(FileSelect.FileName)
        Select Case ResultCode
            Case 0
                'Do nothing
            Case -1
                MsgBox("Failed to read label file correctly.", MsgBoxStyle.Exclamation, "Import Label")
            Case -2
                MsgBox("Failed to save label data correctly.", MsgBoxStyle.Exclamation, "Import Label")
            Case -3
                Exit Sub
            Case Is > 0
                MsgBox("Label was successfully imported.", MsgBoxStyle.Information, "Import Label")
                GetLabels()
        End Select
    End Sub
End Class
