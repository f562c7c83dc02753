''' <summary>
''' interface providing common props for Belnorex forms.
''' </summary>
Public Interface IBelnorexForm
    ''' <summary>
    ''' Result of implmented Save
    ''' </summary>
    ''' <returns>True if no errors</returns>
    Function HasErrors() As Boolean

    ''' <summary>
    ''' Queried separately from HasErrors, so a form can report unsaved changes before any Save is
    ''' attempted.
    ''' </summary>
    Function IsModified() As Boolean

    ''' <summary>
    '''  Perform saving and return True if all went ok
    ''' </summary>
    Function Save() As Boolean

    ''' <summary>
    ''' default 0
    ''' </summary>
    ReadOnly Property ID As Integer
    ''' <summary>
    ''' Item displayed
    ''' </summary>
    ReadOnly Property Item As Data.Objects.BaseObject
End Interface
