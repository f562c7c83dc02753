''' <summary>A product chosen to add as a service: its id and quantity, and for "add all" every product id listed.</summary>
Public Class AddProductEventArgs
    Inherits EventArgs

    Public Sub New(productId As Integer, quantity As Double)
        Me.ProductID = productId
        Me.Quantity = quantity
    End Sub

    Public ReadOnly Property ProductID As Integer
    Public ReadOnly Property Quantity As Double
    Public Property BatchProductIds As Integer() = {}
End Class
