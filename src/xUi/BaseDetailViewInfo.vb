' Keeps a LayoutControl's saved layout as a serializable string and round-trips the whole object
' through DataContract XML. GetXml first captures the control's current layout into the backing
' field, then serializes every data member. LoadXml deserializes into a temporary object and
' copies its public properties back, so assigning LayoutInfo pushes the stored layout into the
' attached control.
Imports DevExpress.XtraLayout
Imports System.Runtime.Serialization
Imports Belnorex.Extensions


Namespace xUi
''' <summary>
''' Small class to encapsulate a bunch of UI properties.
''' </summary>
''' <remarks></remarks>
<DataContract>
Public Class BaseDetailViewInfo
    Private fLayout As LayoutControl

    Public Sub New(Layout As LayoutControl)
        fLayout = Layout
    End Sub

    ''' <summary>
    ''' serialize this to xml, including the current layout
    ''' </summary>
    Public Function GetXml() As String
        ' Using the runtime type means data members declared on derived classes are written too.
        Dim DataContractSerializer = New DataContractSerializer(Me.[GetType]())
        ' Must run before WriteObject so the serialized LayoutInfo matches the control as it is
        ' now.
        UpdateLayoutInfo()

        Using MemoryStream = New IO.MemoryStream()
            DataContractSerializer.WriteObject(MemoryStream, Me)
            MemoryStream.Seek(0, IO.SeekOrigin.Begin)
            Using sr = New IO.StreamReader(MemoryStream)
                Return sr.ReadToEnd()
            End Using
        End Using

    End Function

    Public Sub LoadXml(Value As String)
        Dim DataContractSerializer = New DataContractSerializer(Me.[GetType]())
        Using MemoryStream As IO.MemoryStream = Value.AsStream
            Dim obj As BaseDetailViewInfo = DirectCast(DataContractSerializer.ReadObject(MemoryStream), BaseDetailViewInfo)
            ' Every public instance property of the runtime type is copied, so each needs both a
            ' getter and a setter; setting LayoutInfo then restores the layout.
            For Each p In Me.[GetType]().GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                p.SetValue(Me, p.GetValue(obj, Nothing), Nothing)
            Next
        End Using

    End Sub

    Private fLayoutInfo As String
    <DataMember>
    Public Property LayoutInfo() As String
        Get
            Return fLayoutInfo
        End Get
        Set(ByVal value As String)
            fLayoutInfo = value
            ' DataContractSerializer builds objects without running a constructor, so the
            ' deserialized copy has no layout control and this check lets its LayoutInfo be set
            ' without restoring anything.
            If fLayout IsNot Nothing Then
                RestoreLayoutInfo()
            End If
        End Set
    End Property

    Public Sub RestoreLayoutInfo()
        ' Requires the layout control given to the constructor.
        Using ms = LayoutInfo.AsStream
            fLayout.RestoreLayoutFromStream(ms)
        End Using
    End Sub

    Public Sub UpdateLayoutInfo()
        Using ms As New IO.MemoryStream
            fLayout.SaveLayoutToStream(ms)
            ' Writes the field rather than the property so the freshly saved layout is not
            ' restored back into the same control.
            fLayoutInfo = ms.AsString
        End Using
    End Sub
End Class
End Namespace
