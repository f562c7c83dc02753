' Button editor paired with RepositoryItemServiceContractProductEdit. Its shared constructor
' registers that settings type before first use, and Properties exposes the base settings typed as
' that class.
Imports DevExpress.Utils
Imports DevExpress.Utils.ToolTip
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls


Namespace xUi
<ToolboxBitmap(GetType(Belnorex.Resources.Images), "contract_16")>
Public Class ServiceContractProductEdit
    Inherits ButtonEdit

    ' static constructor. 
    Shared Sub New()
        RepositoryItemServiceContractProductEdit.RegisterCustomEdit()
    End Sub

    Public Overrides ReadOnly Property EditorTypeName As String
        Get
            ' The editor registry looks editors up by this name.
            Return "ServiceContractProductEdit"
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Properties As RepositoryItemServiceContractProductEdit
        Get
            ' Nothing if the settings object is of another type.
            Return TryCast(MyBase.Properties, RepositoryItemServiceContractProductEdit)
        End Get
    End Property

End Class
End Namespace
