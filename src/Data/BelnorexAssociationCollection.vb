Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace Data
    ''' <summary>The records of one association of an owner record, knowing that owner.</summary>
    Public Class BelnorexAssociationCollection(Of T)
        Inherits XPCollection(Of T)
        Implements IBelnorexAssociationCollection

        Public Sub New(session As Session, owner As BaseObject, propertyName As String)
            MyBase.New(session)
            RelatedObject = owner
            ' The stand-in keeps its association constructor Friend; its fields are set the same way.
            Dim member = owner.ClassInfo.GetMember(propertyName)
            Dim f = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            GetType(XPBaseCollection).GetField("Owner", f).SetValue(Me, owner)
            GetType(XPBaseCollection).GetField("OwnerMember", f).SetValue(Me, member)
            GetType(XPBaseCollection).GetField("RefMember", f).SetValue(Me, member.GetAssociatedMember())
        End Sub

        Public ReadOnly Property RelatedObject As BaseObject Implements IBelnorexAssociationCollection.RelatedObject
    End Class
End Namespace
