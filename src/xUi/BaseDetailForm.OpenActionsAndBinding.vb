Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports Belnorex.Actions
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUtils

Namespace xUi
    Partial Class BaseDetailForm

        Private Function IDetailForm_DetailItemType() As Type Implements IDetailForm.DetailItemType
            Return DetailItemType()
        End Function

        ''' <summary>A detail form also needs view access to its record type (super users pass).</summary>
        Protected Overrides Function IsAllowed() As Boolean
            If Not MyBase.IsAllowed() Then Return False
            If ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime Then Return True
            Dim access = AccessSecurityGroup
            Return access Is Nothing OrElse access.View.Allowed
        End Function

        ''' <summary>
        ''' Loads the record the form was opened for (in the background): the key given, or the id
        ''' an ActionOpenID carries. A new record gets the client of ActionNewWithClient and the
        ''' dealer of ActionNewWithDealer.
        ''' </summary>
        Private Function LoadObject() As BaseObject
            If DetailKey Is Nothing Then DetailKey = OpenActions?.Get(Of ActionOpenID)()?.Data
            Dim item = GetDetailItem()
            If item IsNot Nothing AndAlso item.IsNew AndAlso OpenActions IsNot Nothing Then
                Dim client = OpenActions.Get(Of ActionNewWithClient)()
                If client IsNot Nothing Then PresetMember(item, GetType(Entity), "Client", Session.GetObjectByKey(Of Entity)(client.Data))
                Dim dealer = OpenActions.Get(Of ActionNewWithDealer)()
                If dealer IsNot Nothing Then PresetMember(item, GetType(Dealer), "Dealer", Session.GetObjectByKey(Of Dealer)(dealer.Data))
            End If
            loadFinish = Date.Now
            Return item
        End Function

        ''' <summary>
        ''' With ActionView the record's item (a mobile of a sale) opens once the record is loaded,
        ''' nested in this form with ActionOpenNested, otherwise in a form of its own.
        ''' </summary>
        Private Sub BaseDetailForm_ItemChangedView() Handles Me.ItemChanged
            Dim view = OpenActions?.Get(Of ActionView)()
            If view Is Nothing OrElse DetailItem Is Nothing OrElse DefaultFormHandler.Handler Is Nothing Then Return
            OpenActions.Actions.Remove(view)
            Dim item As BaseObject = Session.GetObjectByKey(Of MobileContract)(view.Data)
            If item Is Nothing Then Return
            If OpenActions.Contains(Of ActionOpenNested)() Then DefaultFormHandler.Handler.OpenNestedDetailForm(item, Me) Else DefaultFormHandler.Handler.OpenDetailForm(item.GetType, item, Nothing)
        End Sub

        ''' <summary>Sets the record's member of the given type (the one with the given name first).</summary>
        Private Shared Sub PresetMember(item As BaseObject, memberType As Type, preferredName As String, value As Object)
            If value Is Nothing Then Return
            Dim props = item.GetType.GetProperties.Where(Function(p) p.CanWrite AndAlso p.PropertyType Is memberType).ToList
            Dim prop = If(props.FirstOrDefault(Function(p) p.Name = preferredName), props.FirstOrDefault)
            prop?.SetValue(item, value)
        End Sub

        ''' <summary>With ActionInsertTab the form's tab moves to the given position among the tabs and is selected.</summary>
        Private Sub BaseDetailForm_ShownInsertTab(sender As Object, e As EventArgs) Handles Me.Shown
            Dim insertTab = OpenActions?.Get(Of ActionInsertTab)()
            If insertTab Is Nothing OrElse DesignMode Then Return
            Dim doc = TryCast(GetDocument(), DevExpress.XtraBars.Docking2010.Views.Tabbed.Document)
            If doc?.Parent IsNot Nothing Then
                Dim items As Object = doc.Parent.Items
                If items.IndexOf(doc) <> insertTab.Index Then
                    items.Remove(doc)
                    items.Insert(Math.Min(insertTab.Index, CInt(items.Count)), doc)
                End If
            End If
            Activate()
        End Sub

        ''' <summary>
        ''' Binds a control's property to a member of the record (Key and NestedKey bind to the key
        ''' of the referenced record). Before a record is loaded the member is only noted, so that
        ''' loading fetches it. IsReadOnly locks the control; Mask is given to text editors.
        ''' </summary>
        Protected Sub Bind(control As Control, controlProperty As String, dataMember As String, Optional BindMode As BindType = BindType.Normal, Optional IsReadOnly As Boolean = False, Optional Mask As MaskProperties = Nothing)
            If control Is Nothing OrElse String.IsNullOrEmpty(dataMember) Then Return
            If Not BoundFields.Contains(dataMember) Then BoundFields.Add(dataMember)
            If Mask IsNot Nothing AndAlso TypeOf control Is TextEdit Then
                With DirectCast(control, TextEdit).Properties.Mask
                    .MaskType = Mask.MaskType
                    .EditMask = Mask.EditMask
                End With
            End If
            If IsReadOnly Then LockControl(control, True)
            If DetailItem Is Nothing Then Return
            Dim member = If(BindMode = BindType.Key OrElse BindMode = BindType.NestedKey, dataMember & "!Key", dataMember)
            Dim old = control.DataBindings(controlProperty)
            If old IsNot Nothing Then
                old.DataSourceUpdateMode = DataSourceUpdateMode.Never
                control.DataBindings.Remove(old)
            End If
            control.DataBindings.Add(New Binding(controlProperty, DetailItem, member, True, DataSourceUpdateMode.OnPropertyChanged))
        End Sub

    End Class
End Namespace
