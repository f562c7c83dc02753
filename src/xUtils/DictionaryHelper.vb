' Holds process-wide, lazily loaded Australian English spelling dictionaries and a random-string
' helper. Dict and CustomDict each build and Load their dictionary on first read. Calling an
' Initialise method directly rebuilds that dictionary and replaces the shared instance, for
' example to point the custom dictionary at another user's file.
Imports System.Globalization
Imports System.Web.Security
Imports DevExpress.XtraSpellChecker

Namespace xUtils
Public Class DictionaryHelper

    Public Shared auCulture As New CultureInfo("en-au")

    Public Shared Function GetRandomWord(wordLength As Integer, Optional additionalTolerance As Integer = 0) As String
        ' Zero required non-alphanumeric characters means the result has exactly wordLength
        ' characters, but it may still contain symbols.
        Return Membership.GeneratePassword(wordLength, 0)
    End Function

    Public Shared ReadOnly Property CustomDict() As SpellCheckerCustomDictionary
        Get
            If (fCustomDict Is Nothing) Then
                ' Nothing converts to 0 for the Integer parameter, so the first read loads the
                ' custom file for user id 0.
                InitialiseCustomDictionary(Nothing)
            End If

            Return fCustomDict
        End Get
    End Property

    Public Shared Sub InitialiseCustomDictionary(ByVal CurrentUserId As Integer)
        Dim newDictionary As New SpellCheckerCustomDictionary
        newDictionary.Culture = auCulture
        newDictionary.AlphabetPath = "en_alphabet.txt"
        newDictionary.DictionaryPath = Belnorex.Paths.DataPathsModule.GetUserFilePath(CurrentUserId, "en_custom.dic")
        ' The field is assigned before Load, so if Load throws, the unloaded dictionary remains
        ' cached.
        fCustomDict = newDictionary
        fCustomDict.Load()
    End Sub

    Public Shared ReadOnly Property Dict() As SpellCheckerOpenOfficeDictionary
        Get
            If (fDict Is Nothing) Then
                InitialiseDictionary()
            End If

            Return fDict
        End Get
    End Property

    Public Shared Sub InitialiseDictionary()
        fDict = New SpellCheckerOpenOfficeDictionary("en_AU.dic", "en_AU.aff", auCulture)
        fDict.Load()
    End Sub

    Private Shared fCustomDict As SpellCheckerCustomDictionary
    Private Shared fDict As SpellCheckerOpenOfficeDictionary
End Class
End Namespace
