Imports Belnorex.Data.Objects

Namespace Security
    ''' <summary>
    ''' The whole security structure: one group per kind of record, keyed by the record type's name
    ''' ("Sale.Access.Modify", "Entity.Access.View"), each with its permissions.
    ''' </summary>
    Public Class SecurityRootGroup
        Inherits SecurityGroup

        ''' <summary>
        ''' The tree is built in this order, and each call adds its group to Items, so Descendants,
        ''' FindByKey and FindForType meet the groups in this order. Child keys carry no "BMS"
        ''' prefix: the Sale group's key is "Sale" and its access group's key is "Sale.Access".
        ''' </summary>
        Public Sub New()
            MyBase.New("BMS", "Permissions")
            ' This group's key is "Entity", not "Client", so its permissions are found under
            ' "Entity.Access.*" even though the property is named Client.
            Client = Record("Entity", "Client", GetType(Entity))
            Dealer = Record("Dealer", "Dealer", GetType(Data.Objects.Dealer))
            Sale = Record("Sale", "Sale", GetType(Data.Objects.Sale))
            VendorService = Record("VendorService", "Vendor Service", GetType(Data.Objects.VendorService))
            VendorServiceCommission = Record("VendorServiceCommission", "Vendor Service Commission", GetType(Data.Objects.VendorServiceCommission))
            VendorServiceQualification = Record("VendorServiceQualification", "Service Qualification", GetType(Data.Objects.VendorServiceQualification))
            Job = Record("Job", "Job", GetType(Data.Objects.Job))
            Project = Record("Project", "Project", GetType(Data.Objects.Project))
            ' Material is built as its own group type from its key alone; no record type is passed
            ' here, unlike the Record calls.
            Material = Add(New MaterialSecurityGroup("Material"))
            Note = Record("Note", "Note", GetType(Data.Objects.Note))
            Attachment = Record("Attachment", "Attachment", GetType(Data.Objects.Attachment))
            Contact = Record("Contact", "Contact", GetType(Data.Objects.Contact))
            CallPlan = Record("CallPlan", "Call Plan", GetType(Data.Objects.CallPlan))
            Expense = Record("Expense", "Expense", GetType(Data.Objects.Expense))
            Part = Record("Part", "Part", GetType(Data.Objects.Part))
            PurchaseOrder = Record("PurchaseOrder", "Purchase Order", GetType(Data.Objects.PurchaseOrder))
            Supplier = Record("Supplier", "Supplier", GetType(Data.Objects.Supplier))
            DealerPayment = Record("DealerPayment", "Dealer Payment", GetType(Data.Objects.DealerPayment))
            Announcement = Record("Announcement", "Announcement", GetType(Data.Objects.Announcement))
            User = Record("User", "User", GetType(Data.Objects.User))
            UserRole = Record("UserRole", "User Role", GetType(Data.Objects.UserRole))
            UICustomisation = Record("UICustomisation", "Saved View", GetType(Data.Objects.UICustomisation))
        End Sub

        ''' <summary>
        ''' Add sets the root as the group's Parent and returns the same instance, so each property
        ''' below holds the object that is in Items.
        ''' </summary>
        Private Function Record(key As String, title As String, type As Type) As RecordSecurityGroup
            Return Add(New RecordSecurityGroup(key, title, type))
        End Function

        ''' <summary>
        ''' Each property is read-only and set once, in the constructor.
        ''' </summary>
        Public ReadOnly Property Client As RecordSecurityGroup
        Public ReadOnly Property Dealer As RecordSecurityGroup
        Public ReadOnly Property Sale As RecordSecurityGroup
        Public ReadOnly Property VendorService As RecordSecurityGroup
        Public ReadOnly Property VendorServiceCommission As RecordSecurityGroup
        Public ReadOnly Property VendorServiceQualification As RecordSecurityGroup
        Public ReadOnly Property Job As RecordSecurityGroup
        Public ReadOnly Property Project As RecordSecurityGroup
        Public ReadOnly Property Material As MaterialSecurityGroup
        Public ReadOnly Property Note As RecordSecurityGroup
        Public ReadOnly Property Attachment As RecordSecurityGroup
        Public ReadOnly Property Contact As RecordSecurityGroup
        Public ReadOnly Property CallPlan As RecordSecurityGroup
        Public ReadOnly Property Expense As RecordSecurityGroup
        Public ReadOnly Property Part As RecordSecurityGroup
        Public ReadOnly Property PurchaseOrder As RecordSecurityGroup
        Public ReadOnly Property Supplier As RecordSecurityGroup
        Public ReadOnly Property DealerPayment As RecordSecurityGroup
        Public ReadOnly Property Announcement As RecordSecurityGroup
        Public ReadOnly Property User As RecordSecurityGroup
        Public ReadOnly Property UserRole As RecordSecurityGroup
        Public ReadOnly Property UICustomisation As RecordSecurityGroup

        ''' <summary>
        ''' The group of type T that guards records of the given type (or of its nearest base type
        ''' that has one); Nothing when none does.
        ''' </summary>
        Public Function FindForType(Of T As Class)(recordType As Type) As T
            ' The whole tree is walked again on every call; only groups that implement
            ' ISecurityAccess are kept as candidates.
            Dim groups = Descendants.OfType(Of ISecurityAccess).ToList
            Dim rt = recordType
            ' The loop climbs the type's base chain. For example, a type derived from Sale with no
            ' group of its own finds nothing on the first pass, moves to Sale and returns the Sale
            ' group.
            While rt IsNot Nothing
                ' Both tests must hold. A group whose ForType matches but that is not a T is
                ' passed over, and the search goes on up the base types.
                Dim match = groups.FirstOrDefault(Function(g) g.ForType Is rt AndAlso TypeOf g Is T)
                If match IsNot Nothing Then Return DirectCast(match, T)
                rt = rt.BaseType
            End While
            ' This is reached once the chain has passed Object, whose BaseType is Nothing.
            Return Nothing
        End Function

        ''' <summary>The item with this code key, or Nothing.</summary>
        Public Function FindByKey(codeKey As String) As SecurityItem
            ' Keys match ignoring case. If two items shared a key, the first in depth-first order
            ' would be returned.
            Return Descendants.FirstOrDefault(Function(i) String.Equals(i.CodeKey, codeKey, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class
End Namespace
