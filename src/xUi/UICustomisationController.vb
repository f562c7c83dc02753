' Keeps track of which saved layout (a UICustomisation record) applies to one named UI, and hands
' its layout string to the host through the RestoreLayout event rather than touching any control
' itself. Assigning CurrentUICustomisation is the single point that raises the event for stored
' records, and RestoreDefaultLayout raises it for the in-memory layout captured earlier by
' StoreDefaultLayout. Records are looked up by the UI key given to the constructor and by the
' session's user. The session is created on first use and then reused for later lookups.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data
Imports Belnorex.Data.Objects

Namespace xUi
    ''' <summary>
    ''' T must derive from UICustomisationInfo and have a parameterless constructor.
    ''' </summary>
    Public Class UICustomisationController(Of T As {New, UICustomisationInfo})
        Private fSession As IBelnorexSession
        Private fUICustomisations As XPView
        Private fUIName As String
        ''' <summary>
        ''' Stays Nothing until StoreDefaultLayout is called, in which case RestoreDefaultLayout
        ''' raises the event with Nothing.
        ''' </summary>
        Private fDefaultLayout As String
        Private fViewInfo As T
        Private fCurrentUICustomisation As UICustomisation

        ''' <summary>
        ''' The string argument is either a stored record's Data or the in-memory default layout.
        ''' </summary>
        Public Delegate Sub RestoreLayoutHandler(sender As Object, e As String)
        Public Event RestoreLayout As RestoreLayoutHandler
        ''' <summary>
        ''' The setter raises RestoreLayout only for a non-Nothing value, so assigning Nothing
        ''' clears the selection without notifying anyone, and assigning the same record again
        ''' raises the event again.
        ''' </summary>
        Public Property CurrentUICustomisation As UICustomisation
            Get
                Return fCurrentUICustomisation
            End Get
            Set(value As UICustomisation)
                fCurrentUICustomisation = value
                If fCurrentUICustomisation IsNot Nothing Then
                    RaiseEvent RestoreLayout(Me, value.Data)
                End If
            End Set
        End Property

        Sub SetCurrentToID(ByVal id As Integer)
            ' XPO's GetObjectByKey returns Nothing for an unknown key, which through the setter
            ' clears the current record without raising the event.
            CurrentUICustomisation = Session.GetObjectByKey(Of UICustomisation)(id)
        End Sub

        Public Sub SetCurrentToDefault()
            ' The Session getter creates a session on demand, so this exits only when creation
            ' yields Nothing.
            If Session Is Nothing Then Exit Sub

            ' First choice is this user's own startup default for this UI key; a match ends the
            ' search.
            Dim vCustomisation As UICustomisation = Session.FindObject(Of UICustomisation)(New BinaryOperator(UICustomisation.Fields.Owner, Session.UserId) And New BinaryOperator(UICustomisation.Fields.Key, fUIName) And New BinaryOperator(UICustomisation.Fields.StartupDefault, True))
            If vCustomisation IsNot Nothing Then CurrentUICustomisation = vCustomisation : Exit Sub
            ' Fallback is any record for this key flagged as global default, whatever its owner.
            ' If neither search matches, the current record and the UI are left unchanged.
            vCustomisation = Session.FindObject(Of UICustomisation)(New BinaryOperator(UICustomisation.Fields.Key, fUIName) And New BinaryOperator("GlobalDefault", True))
            If vCustomisation IsNot Nothing Then CurrentUICustomisation = vCustomisation
        End Sub

        Private ReadOnly Property Session As IBelnorexSession
            Get
                ' Created once and then reused, so objects loaded by the lookups belong to the
                ' same session.
                If fSession Is Nothing Then
                    fSession = DataModule.CreateSession
                End If
                Return fSession
            End Get
        End Property

        Private ReadOnly Property CustomisationsView As XPView
            Get
                If fUICustomisations Is Nothing Then
                    ' The view gets its own new session rather than fSession. It is filtered to
                    ' the current user and UI key, loads only four columns and is sorted by title.
                    With DataModule.CreateSession
                        fUICustomisations = .GetView(Of UICustomisation)(New BinaryOperator(UICustomisation.Fields.Owner.ID, .UserId) And New BinaryOperator(UICustomisation.Fields.Key, fUIName))
                        fUICustomisations.AddProperty(UICustomisation.Fields.ID)
                        fUICustomisations.AddProperty(UICustomisation.Fields.Title)
                        fUICustomisations.AddProperty(UICustomisation.Fields.Key)
                        fUICustomisations.AddProperty(UICustomisation.Fields.StartupDefault)
                        fUICustomisations.Sorting.Add(New SortProperty(UICustomisation.Fields.Title, DevExpress.Xpo.DB.SortingDirection.Ascending))
                    End With
                End If
                Return fUICustomisations
            End Get
        End Property



        ''' <summary>
        ''' Needs to be called before any stored layout is applied, so that the UI's initial layout
        ''' can be replayed later.
        ''' </summary>
        Public Sub StoreDefaultLayout(ByVal data As String)
            fDefaultLayout = data
        End Sub
        Public Sub RestoreDefaultLayout()
            RaiseEvent RestoreLayout(Me, fDefaultLayout)
        End Sub
        Public Function ShowUICustomisationManager() As System.Windows.Forms.DialogResult
            ' The dialog is disposed by Using once it closes, and its result is returned.
            Using frm As New frmUICustomisationManage(fUIName, Nothing)
                Return frm.ShowDialog()
            End Using
        End Function

        Public Function CreateUICustomisation(ByVal Title As String, ByVal data As String, Optional PersonalDefault As Boolean = False, Optional GlobalDefault As Boolean = False) As Object
        End Function

        ''' <summary>
        ''' Only stores the arguments; no session is opened until one is first needed.
        ''' </summary>
        Public Sub New(ByVal UIName As String, ByVal ViewInfo As T)
            fViewInfo = ViewInfo
            fUIName = UIName
        End Sub


        Public Function ShowUICustomisationSave(ByVal data As String) As System.Windows.Forms.DialogResult

        End Function
    End Class
End Namespace
