' Stand-in for DevExpress.XtraEditors.Repository: the settings an editor (or a grid cell) is made from.
Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private fOwner As BaseEdit
        Private fReadOnly As Boolean
        Private fInitializing As Integer

        Friend Sub SetOwnerEdit(owner As BaseEdit)
            fOwner = owner
        End Sub

        Public ReadOnly Property OwnerEdit As BaseEdit
            Get
                Return fOwner
            End Get
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return fReadOnly
            End Get
            Set(value As Boolean)
                fReadOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Sub OnPropertiesChanged()
            If fInitializing = 0 AndAlso fOwner IsNot Nothing Then fOwner.OnPropertiesChanged()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInitializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fInitializing -= 1
            OnPropertiesChanged()
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private fUseSystemPasswordChar As Boolean
        Private fMaxLength As Integer

        Public Property UseSystemPasswordChar As Boolean
            Get
                Return fUseSystemPasswordChar
            End Get
            Set(value As Boolean)
                fUseSystemPasswordChar = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return fMaxLength
            End Get
            Set(value As Integer)
                fMaxLength = value
                OnPropertiesChanged()
            End Set
        End Property
    End Class

End Namespace
