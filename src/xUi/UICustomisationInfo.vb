' Turns the layout of DevExpress grid and widget views into strings that travel inside
' DataContract-serialised objects. GetXml in the base class raises BeforeXmlSerilisation so a
' subclass can copy the live layout into its data members before they are written. LoadXml reads a
' fresh object and copies every DataMember property onto the current one through its setters, and
' those setters push the layout back into the attached view. Each subclass holds a reference to
' its view until disposed, and clearing that reference stops further restores.
Imports System.Drawing
Imports System.IO
Imports System.Runtime.Serialization
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking2010.Views.Widget
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports Belnorex.Extensions

Namespace xUi

    <DataContract()>
    Public Class GridViewCustomisationInfo
        Inherits UICustomisationInfo
        Implements IDisposable
        Public Sub New(ByVal Grid As Base.BaseView)
            fGrid = Grid
        End Sub
        ''' <summary>
        ''' Works on a copy of the grid's OptionsLayout so the grid's own settings stay unchanged,
        ''' then fixes column handling and turns on storing of all options and format rules. Save
        ''' and restore both use these options, so they match.
        ''' </summary>
        Shared Function GetLayoutOptions(grid As Base.BaseView) As OptionsLayoutGrid
            Dim optionsLayout As DevExpress.Utils.OptionsLayoutGrid = New DevExpress.Utils.OptionsLayoutGrid()
            optionsLayout.Assign(grid.OptionsLayout)
            optionsLayout.Columns.AddNewColumns = False
            optionsLayout.Columns.RemoveOldColumns = False
            optionsLayout.Columns.StoreAllOptions = True
            optionsLayout.StoreAllOptions = True
            optionsLayout.StoreFormatRules = True
            Return optionsLayout
        End Function
        <DataMember()> _
        Public Property GridViewInfo As String
            Get
                Return fGridViewInfo
            End Get
            Set(value As String)
                ' Restores only when a grid is attached and the value is not Nothing; during
                ' LoadXml this is how a loaded layout reaches the grid, and after disposal the
                ' value is just stored.
                fGridViewInfo = value
                If fGrid IsNot Nothing Then
                    If value IsNot Nothing Then RestoreGridViewInfo()
                End If

            End Set
        End Property

        Private fGridViewInfo As String

        ''' <summary>
        ''' GetXml raises this before WriteObject, so GridViewInfo holds the current layout when
        ''' serialised.
        ''' </summary>
        Private Sub GridViewCustomisationInfo_BeforeXmlSerilisation(sender As Object, e As EventArgs) Handles Me.BeforeXmlSerilisation
            UpdateGridViewInfo()
        End Sub

        Private fGrid As Base.BaseView
        ''' <summary>
        ''' Requires an attached grid and a non-Nothing GridViewInfo. The check column is added back
        ''' because UpdateGridViewInfo removes it before saving.
        ''' </summary>
        Public Sub RestoreGridViewInfo()
            Using vStream = GridViewInfo.AsStream
                fGrid.RestoreLayoutFromStream(vStream, GetLayoutOptions(fGrid))
                Dim vCheck = GridCheckSelectionManager.Instance.Get(fGrid)
                If vCheck IsNot Nothing Then vCheck.AddCheckColumn()
            End Using
        End Sub
        ''' <summary>
        ''' The check column is removed before saving so it never becomes part of the stored layout,
        ''' then restored. The result goes straight to the field, bypassing the setter, so saving
        ''' never triggers a restore.
        ''' </summary>
        Public Sub UpdateGridViewInfo()
            Using vStream As New MemoryStream
                Dim vCheck = GridCheckSelectionManager.Instance.Get(fGrid)
                If vCheck IsNot Nothing Then vCheck.RemoveCheckColumn
                fGrid.SaveLayoutToStream(vStream, GetLayoutOptions(fGrid))
                If vCheck IsNot Nothing Then vCheck.AddCheckColumn()
                fGridViewInfo = vStream.AsString
            End Using
        End Sub
#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Disposing only drops the grid reference; a later GridViewInfo assignment then skips
            ' the restore.
            If Not Me.disposedValue Then
                If disposing Then
                    fGrid = Nothing
                End If
            End If
            Me.disposedValue = True
        End Sub


        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region
    End Class
    <DataContract()>
    Public Class WidgetViewCustomisationInfo
        Inherits UICustomisationInfo
        Implements IDisposable
        Public Sub New(ByVal view As WidgetView)
            fView = view
        End Sub

        <DataMember()> _
        Public Property Documents As List(Of WidgetViewDocumentCustomisationInfo)
            Get
                ' Created on first read, so the getter never returns Nothing.
                If fDocuments Is Nothing Then fDocuments = New List(Of WidgetViewDocumentCustomisationInfo)
                Return fDocuments
            End Get
            Set(value As List(Of WidgetViewDocumentCustomisationInfo))
                ' Both this setter and ViewInfo's call RestoreViewInfo, which does nothing until
                ' Documents has items and ViewInfo is non-empty. During LoadXml the restore
                ' therefore happens once the second of the pair is assigned.
                fDocuments = value
                RestoreViewInfo()
            End Set
        End Property
        Private fDocuments As List(Of WidgetViewDocumentCustomisationInfo)
        <DataMember()> _
        Public Property ViewInfo As String
            Get
                Return fViewInfo
            End Get
            Set(value As String)
                fViewInfo = value
                RestoreViewInfo()
            End Set
        End Property

        Private fViewInfo As String

        Private fView As WidgetView
        Public Sub RestoreViewInfo()
            ' For example, two stored documents with an empty ViewInfo skip the restore entirely.
            If Documents.Count > 0 And Not String.IsNullOrEmpty(ViewInfo) Then
                If fView IsNot Nothing Then

                    fView.BeginUpdate()
                    ' Existing documents are cleared and one is recreated per stored item, with
                    ' ControlName passed for both AddDocument arguments, inside
                    ' BeginUpdate/EndUpdate.
                    fView.Documents.Clear()
                    For Each item In Documents
                        Dim doc = CType(fView.AddDocument(item.ControlName, item.ControlName), Widget.Document)
                        doc.ControlTypeName = item.ControlTypeName
                    Next
                    Using vstream As MemoryStream = ViewInfo.AsStream
                        ' The layout is applied after the documents exist, so it can match them.
                        fView.RestoreLayoutFromStream(vstream, False)
                    End Using
                    fView.EndUpdate()
                End If
            End If

        End Sub
        Public Sub UpdateViewInfo()
            ' Nothing in this class calls this before GetXml. The list is refilled in place and
            ' ViewInfo's field is written directly, so no restore is triggered. DocumentName is
            ' not filled here.
            Documents.Clear()
            For Each vWidgetDocument As Document In fView.Documents
                Dim vDocument As New WidgetViewDocumentCustomisationInfo
                vDocument.ControlName = vWidgetDocument.ControlName
                vDocument.ControlTypeName = vWidgetDocument.ControlTypeName
                Documents.Add(vDocument)
            Next
            Using vStream As New MemoryStream
                fView.SaveLayoutToStream(vStream, False)
                fViewInfo = vStream.AsString
            End Using
        End Sub
#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Disposing only drops the view reference; later restores are then skipped.
            If Not Me.disposedValue Then
                If disposing Then
                    fView = Nothing
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region
    End Class
    ''' <summary>
    ''' Plain serialisable description of one widget document.
    ''' </summary>
    <DataContract()>
    Public Class WidgetViewDocumentCustomisationInfo
        <DataMember()> _
        Public Property ControlName As String
            Get
                Return fControlName
            End Get
            Set(value As String)
                fControlName = value
            End Set
        End Property

        Private fControlName As String

        <DataMember()> _
        Public Property ControlTypeName As String
            Get
                Return fControlTypeName
            End Get
            Set(value As String)
                fControlTypeName = value
            End Set
        End Property

        Private fControlTypeName As String
        <DataMember()> _
        Public Property DocumentName As String
            Get
                Return fDocumentName
            End Get
            Set(value As String)
                fDocumentName = value
            End Set
        End Property

        Private fDocumentName As String
    End Class
    <DataContract()>
    Public Class UICustomisationInfo
        ''' <summary>
        ''' Raised by GetXml just before serialisation.
        ''' </summary>
        Public Event BeforeXmlSerilisation As EventHandler
        Public Function GetXml() As String
            ' Built for the runtime type so that subclass data members are included.
            Dim vSerializer = New DataContractSerializer(Me.GetType)
            RaiseEvent BeforeXmlSerilisation(Me, New EventArgs)
            Using stream As New MemoryStream()
                vSerializer.WriteObject(stream, Me)
                ' Rewinds so the reader starts at the beginning of the written XML.
                stream.Seek(0, SeekOrigin.Begin)
                Using sr As StreamReader = New StreamReader(stream)
                    Return sr.ReadToEnd
                End Using
            End Using
        End Function

        Public Sub LoadXml(ByVal Value As String)
            Dim vSerializer = New DataContractSerializer(Me.GetType)
            Using stream As MemoryStream = Value.AsStream
                ' DataContractSerializer does not run constructors, so vResult has no attached
                ' view and its own setters restore nothing.
                Dim vResult As UICustomisationInfo = vSerializer.ReadObject(stream)
                ' Each public instance property marked DataMember is copied from vResult onto Me
                ' through its setter, which on the subclasses restores the layout into the
                ' attached view.
                For Each vProperty As Reflection.PropertyInfo In Me.GetType.GetProperties(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                    If vProperty.GetCustomAttributes(GetType(DataMemberAttribute), True).Length > 0 Then
                        vProperty.SetValue(Me, vProperty.GetValue(vResult, Nothing), Nothing)
                    End If
                Next
            End Using
        End Sub
    End Class


End Namespace
