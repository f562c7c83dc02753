Imports DevExpress.XtraGrid.Views.Base
Imports Belnorex.Security

Namespace xUi
    Partial Class BaseDetailCollectionControl

        ''' <summary>The access permissions on the records the collection holds (Nothing when none guard them).</summary>
        Protected ReadOnly Property CollectionAccess As AccessSecurityGroup
            Get
                Dim type = Collection?.ObjectClassInfo?.ClassType
                Return If(type Is Nothing, Nothing, SecuritySystem.Structure.FindForType(Of ISecurityAccess)(type)?.Access)
            End Get
        End Property

        ''' <summary>
        ''' Makes the grid editable only when the control is not read-only and the user may modify
        ''' the records it lists.
        ''' </summary>
        Protected Overridable Sub UpdateSecuredUI()
            Dim view = TryCast(DatasourceControl?.MainView, ColumnView)
            If view Is Nothing Then Return
            Dim access = CollectionAccess
            view.OptionsBehavior.Editable = Not IsReadOnly AndAlso (access Is Nothing OrElse access.Modify.Allowed)
        End Sub

    End Class
End Namespace
