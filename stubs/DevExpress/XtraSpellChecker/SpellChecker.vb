' Stand-in for DevExpress.XtraSpellChecker: settings and word lists are held; checking has no visible effect.
Imports System.Globalization
Imports System.IO

Namespace DevExpress.XtraSpellChecker

    Public Enum SpellCheckMode
        OnDemand
        AsYouType
    End Enum

    Public Enum SpellingFormType
        Outlook
        Word
    End Enum

    Public Class OptionsSpelling
        Public Property IgnoreEmails As Boolean = True
        Public Property IgnoreUrls As Boolean = True
        Public Property IgnoreUpperCaseWords As Boolean = True
        Public Property IgnoreMixedCaseWords As Boolean = True
        Public Property IgnoreWordsWithNumbers As Boolean = True
        Public Property IgnoreRepeatedWords As Boolean
    End Class

    Public Class CheckAsYouTypeOptions
        Public Property CheckControlsInParentContainer As Boolean
    End Class

    ''' <summary>A word list. Load reads one word a line from DictionaryPath; a file that is not there gives an empty list.</summary>
    Public MustInherit Class SpellCheckerDictionaryBase
        Protected ReadOnly fWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Public Property DictionaryPath As String
        Public Property Culture As CultureInfo = CultureInfo.CurrentCulture
        Public Property Loaded As Boolean

        Public Overridable Sub Load()
            fWords.Clear()
            If Not String.IsNullOrEmpty(DictionaryPath) AndAlso File.Exists(DictionaryPath) Then
                For Each line In File.ReadAllLines(DictionaryPath)
                    Dim word = line.Split("/"c)(0).Trim()
                    If word.Length > 0 AndAlso Not Char.IsDigit(word(0)) Then fWords.Add(word)
                Next
            End If
            Loaded = True
        End Sub

        Public Function Contains(word As String) As Boolean
            Return fWords.Contains(word)
        End Function

        Public ReadOnly Property WordCount As Integer
            Get
                Return fWords.Count
            End Get
        End Property
    End Class

    Public Class SpellCheckerCustomDictionary
        Inherits SpellCheckerDictionaryBase

        Public Property AlphabetPath As String

        Public Sub AddWord(word As String)
            If fWords.Add(word) AndAlso Not String.IsNullOrEmpty(DictionaryPath) Then File.AppendAllLines(DictionaryPath, {word})
        End Sub
    End Class

    ''' <summary>An OpenOffice (Hunspell) dictionary: the .dic file's stems; affix rules are not applied.</summary>
    Public Class SpellCheckerOpenOfficeDictionary
        Inherits SpellCheckerDictionaryBase

        Public Sub New()
        End Sub

        Public Sub New(dictionaryPath As String, grammarPath As String, culture As CultureInfo)
            Me.DictionaryPath = dictionaryPath
            Me.GrammarPath = grammarPath
            Me.Culture = culture
        End Sub

        Public Property GrammarPath As String

        ''' <summary>A list named without a folder and not in the working folder is read from the system's Hunspell lists (Debian's hunspell-en-au).</summary>
        Public Overrides Sub Load()
            If Not String.IsNullOrEmpty(DictionaryPath) AndAlso Not File.Exists(DictionaryPath) AndAlso Not Path.IsPathRooted(DictionaryPath) Then
                Dim system = Path.Combine("/usr/share/hunspell", DictionaryPath)
                If File.Exists(system) Then DictionaryPath = system
            End If
            MyBase.Load()
        End Sub
    End Class

    Public Class SpellCheckerDictionaryCollection
        Inherits List(Of SpellCheckerDictionaryBase)
    End Class

    ''' <summary>Holds the checker's settings and dictionaries; Check and check-as-you-type show nothing.</summary>
    Public Class SpellChecker
        Inherits Component

        Private ReadOnly fOptions As New Dictionary(Of Control, OptionsSpelling)
        Private ReadOnly fShowMenu As New Dictionary(Of Control, Boolean)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Property Culture As CultureInfo = CultureInfo.CurrentCulture
        Public ReadOnly Property Dictionaries As New SpellCheckerDictionaryCollection
        Public Property UseSharedDictionaries As Boolean = True
        Public Property ParentContainer As Control
        Public Property SpellCheckMode As SpellCheckMode
        Public Property SpellingFormType As SpellingFormType
        Public ReadOnly Property CheckAsYouTypeOptions As New CheckAsYouTypeOptions

        Public Sub SetShowSpellCheckMenu(control As Control, value As Boolean)
            fShowMenu(control) = value
        End Sub

        Public Function GetShowSpellCheckMenu(control As Control) As Boolean
            Return fShowMenu.ContainsKey(control) AndAlso fShowMenu(control)
        End Function

        Public Sub SetSpellCheckerOptions(control As Control, options As OptionsSpelling)
            fOptions(control) = options
        End Sub

        Public Function GetSpellCheckerOptions(control As Control) As OptionsSpelling
            Return If(fOptions.ContainsKey(control), fOptions(control), Nothing)
        End Function

        ''' <summary>
        ''' Check does nothing in this stub and ignores the dictionaries, unlike DevExpress, where
        ''' Check(control) checks the control's text and opens the spelling form for each misspelled
        ''' word.
        ''' </summary>
        Public Sub Check(control As Control)
        End Sub
    End Class

End Namespace
