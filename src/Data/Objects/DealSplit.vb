Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>How a sale is split between dealers.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class DealSplit
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Title is both the DefaultProperty and the SortField of the class, so it is the text
        ''' shown for a split where the UI reads DefaultProperty. Empty or duplicate titles are not
        ''' checked here.
        ''' </summary>
        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
        End Class
        ''' <summary>
        ''' Shared root instance whose operands carry no path prefix. Shadows hides the base class's
        ''' Fields, so DealSplit.Fields exposes Title as well.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
