Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A stage of a sale; sold stages count as sold.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class SaleStatus
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Ties the new status to the XPO session that will load, track and save it.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored on each status row, so any number of stages can be flagged as sold.
        ''' </summary>
        Private fIsSold As Boolean
        Public Property IsSold As Boolean
            Get
                Return fIsSold
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSold), fIsSold, value)
            End Set
        End Property

        ''' <summary>
        ''' A stored integer kept apart from the class's SortField attribute, which names Title.
        ''' </summary>
        Private fSortOrder As Integer
        Public Property SortOrder As Integer
            Get
                Return fSortOrder
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(SortOrder), fSortOrder, value)
            End Set
        End Property

        ''' <summary>
        ''' Shadows hides the base FieldsClass, so SaleStatus.Fields gives typed operands for Title,
        ''' IsSold and SortOrder.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly IsSold As OperandProperty = P("IsSold")
            Public ReadOnly SortOrder As OperandProperty = P("SortOrder")
        End Class
        ''' <summary>
        ''' Shared instance with no path prefix, so its operands name this class's own properties.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
