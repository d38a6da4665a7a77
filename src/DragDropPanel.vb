Public Class DragDropPanel
    Inherits Panel
End Class
