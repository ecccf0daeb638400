Imports System.Web.Services.Protocols
''' <summary>
''' Holds the base fields shared by Invoice and PurchaseOrder, which each add one field of their
''' own.
''' </summary>
Public Class Document
    Public [Date] As Date
    Public Number As Integer
End Class

Public Class Invoice
    Inherits Document
    Public Total As Decimal
End Class

Public Class PurchaseOrder
    Inherits Document
    Public AuthorizedBy As String
End Class
