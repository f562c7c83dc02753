Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A user's own program settings.</summary>
    Public Class UserSettings
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Binds the settings to their owning session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' A new settings record starts with False, as no default is set.
        ''' </summary>
        Private fShowHeader As Boolean
        Public Property ShowHeader As Boolean
            Get
                Return fShowHeader
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(ShowHeader), fShowHeader, value)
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
            ''' The only operand beyond those inherited from the base field class.
            ''' </summary>
            Public ReadOnly ShowHeader As OperandProperty = P("ShowHeader")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
