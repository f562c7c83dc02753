Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace Data
    ''' <summary>The records of one association of an owner record, knowing that owner.</summary>
    Public Class BelnorexAssociationCollection(Of T)
        Inherits XPCollection(Of T)
        Implements IBelnorexAssociationCollection

        Public Sub New(session As Session, owner As BaseObject, propertyName As String)
            MyBase.New(session, owner, owner.ClassInfo.GetMember(propertyName))
            RelatedObject = owner
        End Sub

        ''' <summary>The records that name the owner by a link (an attachment's type and id), this session's changes included.</summary>
        Public Sub New(session As Session, owner As BaseObject, link As CriteriaOperator)
            MyBase.New(PersistentCriteriaEvaluationBehavior.InTransaction, session, link)
            RelatedObject = owner
        End Sub

        Public ReadOnly Property RelatedObject As BaseObject Implements IBelnorexAssociationCollection.RelatedObject
    End Class
End Namespace
