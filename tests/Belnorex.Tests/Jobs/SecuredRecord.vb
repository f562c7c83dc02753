Imports DevExpress.Xpo
Imports Belnorex.Attributes.Data
Imports Belnorex.Data.Objects

''' <summary>A record type with one field only holders of the commission permission may see.</summary>
Public Class SecuredRecord
    Inherits BaseObjectWithID

    ''' <summary>
    ''' XPO builds persistent objects through this session constructor.
    ''' </summary>
    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    Private fNote As String
    Public Property Note As String
        Get
            Return fNote
        End Get
        Set(value As String)
            ' SetPropertyValue stores the value in the backing field and raises the change
            ' notification XPO uses to track edits.
            SetPropertyValue(NameOf(Note), fNote, value)
        End Set
    End Property

    Private fCommission As Decimal
    ''' <summary>
    ''' The attribute ties Commission to the named permission string. Note carries no such
    ''' attribute, so it stays visible to everyone.
    ''' </summary>
    <SecureField("VendorServiceCommission.Access.Modify")>
    Public Property Commission As Decimal
        Get
            Return fCommission
        End Get
        Set(value As Decimal)
            SetPropertyValue(NameOf(Commission), fCommission, value)
        End Set
    End Property
End Class
