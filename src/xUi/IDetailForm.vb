Imports DevExpress.XtraBars
Imports DevExpress.XtraLayout
Imports Belnorex.Data.Objects
Imports Belnorex.Security

Namespace xUi
    ''' <summary>A form showing one record (BaseDetailForm and its kin).</summary>
    Public Interface IDetailForm
        Property AccessSecurityGroup As AccessSecurityGroup
        Property AutoSaveChangesOnClose As Boolean
        ReadOnly Property BarManager As BarManager
        Property DetailItem As BaseObject
        ''' <summary>
        ''' FormHandlerBase compares this with a record type to find an open detail form of that
        ''' type when ActionSingleInstance is given.
        ''' </summary>
        Function DetailItemType() As Type
        Function GetId() As Object
        Property HeaderColor As Color
        Property IgnoreChangesOnClose As Boolean
        Property LayoutControl As LayoutControl
        ''' <summary>
        ''' Both return tasks, so callers can await locking the record and setting up reports.
        ''' </summary>
        Function LockObject() As Task
        Function SetupReports() As Task
    End Interface
End Namespace
