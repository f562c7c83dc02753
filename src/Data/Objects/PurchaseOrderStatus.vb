Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A stage of a purchase order.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class PurchaseOrderStatus
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Stores one stage of a purchase order as a lookup record: a title plus two flags for
        ''' whether the stage counts as ordered or as closed. Each setter goes through XPO's
        ''' SetPropertyValue, so the change is tracked and announced before saving. The nested
        ''' FieldsClass and the shared Fields instance give typed criteria operands named after
        ''' these same properties, so filters can be written without string literals.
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

        Private fIsOrdered As Boolean
        Public Property IsOrdered As Boolean
            Get
                Return fIsOrdered
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsOrdered), fIsOrdered, value)
            End Set
        End Property

        Private fIsClosed As Boolean
        Public Property IsClosed As Boolean
            Get
                Return fIsClosed
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsClosed), fIsClosed, value)
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base FieldsClass so that PurchaseOrderStatus.Fields also offers this type's
        ''' own operands. The strings given to P must match the property names exactly, or criteria
        ''' built from them name a member that doesn't exist.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            ''' <summary>
            ''' The name-taking constructor lets another class's FieldsClass nest these operands
            ''' under its reference path, the way QuoteTool.FieldsClass does for Vendor.
            ''' </summary>
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly IsOrdered As OperandProperty = P("IsOrdered")
            Public ReadOnly IsClosed As OperandProperty = P("IsClosed")
        End Class
        ''' <summary>
        ''' The shared root instance has no path prefix, so its operands name properties directly on
        ''' PurchaseOrderStatus.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
