Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>What a kind of vendor service product records, and the titles of its data fields.</summary>
    <ComponentModel.DefaultProperty("Description")>
    <SortField("Description")>
    Public Class VendorServiceProductDescriptor
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fDescription As String
        Public Property Description As String
            Get
                Return fDescription
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Description), fDescription, value)
            End Set
        End Property

        ''' <summary>
        ''' This is stored as the enum's underlying number, so renumbering VendorServiceTypeEnum
        ''' changes the meaning of saved rows.
        ''' </summary>
        Private fServiceType As VendorServiceTypeEnum
        Public Property ServiceType As VendorServiceTypeEnum
            Get
                Return fServiceType
            End Get
            Set(value As VendorServiceTypeEnum)
                SetPropertyValue(NameOf(ServiceType), fServiceType, value)
            End Set
        End Property

        ''' <summary>
        ''' UiConfig is a Flags value, so one descriptor can switch on several of the optional
        ''' inputs at once.
        ''' </summary>
        Private fUiConfig As VendorServiceProductDescriptor.UiConfigEnum
        Public Property UiConfig As VendorServiceProductDescriptor.UiConfigEnum
            Get
                Return fUiConfig
            End Get
            Set(value As VendorServiceProductDescriptor.UiConfigEnum)
                SetPropertyValue(NameOf(UiConfig), fUiConfig, value)
            End Set
        End Property

        ''' <summary>
        ''' There are five fixed title slots, Data1Title to Data5Title, each set on its own.
        ''' </summary>
        Private fData1Title As String
        Public Property Data1Title As String
            Get
                Return fData1Title
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data1Title), fData1Title, value)
            End Set
        End Property

        Private fData2Title As String
        Public Property Data2Title As String
            Get
                Return fData2Title
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data2Title), fData2Title, value)
            End Set
        End Property

        Private fData3Title As String
        Public Property Data3Title As String
            Get
                Return fData3Title
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data3Title), fData3Title, value)
            End Set
        End Property

        Private fData4Title As String
        Public Property Data4Title As String
            Get
                Return fData4Title
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data4Title), fData4Title, value)
            End Set
        End Property

        Private fData5Title As String
        Public Property Data5Title As String
            Get
                Return fData5Title
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data5Title), fData5Title, value)
            End Set
        End Property

        ''' <summary>
        ''' Each member is a distinct power of two so members can be combined. For example, OrderRef
        ''' Or Quantity = 1 + 4 = 5, and a test such as (UiConfig And Quantity) &lt;&gt; 0 picks out
        ''' one flag.
        ''' </summary>
        <Flags>
        Public Enum UiConfigEnum
            ''' <summary>
            ''' Zero means no optional input is shown. It cannot be tested with And, because x And 0
            ''' is always 0.
            ''' </summary>
            None = 0
            OrderRef = 1
            OrderType = 2
            Quantity = 4
            ServiceNumber = 8
        End Enum

        ''' <summary>
        ''' Only plain operands are listed here, since this class has no reference properties to
        ''' nest through.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly ServiceType As OperandProperty = P("ServiceType")
            Public ReadOnly UiConfig As OperandProperty = P("UiConfig")
            Public ReadOnly Data1Title As OperandProperty = P("Data1Title")
            Public ReadOnly Data2Title As OperandProperty = P("Data2Title")
            Public ReadOnly Data3Title As OperandProperty = P("Data3Title")
            Public ReadOnly Data4Title As OperandProperty = P("Data4Title")
            Public ReadOnly Data5Title As OperandProperty = P("Data5Title")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
