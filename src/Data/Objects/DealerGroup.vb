Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>Dealers grouped together, e.g. to share views.</summary>
    <ComponentModel.DefaultProperty("Name")>
    <SortField("Name")>
    Public Class DealerGroup
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Unlike the other lookups, this class uses Name, not Title, as its DefaultProperty and
        ''' SortField.
        ''' </summary>
        Private fName As String
        Public Property Name As String
            Get
                Return fName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Name), fName, value)
            End Set
        End Property

        ''' <summary>
        ''' Other end of Dealer.DealerGroups. Both sides are collections, so membership is a
        ''' many-to-many link that can be edited from either object and shows on both.
        ''' </summary>
        <Association("DealerGroups-Dealers")>
        Public ReadOnly Property Dealers As XPCollection(Of Dealer)
            Get
                Return GetCollection(Of Dealer)(NameOf(Dealers))
            End Get
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Name As OperandProperty = P("Name")
            ''' <summary>
            ''' Plain operand for the member collection, used when criteria test a group's dealers.
            ''' </summary>
            Public ReadOnly Dealers As OperandProperty = P("Dealers")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
