Imports System.Data.OleDb
Imports IDAutomation.Windows.Forms.LinearBarCode
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter
End Class
