Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace Data
    ''' <summary>A suburb with its state, postcode and zone.</summary>
    Public Class SuburbData
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO uses this constructor to load and create suburb rows in the given session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fSuburb As String
        Public Property Suburb As String
            Get
                Return fSuburb
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Suburb), fSuburb, value)
            End Set
        End Property

        Private fState As String
        Public Property State As String
            Get
                Return fState
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(State), fState, value)
            End Set
        End Property

        ''' <summary>
        ''' The postcode is kept as text, so any leading zeros are preserved.
        ''' </summary>
        Private fPostCode As String
        Public Property PostCode As String
            Get
                Return fPostCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PostCode), fPostCode, value)
            End Set
        End Property

        ''' <summary>
        ''' This is a reference to a Geozone record. A change goes through SetPropertyValue like the
        ''' text fields.
        ''' </summary>
        Private fGeozone As Geozone
        Public Property Geozone As Geozone
            Get
                Return fGeozone
            End Get
            Set(value As Geozone)
                SetPropertyValue(NameOf(Geozone), fGeozone, value)
            End Set
        End Property
    End Class
End Namespace
