Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Attributes.Data
Imports Belnorex.Data.Objects

Namespace Data

    ''' <summary>The look-ups both session kinds share.</summary>
    Friend Module SessionCore

        ''' <summary>The criteria, with the type's inactive records left out unless includeInactive.</summary>
        Function WithActive(type As Type, criteria As CriteriaOperator, includeInactive As Boolean) As CriteriaOperator
            ' With includeInactive the criteria passes through unchanged, even when it is Nothing.
            If includeInactive Then Return criteria
            ' The attribute is looked up with inherit True, so a type can take its active-flag
            ' field from a base class. A type with no attribute gets no filter.
            Dim flag = CType(Attribute.GetCustomAttribute(type, GetType(ActiveFlagFieldAttribute), True), ActiveFlagFieldAttribute)
            If flag Is Nothing Then Return criteria
            ' This keeps records whose flag differs from the inactive value. For example,
            ' FieldName "Inactive" with InactiveValue True gives Inactive = False.
            Dim active As CriteriaOperator = New BinaryOperator(New OperandProperty(flag.FieldName), New OperandValue(Not flag.InactiveValue), BinaryOperatorType.Equal)
            ' When there is no caller criteria, the active test alone becomes the criteria.
            If criteria Is Nothing Then Return active
            Return CriteriaOperator.And(criteria, active)
        End Function

        Function GetView(s As Session, type As Type, criteria As CriteriaOperator, includeInactive As Boolean) As XPView
            Dim v As New XPView(s, type)
            v.Criteria = WithActive(type, criteria, includeInactive)
            Return v
        End Function

        ''' <summary>
        ''' A sorting of Nothing uses the collection constructor without sort properties, leaving
        ''' XPO's default order.
        ''' </summary>
        Function GetCollection(Of T)(s As Session, criteria As CriteriaOperator, includeInactive As Boolean, sorting As SortProperty()) As XPCollection(Of T)
            Dim c = WithActive(GetType(T), criteria, includeInactive)
            If sorting Is Nothing Then Return New XPCollection(Of T)(s, c)
            Return New XPCollection(Of T)(s, c, sorting)
        End Function

        Function Count(s As Session, type As Type, criteria As CriteriaOperator, includeInactive As Boolean) As Integer
            ' Count() is evaluated on the server over the filtered set. A Nothing result from
            ' Evaluate becomes 0.
            Return CInt(If(s.Evaluate(type, CriteriaOperator.Parse("Count()"), WithActive(type, criteria, includeInactive)), 0))
        End Function

        Function GetDefault(Of T)(s As Session) As T
            ' FindObject returns the first object whose IsDefault is True, or Nothing when there
            ' is none.
            Return s.FindObject(Of T)(New BinaryOperator(New OperandProperty("IsDefault"), New OperandValue(True), BinaryOperatorType.Equal))
        End Function

        Sub Audit(auditEvent As String, comment As String, Optional linkTable As String = Nothing, Optional value As String = Nothing)
            ' The audit row is written and committed in its own session, so the caller's
            ' uncommitted changes are neither saved with it nor needed for it.
            Using s = DataModule.CreateSession("Audit")
                Dim a As New Audit(s.This) With {.AuditEvent = auditEvent, .Comment = comment, .LinkTable = linkTable, .Value = value}
                a.Save()
                s.CommitChanges()
            End Using
        End Sub
    End Module
End Namespace
