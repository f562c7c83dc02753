Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A custom field records of a kind can carry.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class ItemField
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        ''' <summary>
        ''' LinkType uses ItemValue's ItemValueLinkTypeEnum, the same enum ItemValue and
        ''' ItemValueTemplate store. Nothing here keeps a field's LinkType in line with its values.
        ''' </summary>
        Private fLinkType As ItemValue.ItemValueLinkTypeEnum
        Public Property LinkType As ItemValue.ItemValueLinkTypeEnum
            Get
                Return fLinkType
            End Get
            Set(value As ItemValue.ItemValueLinkTypeEnum)
                SetPropertyValue(NameOf(LinkType), fLinkType, value)
            End Set
        End Property

        ''' <summary>
        ''' ValueType decides which column ItemValue.Value reads and writes: Number uses
        ''' ValueNumber, Date and DateTime use ValueDate, Bit uses ValueBoolean, and every other
        ''' member, including List, uses ValueText.
        ''' </summary>
        Private fValueType As ItemField.ValueTypeEnum
        Public Property ValueType As ItemField.ValueTypeEnum
            Get
                Return fValueType
            End Get
            Set(value As ItemField.ValueTypeEnum)
                SetPropertyValue(NameOf(ValueType), fValueType, value)
            End Set
        End Property

        ''' <summary>
        ''' Values is a free string, and nothing in this class parses or checks it.
        ''' </summary>
        Private fValues As String
        Public Property Values As String
            Get
                Return fValues
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Values), fValues, value)
            End Set
        End Property

        ''' <summary>
        ''' XPO stores enum properties as their integer position by default (None is 0, List is 6).
        ''' Adding a member anywhere but the end would shift the meaning of stored values.
        ''' </summary>
        Public Enum ValueTypeEnum
            None
            Text
            Number
            [Date]
            DateTime
            Bit
            List
            IsNull
        End Enum

        ''' <summary>
        ''' Shadows hides the base FieldsClass so criteria can name Title, LinkType, ValueType and
        ''' Values.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly LinkType As OperandProperty = P("LinkType")
            Public ReadOnly ValueType As OperandProperty = P("ValueType")
            Public ReadOnly Values As OperandProperty = P("Values")
        End Class
        ''' <summary>
        ''' This shared instance with no property name addresses ItemField's top-level properties.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
