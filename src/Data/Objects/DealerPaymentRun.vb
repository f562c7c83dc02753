Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A run of dealer payments.</summary>
    Public Class DealerPaymentRun
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Holds the Date type's default until assigned. Nothing in this class links a run to
        ''' DealerPayment rows.
        ''' </summary>
        Private fRunDate As Date
        Public Property RunDate As Date
            Get
                Return fRunDate
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(RunDate), fRunDate, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Operand that lets criteria filter and sort runs by their date.
            ''' </summary>
            Public ReadOnly RunDate As OperandProperty = P("RunDate")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
