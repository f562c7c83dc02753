Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A delivery/service zone of suburbs.</summary>
    <ComponentModel.DefaultProperty("Display")>
    <SortField("Display")>
    Public Class Geozone
        Inherits BaseObjectWithID

        ''' <summary>
        ''' The session is passed to the base, and the object is bound to that session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Display is named as a string in both the DefaultProperty and the SortField attributes on
        ''' the class, so renaming it requires changing those strings as well.
        ''' </summary>
        Private fDisplay As String
        Public Property Display As String
            Get
                Return fDisplay
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Display), fDisplay, value)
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
            ''' The operand name is a string literal and must match the Display property's name.
            ''' </summary>
            Public ReadOnly Display As OperandProperty = P("Display")
        End Class
        ''' <summary>
        ''' Shadows hides the base Fields, so Geozone.Fields exposes Display as well as the base
        ''' members.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
