Imports System.ComponentModel

Namespace Tbspt
    ''' <summary>
    ''' The client details that differ between a BMS client and its pricing-tool client, one row each; the user
    ''' picks per row which side to keep (FieldSelectionRaw 0 = BMS, 1 = TBSPT).
    ''' </summary>
    Public Class ClientFieldCollection
        Inherits BindingList(Of ClientField)

        ''' <summary>Field title, BMS client (Entity) property, pricing-tool client property.</summary>
        Private Shared ReadOnly FieldMap As String(,) = {
            {"Trading Name", "TradingName", "TradingName"}, {"Legal Name", "LegalName", "LegalName"},
            {"ABN", "ABN", "ABN"}, {"ACN", "ACN", "ACN"}, {"Address", "Street", "BusinessAddress"},
            {"Suburb", "Suburb", "Suburb"}, {"State", "State", "State"}, {"Postcode", "PostCode", "PostCode"},
            {"Phone", "MainPhone", "Phone"}, {"Email", "MainEmail", "Email"}, {"Contact", "Contact1DisplayName", "ContactName"}}

        Private ReadOnly Entity As Data.Objects.Entity
        Private ReadOnly Client As Client

        Public Sub New(entity As Data.Objects.Entity, client As Client)
            Me.Entity = entity
            Me.Client = client
            For i = 0 To FieldMap.GetUpperBound(0)
                Dim bms = CStr(CallByName(entity, FieldMap(i, 1), CallType.Get))
                Dim tbspt = CStr(CallByName(client, FieldMap(i, 2), CallType.Get))
                If If(bms, "").Trim() <> If(tbspt, "").Trim() Then
                    Add(New ClientField With {.FieldTitle = FieldMap(i, 0), .EntityProperty = FieldMap(i, 1), .ClientProperty = FieldMap(i, 2), .BMSValue = bms, .TBSPTValue = tbspt})
                End If
            Next
        End Sub

        Public ReadOnly Property HasDifference As Boolean
            Get
                Return Count > 0
            End Get
        End Property

        ''' <summary>Copies each field's kept value to the other side: BMS values into the pricing-tool client, TBSPT values into the BMS client.</summary>
        Public Sub UpdateValuesUsingFieldSelection()
            For Each f In Me
                If f.FieldSelectionRaw = 0 Then
                    CallByName(Client, f.ClientProperty, CallType.Let, f.BMSValue)
                Else
                    CallByName(Entity, f.EntityProperty, CallType.Let, f.TBSPTValue)
                End If
            Next
        End Sub

        ''' <summary>Fills the pricing-tool client's details from a BMS client.</summary>
        Friend Shared Sub CopyFromEntity(entity As Data.Objects.Entity, client As Client)
            For i = 0 To FieldMap.GetUpperBound(0)
                CallByName(client, FieldMap(i, 2), CallType.Let, CStr(CallByName(entity, FieldMap(i, 1), CallType.Get)))
            Next
        End Sub
    End Class
End Namespace
