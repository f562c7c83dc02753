Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects

Partial Class BelnorexGridVendorServiceQualification

    ''' <summary>
    ''' Shows a qualification in the detail editors and makes it the one the panel acts on;
    ''' Nothing clears them. The editors are read-only while the control is. An editor whose
    ''' field the qualification does not have stays empty and disabled.
    ''' </summary>
    Private Sub BindVscDetails(vsc As VendorServiceQualification)
        CurrentBoundVsc = vsc
        Dim editors As New Dictionary(Of BaseEdit, String) From {
            {luSite, "Site"}, {cboCategory, "Category"}, {luStatus, "Status"}, {luCostApproval, "CostApproval"},
            {txtEstimatedCosts, "EstimatedCosts"}, {txtFinalisedCosts, "FinalisedCosts"}, {chkIsSubmitted, "IsSubmitted"},
            {txtSubmissionRef, "SubmissionReference"}, {chkIsCompleted, "IsCompleted"}, {chkIsPartnerAcknowledged, "IsPartnerAcknowledged"},
            {txtConnectionDetails, "ConnectionDetails"}, {txtResultDetails, "ResultDetails"}, {txtComments, "Comments"}}
        For Each editor In editors.Keys
            editor.DataBindings.Clear()
            editor.EditValue = Nothing
        Next
        If vsc Is Nothing Then Return
        For Each pair In editors
            Dim has = vsc.GetType.GetProperty(pair.Value) IsNot Nothing
            pair.Key.Enabled = has
            pair.Key.Properties.ReadOnly = IsReadOnly
            If Not has Then Continue For
            Dim b As New Binding("EditValue", vsc, pair.Value, True, DataSourceUpdateMode.OnPropertyChanged)
            If pair.Key Is cboCategory Then
                AddHandler b.Format, Sub(s, e) e.Value = TryCast(e.Value, VendorServiceQualificationCategory)?.Title
                AddHandler b.Parse, Sub(s, e) e.Value = If(String.IsNullOrEmpty(CStr(e.Value)), Nothing, vsc.Session.FindObject(Of VendorServiceQualificationCategory)(New BinaryOperator(VendorServiceQualificationCategory.Fields.Title, New OperandValue(CStr(e.Value)), BinaryOperatorType.Equal)))
            End If
            pair.Key.DataBindings.Add(b)
        Next
    End Sub

End Class
