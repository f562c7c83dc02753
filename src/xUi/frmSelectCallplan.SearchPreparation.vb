Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects

Namespace xUi
    Partial Class frmSelectCallplan

        ''' <summary>
        ''' Readies the shared dialog for a search: the category asked for, the filters of the last
        ''' search cleared, and the plans whose title or description contains the text shown.
        ''' </summary>
        Public Sub Prepare(category As Integer, productSearch As String)
            fCategory = category
            SelectedProductId = 0
            grdvSelectCallPlan.ClearColumnsFilter()
            If String.IsNullOrWhiteSpace(productSearch) Then
                grdvSelectCallPlan.ActiveFilterCriteria = Nothing
            Else
                Dim text As New OperandValue(productSearch.Trim)
                grdvSelectCallPlan.ActiveFilterCriteria = New GroupOperator(GroupOperatorType.Or,
                    New FunctionOperator(FunctionOperatorType.Contains, CallPlanProduct.Fields.Title, text),
                    New FunctionOperator(FunctionOperatorType.Contains, CallPlanProduct.Fields.Description, text))
            End If
        End Sub

    End Class
End Namespace
