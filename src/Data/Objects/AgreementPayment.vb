Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A payment received against a call plan agreement.</summary>
    Public Class AgreementPayment
        Inherits Payment

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fAgreement As CallPlan
        ''' <summary>
        ''' The association name pairs this reference with the payment collection of CallPlan, so
        ''' XPO updates both sides together.
        ''' </summary>
        <Association("CallPlan-Payments")>
        Public Property Agreement As CallPlan
            Get
                Return fAgreement
            End Get
            Set(value As CallPlan)
                SetPropertyValue(NameOf(Agreement), fAgreement, value)
            End Set
        End Property

        ''' <summary>
        ''' A plain reference with no association, so the category keeps no list of its payments.
        ''' </summary>
        Private fCategory As PaymentCategory
        Public Property Category As PaymentCategory
            Get
                Return fCategory
            End Get
            Set(value As PaymentCategory)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        Private fComment As String
        Public Property Comment As String
            Get
                Return fComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comment), fComment, value)
            End Set
        End Property

        ''' <summary>
        ''' Inherits the Payment operands, so fields of both classes share the same path prefix.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits Payment.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Each access builds a new nested instance, so AgreementPayment.Fields.Agreement gives
            ''' operands starting "Agreement.".
            ''' </summary>
            Public ReadOnly Property Agreement As CallPlan.FieldsClass
                Get
                    Return New CallPlan.FieldsClass(GetNestedName("Agreement"))
                End Get
            End Property
            ''' <summary>
            ''' Gives operands starting "Category." for criteria on the payment category.
            ''' </summary>
            Public ReadOnly Property Category As PaymentCategory.FieldsClass
                Get
                    Return New PaymentCategory.FieldsClass(GetNestedName("Category"))
                End Get
            End Property
            Public ReadOnly Comment As OperandProperty = P("Comment")
        End Class
        ''' <summary>
        ''' The root instance, with operands that carry no prefix; it shadows the Payment one.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
