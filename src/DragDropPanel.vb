''' <summary>
''' One cell of Form1's box (grid) view. FillBoxGraphic sets the sublocation it shows (LocationID is
''' sublocations.id, SubLocation its xy, Location the box's long location) and the sample it holds;
''' Selected marks cells picked for moving, editing and the other sample actions.
''' </summary>
Public Class DragDropPanel
    Inherits Panel

    Public Property Selected As Boolean = False
    Public Property SampleID As Int64 = 0
    Public Property SampleNumber As String = ""
    Public Property LocationID As Long = 0
    Public Property SubLocation As String = ""
    Public Property BookInOut As String = ""
    Public Property Empty As Boolean = True
    ''' <summary>
    ''' The box's long location as text; hides Control.Location (the panel's position), which the
    ''' TableLayoutPanel still sets through the base type.
    ''' </summary>
    Public Shadows Property Location As String = ""
End Class
