' Fills DevExpress list boxes with either the members of an enum or rows of a persistent type
' loaded into an XPView. Every public overload funnels into the four-argument SetupListBox, which
' picks the enum or object path by the type and logs any exception instead of letting the returned
' task fault. The object path reads its columns, sort order and member names from
' BaseObjectBindingInfo and fetches the view through the module-wide ViewCache, which every caller
' shares.
Imports System.Threading.Tasks
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports belnoRex.Belnorex.Core.UI
Imports Belnorex.Extensions
Imports Belnorex.Helpers
Namespace xUtils
Public Module EditorDatasourceCacheModule
    ''' <summary>
    ''' Module-level, so one instance serves every list box set up through this module for the life
    ''' of the process.
    ''' </summary>
    Public ViewCache As New ViewCacheCollection

    Public Function SetupListBox(Of T)(ListBox As BaseListBoxControl) As Task
        Return SetupListBox(GetType(T), ListBox)
    End Function
    ''' <summary>
    ''' The shorter overloads default to no criteria and ShowInactive False.
    ''' </summary>
    Public Function SetupListBox(ListType As Type, ListBox As BaseListBoxControl) As Task
        Return SetupListBox(ListType, ListBox, Nothing, False)
    End Function
    Public Function SetupListBox(Of T)(ListBox As BaseListBoxControl, Criteria As DevExpress.Data.Filtering.CriteriaOperator) As Task
        Return SetupListBox(GetType(T), ListBox, Criteria)
    End Function
    Public Function SetupListBox(ListType As Type, ListBox As BaseListBoxControl, Criteria As DevExpress.Data.Filtering.CriteriaOperator) As Task
        Return SetupListBox(ListType, ListBox, Criteria, False)
    End Function

    Private Function SetupListBoxEnumAsync(listType As Type, listBox As BaseListBoxControl) As Task
        ' Enum lists ignore criteria and inactive filtering; the work is synchronous, so an
        ' already completed task is returned.
        listBox.DataSource = listType.GetEnumList
        listBox.DisplayMember = NameOf(EnumHelper.EnumListItem.Title)
        listBox.ValueMember = NameOf(EnumHelper.EnumListItem.Value)
        listBox.ForceInitialize()
        listBox.UnSelectAll()
        Return Task.CompletedTask
    End Function

    Public Async Function SetupListBox(ListType As Type, ListBox As BaseListBoxControl,  Criteria As DevExpress.Data.Filtering.CriteriaOperator, ShowInactive As Boolean) As Task
        ' Failures in either path are logged with the full message and swallowed, so awaiting
        ' callers never see an exception and the list box may be left only partly set up.
        Try
            If ListType.IsEnum Then
                Await SetupListBoxEnumAsync(listType, ListBox)
            Else
                Await SetupListBoxBaseObjectAsync(listType, ListBox, criteria, ShowInactive)
            End If
        Catch ex As Exception
            xError(ex.ToFullMessage, NameOf(SetupListBox), "D:\dev\bms\trunk\Belnorex.Core.UI\Utils\EditorDatasourceCacheModule.vb", 44, Double.MinValue, Double.MinValue)
        End Try
    End Function

    ''' <summary>
    ''' Sets up explorer list box datasource, display and value member
    ''' </summary>
    ''' <param name="listType">The type of objects</param>
    ''' <param name="listBox">The listbox to change</param>
    ''' <param name="criteria">criteria to filter data by</param>
    ''' <param name="showInactive">boolean to indicate whether or not data should be filtered by status</param>
    Private Async Function SetupListBoxBaseObjectAsync(listType As Type, ListBox As BaseListBoxControl, Criteria As DevExpress.Data.Filtering.CriteriaOperator, showInactive As Boolean) As Task
        Dim dataInfo As BaseObjectBindingInfo = BaseObjectBindingInfo.Get(listType)
        Dim xpview As DevExpress.Xpo.XPView = Nothing
        ' Properties and sort fields are copied to arrays from the type's binding info; Criteria
        ' is Nothing when a shorter overload was used.
        xpview = Await ViewCache.GetAsync(listType, dataInfo.Properties.ToArray(), dataInfo.SortFields.ToArray(), Criteria, showInactive, False)
        xInfo(String.Format("Setting up listbox for type: {0}", listType.Name), NameOf(SetupListBoxBaseObjectAsync), "D:\dev\bms\trunk\Belnorex.Core.UI\Utils\EditorDatasourceCacheModule.vb", 53, Double.MinValue, Double.MinValue)
        ListBox.DisplayMember = dataInfo.DisplayMember
        ListBox.ValueMember = dataInfo.ValueMember
        ListBox.DataSource = xpview
        ' Forcing initialization binds the data now, so UnSelectAll acts on the loaded items and
        ' the box starts with nothing selected.
        ListBox.ForceInitialize()
        ListBox.UnSelectAll()

    End Function

End Module
End Namespace
