''' <summary>
''' Holds one label layout's size and spacing in memory and moves it between an XML file and the
''' Labels and LabelElements tables through the helpers DoSql, AreThereRecords and GetField. Import
''' fills the properties from the file's first row and calls Exists to choose between Save's insert
''' and update paths. It then builds one Element per row and calls its Insert. Labels and their
''' elements are linked by label name rather than by numeric ID, so Name must be set before Exists,
''' Save or any element insert runs. Errors are caught, shown in message boxes and turned into
''' return codes rather than rethrown.
''' </summary>
Public Class DalritroLabel

    Private mvarID As Integer = 0
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Private mvarName As String = ""
    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    Private mvarType As String = ""
    Public Property Type() As String
        Get
            Type = mvarType
        End Get
        Set(ByVal Value As String)
            mvarType = Value
        End Set
    End Property

    Private mvarWidth As Integer = 0
    Public Property Width() As Integer
        Get
            Width = mvarWidth
        End Get
        Set(ByVal Value As Integer)
            mvarWidth = Value
        End Set
    End Property

    Private mvarHeight As Integer = 0
    Public Property Height() As Integer
        Get
            Height = mvarHeight
        End Get
        Set(ByVal Value As Integer)
            mvarHeight = Value
        End Set
    End Property

    Private mvarAcross As Integer = 0
    Public Property Across() As Integer
        Get
            Across = mvarAcross
        End Get
        Set(ByVal Value As Integer)
            mvarAcross = Value
        End Set
    End Property

    Private mvarGap As Integer = 0
    Public Property Gap() As Integer
        Get
            Gap = mvarGap
        End Get
        Set(ByVal Value As Integer)
            mvarGap = Value
        End Set
    End Property

    Private mvarVertOffset As Integer = 0
    Public Property VertOffset() As Integer
        Get
            VertOffset = mvarVertOffset
        End Get
        Set(ByVal Value As Integer)
            mvarVertOffset = Value
        End Set
    End Property

    Private mvarHorizOffset As Integer = 0
    Public Property HorizOffset() As Integer
        Get
            HorizOffset = mvarHorizOffset
        End Get
        Set(ByVal Value As Integer)
            mvarHorizOffset = Value
        End Set
    End Property

    ''' <summary>
    ''' Imports one label from an XML file. Returns the saved label ID, 0 if the user declines to
    ''' overwrite, -1 if the file has no rows, -2 if Save returned 0 or failed, and -3 on any other error.
    ''' </summary>
    Public Function Import(ByVal strLabelFilePath As String) As Integer
        ' The DataSet is disposed in the Finally block, so it is released on every return path,
        ' including the early Return 0 and Return -1.
        Dim xmlDS As New DataSet
        Dim i As Integer
        Dim table As DataTable
        Dim bExists As Boolean
        Dim strMsg As String
        Dim newElement As DalritroLabel.Element

        Try
            ' ReadXml infers the table layout from the file; a missing file or malformed XML
            ' throws here and ends in the -3 path.
            xmlDS.ReadXml(strLabelFilePath)

            ' Both checks are needed: a file with no inferable table gives zero tables, and
            ' Tables(0).Rows(0) below would otherwise throw.
            If xmlDS.Tables.Count > 0 AndAlso xmlDS.Tables(0).Rows.Count > 0 Then
                table = xmlDS.Tables(0)
                With Me
                    ' Header values come only from the first row. CInt or CStr on a missing column
                    ' or a DBNull value throws and is reported as -3. The ID read here is never
                    ' sent by Save, which looks the database ID up by name instead.
                    .ID = CInt(table.Rows(0).Item("ID"))
                    .Name = CStr(table.Rows(0).Item("LabelName"))
                    .Type = CStr(table.Rows(0).Item("LabelType"))
                    .Width = CInt(table.Rows(0).Item("Width"))
                    .Height = CInt(table.Rows(0).Item("Height"))
                    .Across = CInt(table.Rows(0).Item("Across"))
                    .Gap = CInt(table.Rows(0).Item("Gap"))
                    .HorizOffset = CInt(table.Rows(0).Item("OffsetH"))
                    .VertOffset = CInt(table.Rows(0).Item("OffsetV"))

                    ' Exists is kept in bExists because it decides both the Save mode and whether
                    ' old elements are deleted after the save.
                    bExists = .Exists
                    If bExists Then
                        strMsg = "The label name you are importing already exists." & vbCrLf & vbCrLf & "Do you want to overwrite with the imported label data?"
                        ' Only an explicit Yes overwrites; No returns 0 before anything is written
                        ' to the database.
                        If MsgBox(strMsg, vbYesNo + vbQuestion, "Overwrite Label") = vbYes Then
                            i = .Save(True)
                        Else
                            Return 0
                        End If
                    Else
                        i = .Save()
                    End If
                    ' Save returns -1 when it catches an error and the looked-up ID otherwise, so
                    ' a failure and a zero ID both end here as -2 without touching any elements.
                    If i <= 0 Then
                        Return -2
                    End If

                    'Save label elements
                    'first delete existing elements if they exist
                    If bExists Then
                        ' Old elements are deleted only after the header save returned a positive
                        ' value, so declining or a failed save leaves the existing elements
                        ' untouched. Matching is by name, the same key Save uses.
                        DoSql("DELETE FROM LabelElements WHERE LabelName='" & Replace(Me.Name, "'", "''") & "'", False)
                    End If
                    ' The inner Try catches only ArgumentException, which DataRow.Item raises for
                    ' a column name the table lacks. The loop then stops at that row, rows already
                    ' inserted stay, and Import still returns the label ID. Other errors, such as
                    ' CInt on a DBNull value, reach the outer handler and return -3 after the
                    ' header has already been saved.
                    Try
                        ' Every row becomes one element, including the first row that also
                        ' supplied the header, so a file with three rows inserts three elements.
                        For Each row As DataRow In xmlDS.Tables(0).Rows
                            'save element data
                            newElement = New Element
                            With newElement
                                ' The element is tied to its label by Me.Name, the same key used
                                ' by the DELETE above and by Save.
                                .LabelName = Me.Name
                                .Type = row.Item("ElementType").ToString
                                .X = CInt(row.Item("X"))
                                .Y = CInt(row.Item("Y"))
                                .Rotation = CInt(row.Item("Rotation"))
                                .Height = CInt(row.Item("ElementHeight"))
                                .PointSize = CInt(row.Item("PointSize"))
                                .Tag = row.Item("Tag").ToString
                                .Font = row.Item("Font").ToString
                                .FixedData = row.Item("FixedData").ToString
                                .DataField = row.Item("DataField").ToString
                                ' Insert shows its own errors in a message box and does not
                                ' rethrow, so a failed element insert neither stops the loop nor
                                ' changes the return value.
                                .Insert()
                            End With
                        Next ' row
                    Catch sae As ArgumentException
                        'Do nothing
                    End Try

                End With

            Else
                Return -1
            End If
            ' This is reached only after a positive save, so i holds the label's database ID.
            Return i

        Catch ex As Exception
            MsgBox("Import failed." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "System Error")
            Return -3

        Finally
            xmlDS.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' The check is by name only, so any existing row with the same LabelName counts, including
    ''' this label's own saved row. On an error it shows a message and returns True, which makes
    ''' Import ask about overwriting instead of inserting a second row.
    ''' </summary>
    Public Function Exists() As Boolean
        'check label to see if there are any other labels with the same name (look for other records having same name)
        Try
            ' Single quotes are doubled for the SQL literal; for example, O'Brien becomes
            ' 'O''Brien'.
            Return AreThereRecords("SELECT ID FROM Labels WHERE LabelName='" & Replace(Me.Name, "'", "''") & "'") > 0
        Catch ex As Exception
            MsgBox("Failed to check label exists." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "System Error - DalritroLabel.Exists()")
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Writes the header with an INSERT, or with an UPDATE keyed on LabelName when bOverWrite is
    ''' True, then reads the ID back by name. The ID property is neither written nor updated. If any
    ''' step throws, it shows a message and returns -1.
    ''' </summary>
    Public Function Save(Optional ByVal bOverWrite As Boolean = False) As Integer
        Dim sql As String
        Dim labelID As Integer = 0

        Try
            If bOverWrite Then
                ' The WHERE clause uses the current Name, so an overwrite can change every other
                ' column but leaves the label's name as it was.
                sql = "UPDATE Labels SET LabelName='" & Replace(Name, "'", "''") & "',LabelType='" & Replace(Type, "'", "''") & "',Width=" & Width & ",Height=" & Height & ",Across=" & Across & _
                      ",Gap=" & Gap & ",OffsetH=" & HorizOffset & ",OffsetV=" & VertOffset & " WHERE LabelName='" & Replace(Name, "'", "''") & "'"
            Else
                ' Numeric properties are concatenated as plain numbers, and only the two strings
                ' are quoted and escaped. ID is not in the column list; its value is obtained
                ' afterwards by the name lookup.
                sql = "INSERT INTO Labels (LabelName, LabelType, Width, Height, Across, Gap, OffsetH, OffsetV) VALUES ('" & Replace(Name, "'", "''") & "','" & Replace(Type, "'", "''") & "'," & Width & "," & Height & "," & Across & "," & Gap & "," & HorizOffset & "," & VertOffset & ")"
            End If
            DoSql(sql, False)
            ' The ID is found again by name, which is why Import checks Exists before choosing the
            ' insert path.
            labelID = CInt(GetField("SELECT ID FROM Labels WHERE LabelName='" & Replace(Name, "'", "''") & "'", "ID", "int", False))
            Return labelID

        Catch ex As Exception
            MsgBox("Failed to save label." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "System Error - DalritroLabel.Save()")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' One positioned item on a label, held in memory until Insert writes it as a LabelElements row
    ''' keyed by LabelName. It has no read, update or delete method of its own.
    ''' </summary>
    Public Class Element

        ''' <summary>
        ''' Import never sets this ID, and Insert never writes it.
        ''' </summary>
        Private mvarID As Integer = 0
        Public Property ID() As Integer
            Get
                ID = mvarID
            End Get
            Set(ByVal Value As Integer)
                mvarID = Value
            End Set
        End Property

        Private mvarLabelName As String = ""
        Public Property LabelName() As String
            Get
                LabelName = mvarLabelName
            End Get
            Set(ByVal Value As String)
                mvarLabelName = Value
            End Set
        End Property

        Private mvarType As String = ""
        Public Property Type() As String
            Get
                Type = mvarType
            End Get
            Set(ByVal Value As String)
                mvarType = Value
            End Set
        End Property

        Private mvarX As Integer = 0
        Public Property X() As Integer
            Get
                X = mvarX
            End Get
            Set(ByVal Value As Integer)
                mvarX = Value
            End Set
        End Property

        Private mvarY As Integer = 0
        Public Property Y() As Integer
            Get
                Y = mvarY
            End Get
            Set(ByVal Value As Integer)
                mvarY = Value
            End Set
        End Property

        Private mvarRotation As Integer = 0
        Public Property Rotation() As Integer
            Get
                Rotation = mvarRotation
            End Get
            Set(ByVal Value As Integer)
                mvarRotation = Value
            End Set
        End Property

        Private mvarPointSize As Integer = 0
        Public Property PointSize() As Integer
            Get
                PointSize = mvarPointSize
            End Get
            Set(ByVal Value As Integer)
                mvarPointSize = Value
            End Set
        End Property

        Private mvarHeight As Integer = 0
        Public Property Height() As Integer
            Get
                Height = mvarHeight
            End Get
            Set(ByVal Value As Integer)
                mvarHeight = Value
            End Set
        End Property

        Private mvarTag As String = ""
        Public Property Tag() As String
            Get
                Tag = mvarTag
            End Get
            Set(ByVal Value As String)
                mvarTag = Value
            End Set
        End Property

        Private mvarFont As String = ""
        Public Property Font() As String
            Get
                Font = mvarFont
            End Get
            Set(ByVal Value As String)
                mvarFont = Value
            End Set
        End Property

        Private mvarFixedData As String = ""
        Public Property FixedData() As String
            Get
                FixedData = mvarFixedData
            End Get
            Set(ByVal Value As String)
                mvarFixedData = Value
            End Set
        End Property

        Private mvarDataField As String = ""
        Public Property DataField() As String
            Get
                DataField = mvarDataField
            End Get
            Set(ByVal Value As String)
                mvarDataField = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds one INSERT with every string property quote-escaped and each numeric one
        ''' concatenated as a number. Any failure is shown in a message box and swallowed, so
        ''' callers cannot tell whether the row was written.
        ''' </summary>
        Public Sub Insert()
            Dim sqlString As String
            Try
                sqlString = "INSERT INTO LabelElements (LabelName, ElementType, X, Y, Rotation, PointSize, Height, Tag, Font, FixedData, DataField) VALUES ('" & _
                    Replace(LabelName, "'", "''") & "','" & Replace(Type, "'", "''") & "'," & X & "," & Y & "," & Rotation & "," & PointSize & "," & Height & ",'" & Replace(Tag, "'", "''") & "','" & Replace(Font, "'", "''") & "','" & Replace(FixedData, "'", "''") & "','" & Replace(DataField, "'", "''") & "')"
                DoSql(sqlString, False)
            Catch ex As Exception
                MsgBox("Failed to insert label element." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "System Error - DalritroLabel.Element.Insert()")
            End Try
        End Sub

    End Class

End Class
