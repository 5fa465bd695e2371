' Stands in for Microsoft.Office.Interop.Word (Microsoft Word through COM), which frmSpellIt uses only to spell check
' single words. Only the members frmSpellIt calls are here. The checking is done by the NuGet package
' WeCantSpell.Hunspell with Debian's hunspell-en-us dictionary (/usr/share/hunspell/en_US.dic and .aff).
Imports System.IO
Imports System.Runtime.InteropServices
Imports WeCantSpell.Hunspell

Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' The spell checker. Creating it fails like creating a Word that is not installed ("ActiveX component can't
    ''' create object", VB error 429) when the en_US dictionary is not there.
    ''' </summary>
    Public Class Application

        Private Const DictionaryFile As String = "/usr/share/hunspell/en_US.dic"
        Private Const CTL_E_CANTCREATEOBJECT As Integer = &H800A01AD
        Private Const RPC_E_DISCONNECTED As Integer = &H80010108

        Private mWords As WordList
        Private mDocuments As New Documents

        Public Property Visible As Boolean

        Public Sub New()
            Dim sAff As String = Path.ChangeExtension(DictionaryFile, ".aff")
            If Not File.Exists(DictionaryFile) Or Not File.Exists(sAff) Then
                Throw New COMException("ActiveX component can't create object: the spelling dictionary " & DictionaryFile & " is not installed (package hunspell-en-us).", CTL_E_CANTCREATEOBJECT)
            End If
            mWords = WordList.CreateFromFiles(DictionaryFile, sAff)
        End Sub

        Public ReadOnly Property Documents As Documents
            Get
                Return mDocuments
            End Get
        End Property

        ''' <summary>
        ''' The dictionary's suggestions for a misspelt word, best first; none for a correctly spelled word.
        ''' </summary>
        Public Function GetSpellingSuggestions(Word As String) As SpellingSuggestions
            If Checker.Check(Word) Then Return New SpellingSuggestions(New String() {})
            Return New SpellingSuggestions(Checker.Suggest(Word))
        End Function

        Public Function CheckSpelling(Word As String) As Boolean
            Return Checker.Check(Word)
        End Function

        ''' <summary>
        ''' Closes the open documents and lets the dictionary go; the application cannot be used after this.
        ''' </summary>
        Public Sub Quit()
            mDocuments.CloseAll()
            mWords = Nothing
        End Sub

        Private ReadOnly Property Checker As WordList
            Get
                If mWords Is Nothing Then Throw New COMException("The object invoked has disconnected from its clients.", RPC_E_DISCONNECTED)
                Return mWords
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The documents the application has open.
    ''' </summary>
    Public Class Documents

        Private ReadOnly mOpen As New List(Of Document)

        ''' <summary>
        ''' Opens an existing file; a missing file fails as in Word.
        ''' </summary>
        Public Function Open(FileName As String) As Document
            If Not File.Exists(FileName) Then Throw New FileNotFoundException("This file could not be found.", FileName)
            Dim oDoc As New Document(Me)
            mOpen.Add(oDoc)
            Return oDoc
        End Function

        Friend Sub Remove(oDoc As Document)
            mOpen.Remove(oDoc)
        End Sub

        Friend Sub CloseAll()
            mOpen.Clear()
        End Sub

    End Class

    Public Class Document

        Private ReadOnly mOwner As Documents

        Friend Sub New(oOwner As Documents)
            mOwner = oOwner
        End Sub

        Public Sub Close()
            mOwner.Remove(Me)
        End Sub

    End Class

    Public Class SpellingSuggestions
        Implements IEnumerable(Of SpellingSuggestion)

        Private ReadOnly mItems As List(Of SpellingSuggestion)

        Friend Sub New(Words As IEnumerable(Of String))
            mItems = Words.Select(Function(s) New SpellingSuggestion(s)).ToList()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of SpellingSuggestion) Implements IEnumerable(Of SpellingSuggestion).GetEnumerator
            Return mItems.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

    Public Class SpellingSuggestion

        Public ReadOnly Name As String

        Friend Sub New(sName As String)
            Name = sName
        End Sub

    End Class

End Namespace
