Imports System.ComponentModel
Imports Belnorex.Data.Objects

''' <summary>
''' One line of an imported DPT quote sheet: its sheet row, quantity, description and comments,
''' the product codes and revenues it gives, and the annual and once-off products matched to it.
''' </summary>
Public Class DPTLine
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Only the AnnualProduct and OnceOffProduct setters raise this event; changes to the other
    ''' settable properties send no notification.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The productCode argument becomes AnnualProductCode. OnceOffProductCode, KeyCode and both
    ''' discounts start at their defaults.
    ''' </summary>
    Public Sub New(row As Integer, quantity As Decimal, annualProduct As VendorServiceProduct, onceOffProduct As VendorServiceProduct, description As String,
                   productCode As String, annualRetailRevenue As Decimal, onceOffRetailRevenue As Decimal, comments As String)
        Me.Row = row
        Me.Quantity = quantity
        ' The products are stored through their fields, so constructing a line raises no
        ' PropertyChanged.
        fAnnualProduct = annualProduct
        fOnceOffProduct = onceOffProduct
        Me.Description = description
        AnnualProductCode = productCode
        Me.AnnualRetailRevenue = annualRetailRevenue
        Me.OnceOffRetailRevenue = onceOffRetailRevenue
        Me.Comments = comments
    End Sub

    Public ReadOnly Property Row As Integer
    Public ReadOnly Property Quantity As Decimal
    Public ReadOnly Property Description As String
    Public ReadOnly Property Comments As String
    Public ReadOnly Property AnnualRetailRevenue As Decimal
    Public ReadOnly Property OnceOffRetailRevenue As Decimal
    ''' <summary>
    ''' Empty rather than Nothing by default, so code reading the codes never gets a null unless one
    ''' is assigned.
    ''' </summary>
    Public Property AnnualProductCode As String = String.Empty
    Public Property OnceOffProductCode As String = String.Empty
    Public Property KeyCode As String = String.Empty
    Public Property AnnualDiscount As Decimal
    Public Property OnceOffDiscount As Decimal

    Private fAnnualProduct As VendorServiceProduct
    ''' <summary>
    ''' The setter raises PropertyChanged on every assignment, even when the value is unchanged, so
    ''' anything bound to it refreshes each time.
    ''' </summary>
    Public Property AnnualProduct As VendorServiceProduct
        Get
            Return fAnnualProduct
        End Get
        Set(value As VendorServiceProduct)
            fAnnualProduct = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(AnnualProduct)))
        End Set
    End Property

    Private fOnceOffProduct As VendorServiceProduct
    ''' <summary>
    ''' Like AnnualProduct, every assignment notifies, whether or not the product changed.
    ''' </summary>
    Public Property OnceOffProduct As VendorServiceProduct
        Get
            Return fOnceOffProduct
        End Get
        Set(value As VendorServiceProduct)
            fOnceOffProduct = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(OnceOffProduct)))
        End Set
    End Property
End Class
