Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Partial Class BelnorexClientSelect

    ''' <summary>
    ''' Lists the clients matching what is typed: part of the trading or legal name, a phone number
    ''' (office or contact), the ABN or ACN, the suburb, the reference (CIDN or client number) and
    ''' the contact's name, all that are filled in together, within AdditionalCriteria; sites are
    ''' left out when HideSites is set.
    ''' </summary>
    Private Sub Search()
        If IsSearching Then Return
        Dim criteria As CriteriaOperator = AdditionalCriteria
        criteria = criteria.AddWith(AnyContains(txtTradingNameToSearch, Entity.Fields.TradingName, Entity.Fields.LegalName))
        criteria = criteria.AddWith(AnyContains(txtphoneToSearch, Entity.Fields.MainPhone, Entity.Fields.Contact1Phone, Entity.Fields.Contact1AltPhone))
        criteria = criteria.AddWith(AnyContains(txtABNToSearch, Entity.Fields.ABN, Entity.Fields.ACN))
        criteria = criteria.AddWith(AnyContains(txtSuburbToSearch, Entity.Fields.Suburb))
        criteria = criteria.AddWith(AnyContains(txtContact, Entity.Fields.Contact1DisplayName, Entity.Fields.Contact1FirstName, Entity.Fields.Contact1LastName))
        Dim ref = CStr(txtRef.EditValue)?.Trim
        If Not String.IsNullOrEmpty(ref) Then
            Dim refCriteria = AnyContains(txtRef, Entity.Fields.CIDN)
            Dim id As Integer
            If Integer.TryParse(ref, id) Then refCriteria = refCriteria.AddWith(New BinaryOperator(Entity.Fields.ID, New OperandValue(id), BinaryOperatorType.Equal), GroupOperatorType.Or)
            criteria = criteria.AddWith(refCriteria)
        End If
        If HideSites Then criteria = criteria.AddWith(New UnaryOperator(UnaryOperatorType.IsNull, Entity.Fields.ParentEntity))
        Searched = True
        Dim view As New XPView(fSession, GetType(Entity)) With {.Criteria = criteria}
        SearchColumns.Clear()
        AddColumn(view, Entity.Fields.ID)
        AddColumn(view, Entity.Fields.TradingName)
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In grdvClient.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).Concat(TileView1.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn))
            If Not String.IsNullOrEmpty(column.FieldName) Then AddColumn(view, column.FieldName)
        Next
        ClientView = view
    End Sub

    ''' <summary>The text of the box found in any of the fields (Nothing when the box is empty).</summary>
    Private Shared Function AnyContains(box As DevExpress.XtraEditors.TextEdit, ParamArray fields As OperandProperty()) As CriteriaOperator
        Dim text = CStr(box.EditValue)?.Trim
        If String.IsNullOrEmpty(text) Then Return Nothing
        Dim result As CriteriaOperator = Nothing
        For Each field In fields
            result = result.AddWith(New FunctionOperator(FunctionOperatorType.Contains, field, New OperandValue(text)), GroupOperatorType.Or)
        Next
        Return result
    End Function

End Class
