Namespace Security
    ''' <summary>Materials (parts used on jobs and sales): who may see costs and set prices.</summary>
    Public Class MaterialSecurityGroup
        Inherits RecordSecurityGroup

        Public Sub New(codeKey As String)
            MyBase.New(codeKey, "Material", GetType(Data.Objects.Material))
            ViewCost = AddItem("ViewCost", "View Cost", "See unit and total cost prices and gross profit")
            ModifyPrice = AddItem("ModifyPrice", "Modify Price", "Change markup and sell prices")
        End Sub

        Public ReadOnly Property ViewCost As SecurityItem
        Public ReadOnly Property ModifyPrice As SecurityItem
    End Class
End Namespace
