Imports Belnorex.Actions
Imports Belnorex.Extensions

Namespace xUi
    Partial Class FormHandlerBase

        ''' <summary>
        ''' Opens the detail form of a record type: the record with this id (or the id an
        ''' ActionOpenID carries), or a new record when there is none. A record already open is
        ''' brought forward instead of opened twice, and with ActionSingleInstance so is any open
        ''' form of the type.
        ''' </summary>
        Public Function OpenDetailForm(DetailType As Type, ID As Object, OpenActions As FormActionCollection) As Form
            If ID Is Nothing Then ID = OpenActions?.Get(Of ActionOpenID)()?.Data
            Dim existing As Form = Nothing
            If ID IsNot Nothing Then
                existing = FindDetailForm(DetailType, ID)
            ElseIf OpenActions IsNot Nothing AndAlso OpenActions.Contains(Of ActionSingleInstance)() Then
                existing = FindForm(Function(f) TypeOf f Is IDetailForm AndAlso DirectCast(f, IDetailForm).DetailItemType() Is DetailType)
            End If
            If existing IsNot Nothing Then Return ActivateForm(existing)
            Try
                Dim frm = DirectCast(Activator.CreateInstance(GetAssociatedDetailForm(DetailType), {ID, OpenActions}), Form)
                OpenForm(frm, OpenFormType.Normal)
                Return frm
            Catch ex As Exception
                ErrorOccured($"Couldn't open {DetailType?.Name}, please try again{Environment.NewLine}{Environment.NewLine}{ex.ToSummaryMessage}", ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>Opens the monitor of a record type, or brings forward the one already open.</summary>
        Public Sub OpenMonitor(DataType As Type)
            Dim monitorType = GetAssociatedMonitorForm(DataType)
            If monitorType Is Nothing Then Return
            If ActivateForm(FindForm(Function(f) f.GetType Is monitorType)) IsNot Nothing Then Return
            Try
                OpenForm(DirectCast(Activator.CreateInstance(monitorType), Form), OpenFormType.Normal)
            Catch ex As Exception
                ErrorOccured($"Couldn't open the {DataType.Name} monitor, please try again{Environment.NewLine}{Environment.NewLine}{ex.ToSummaryMessage}", ex)
            End Try
        End Sub

    End Class
End Namespace
