' Holds the state of a drag-and-drop link in plain settable fields: an argument dictionary that is
' created on demand, the current BaseObject, a Type, an integer ID and a form reference. No setter
' validates its value or checks it against another field.
Namespace xUi
Public Class BelnorexDragDropLinkInfo

    Private fArgs As Dictionary(Of String, Object)
    Private fCurrentObject As Data.Objects.BaseObject
    Private fDataType As Type
    Private fID As Int32
    Private fMonitor As Form

    Public ReadOnly Property Args() As Dictionary(Of String, Object)
        Get
            If fArgs Is Nothing Then
                fArgs = New Dictionary(Of String, Object)
            End If
            Return fArgs
        End Get
    End Property

    Public Property CurrentObject() As Data.Objects.BaseObject
        Get
            Return fCurrentObject
        End Get
        Set(ByVal value As Data.Objects.BaseObject)
            fCurrentObject = value
        End Set
    End Property

    Public Property DataType() As Type
        Get
            Return fDataType
        End Get
        Set(ByVal value As Type)
            fDataType = value
        End Set
    End Property

    Public Property ID() As Int32
        Get
            Return fID
        End Get
        Set(ByVal value As Int32)
            fID = value
        End Set
    End Property

    Public Property ParentForm() As Form
        Get
            Return fMonitor
        End Get
        Set(ByVal value As Form)
            fMonitor = value
        End Set
    End Property

End Class
End Namespace
