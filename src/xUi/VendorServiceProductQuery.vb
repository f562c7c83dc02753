Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Namespace xUi
    ''' <summary>The product lists the add-service panels offer, loaded in the background.</summary>
    Friend Module VendorServiceProductQuery

        ''' <summary>
        ''' Products of a service type, of one family when a family is given, whose title, commission
        ''' code and base commission contain the texts given; obsolete products only when asked.
        ''' </summary>
        Public Function ProductCriteria(serviceType As VendorServiceTypeEnum, familyId As Object, title As String, commissionCode As String, baseCommission As String, includeObsolete As Boolean) As CriteriaOperator
            Dim c As CriteriaOperator = New BinaryOperator(VendorServiceProduct.Fields.ServiceType, New OperandValue(serviceType), BinaryOperatorType.Equal)
            If familyId IsNot Nothing Then c = c.AddWith(New BinaryOperator(New OperandProperty("Descriptor.ID"), New OperandValue(familyId), BinaryOperatorType.Equal))
            If Not String.IsNullOrWhiteSpace(title) Then c = c.AddWith(New FunctionOperator(FunctionOperatorType.Contains, VendorServiceProduct.Fields.Title, New OperandValue(title.Trim)))
            If Not String.IsNullOrWhiteSpace(commissionCode) Then c = c.AddWith(New FunctionOperator(FunctionOperatorType.Contains, VendorServiceProduct.Fields.CommissionCode, New OperandValue(commissionCode.Trim)))
            Dim baseComm As Decimal
            If Decimal.TryParse(baseCommission, baseComm) Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.TotalBaseSaleCommission, New OperandValue(baseComm), BinaryOperatorType.Equal))
            If Not includeObsolete Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.IsObsolete, New OperandValue(False), BinaryOperatorType.Equal))
            Return c
        End Function

        ''' <summary>A view of the products matching the criteria with the key, title and the columns of the list that shows them.</summary>
        Public Async Function LoadProductsAsync(session As Session, criteria As CriteriaOperator, columns As IEnumerable(Of String)) As Task(Of XPView)
            Dim view As New XPView(session, GetType(VendorServiceProduct)) With {.Criteria = criteria}
            Dim names As New List(Of String) From {"ID", VendorServiceProduct.Fields.Title.PropertyName, VendorServiceProduct.Fields.Description.PropertyName}
            names.AddRange(columns.Where(Function(n) Not String.IsNullOrEmpty(n)))
            For Each name In names.Distinct
                view.AddProperty(name)
            Next
            Await Task.Run(Sub() view.Count.ToString())
            Return view
        End Function
    End Module
End Namespace
