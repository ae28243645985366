' Stand-in for the Syncfusion spell checker (SpellCheckerAdv, its dictionaries and editor wrapper), handing the word checks on to WeCantSpell.Hunspell.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports WeCantSpell.Hunspell

Namespace Syncfusion.Licensing
    Public Class SyncfusionLicenseProvider
        ' The stand-in is not licensed software: there is nothing to register, and the key is not kept.
        Public Shared Sub RegisterLicense(key As String)
        End Sub
    End Class
End Namespace

Namespace Syncfusion.SpellChecker.Base
    ''' <summary>The dictionaries a SpellCheckerAdv consults; a word is known when any of them knows it.</summary>
    Public Class DictionaryCollection
        Inherits List(Of SpellDictionary)
    End Class

    ''' <summary>What the checker asks of each dictionary. Paths written with backslashes are taken as relative
    ''' to the current directory, as on Windows.</summary>
    Public MustInherit Class SpellDictionary
        Public Property Culture As CultureInfo
        Public Property DictionaryPath As String
        Friend MustOverride Function Check(word As String) As Boolean
        Friend Overridable Function Suggest(word As String) As IEnumerable(Of String)
            Return New String() {}
        End Function
        Protected Shared Function LocalPath(p As String) As String
            Return p.Replace("\"c, Path.DirectorySeparatorChar)
        End Function
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Tools
    Public Interface ISpellCheckerAdvEditorTools
        Property Control As System.Windows.Forms.Control
        Property ControlToCheck As System.Windows.Forms.Control
        Property CurrentWord As String
        Property Text As String
        Sub SelectText(startIndex As Integer, length As Integer)
    End Interface

    ''' <summary>A Hunspell dictionary: DictionaryPath is the .dic file, GrammarPath the .aff file. Loaded at
    ''' the first check.</summary>
    Public Class OpenOfficeDictionary
        Inherits Global.Syncfusion.SpellChecker.Base.SpellDictionary
        Public Property GrammarPath As String
        Private Words As WordList

        Friend Overrides Function Check(word As String) As Boolean
            If Words Is Nothing Then Words = WordList.CreateFromFiles(LocalPath(DictionaryPath), LocalPath(GrammarPath))
            Return Words.Check(word)
        End Function

        Friend Overrides Function Suggest(word As String) As IEnumerable(Of String)
            Return Words.Suggest(word)
        End Function
    End Class

    ''' <summary>The user's own word list, one word a line; the file is created empty when missing.</summary>
    Public Class CustomDictionary
        Inherits Global.Syncfusion.SpellChecker.Base.SpellDictionary
        Private Words As HashSet(Of String)

        Friend Overrides Function Check(word As String) As Boolean
            If Words Is Nothing Then
                Dim p As String = LocalPath(DictionaryPath)
                If Not File.Exists(p) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(p)))
                    File.WriteAllText(p, "")
                End If
                Words = New HashSet(Of String)(File.ReadAllLines(p).Select(Function(l) l.Trim()), StringComparer.OrdinalIgnoreCase)
            End If
            Return Words.Contains(word)
        End Function
    End Class

    ''' <summary>Adapts a TextBoxBase to the checker.</summary>
    Public Class SpellCheckerAdvEditorWrapper
        Implements ISpellCheckerAdvEditorTools
        Private Box As TextBoxBase

        Public Sub New(control As TextBoxBase)
            Box = control
        End Sub

        Public Property Control As Control Implements ISpellCheckerAdvEditorTools.Control
            Get
                Return Box
            End Get
            Set(value As Control)
                Box = DirectCast(value, TextBoxBase)
            End Set
        End Property

        Public Property ControlToCheck As Control Implements ISpellCheckerAdvEditorTools.ControlToCheck
            Get
                Return Box
            End Get
            Set(value As Control)
                Box = DirectCast(value, TextBoxBase)
            End Set
        End Property

        Public Property CurrentWord As String Implements ISpellCheckerAdvEditorTools.CurrentWord

        Public Property Text As String Implements ISpellCheckerAdvEditorTools.Text
            Get
                Return Box.Text
            End Get
            Set(value As String)
                Box.Text = value
            End Set
        End Property

        Public Sub SelectText(startIndex As Integer, length As Integer) Implements ISpellCheckerAdvEditorTools.SelectText
            Box.Select(startIndex, length)
        End Sub
    End Class

    Public Class SpellCheckerAdv
        Public Property Culture As CultureInfo
        Public Property Dictionaries As Global.Syncfusion.SpellChecker.Base.DictionaryCollection

        ' Words: letters and digits, with inner apostrophes ("don't").
        Private Shared ReadOnly WordPattern As New Regex("[\p{L}\p{N}]+(?:['’][\p{L}\p{N}]+)*")

        ''' <summary>Checks the editor's text and marks the first unknown word: it is selected and becomes the
        ''' editor's CurrentWord.</summary>
        Public Sub PerformSpellCheckForControl(editor As ISpellCheckerAdvEditorTools)
            Dim m As Match = NextUnknownWord(editor.Text, 0)
            If m IsNot Nothing Then
                editor.CurrentWord = m.Value
                editor.SelectText(m.Index, m.Length)
            End If
        End Sub

        ''' <summary>Goes through the unknown words of the editor's text, each in a dialog that offers the
        ''' dictionaries' suggestions. A chosen word replaces the selected one in the editor's control.</summary>
        Public Sub SpellCheck(editor As ISpellCheckerAdvEditorTools)
            Dim pos As Integer = 0
            Do
                Dim m As Match = NextUnknownWord(editor.Text, pos)
                If m Is Nothing Then
                    MessageBox.Show("The spelling check is complete.", "Spelling")
                    Exit Sub
                End If
                editor.CurrentWord = m.Value
                editor.SelectText(m.Index, m.Length)
                Using dlg As New SpellDialog(m.Value, Dictionaries.SelectMany(Function(d) d.Suggest(m.Value)).Distinct())
                    Select Case dlg.ShowDialog()
                        Case DialogResult.OK
                            ' The selection is replaced, so a rich text box keeps its formatting.
                            DirectCast(editor.ControlToCheck, TextBoxBase).SelectedText = dlg.ChangeTo
                            pos = m.Index + dlg.ChangeTo.Length
                        Case DialogResult.Ignore
                            pos = m.Index + m.Length
                        Case Else
                            Exit Sub
                    End Select
                End Using
            Loop
        End Sub

        ' Words with digits (part numbers) and words in capitals (abbreviations) are not checked.
        Private Function NextUnknownWord(text As String, start As Integer) As Match
            Dim m As Match = WordPattern.Match(text, start)
            While m.Success
                Dim w As String = m.Value
                If Not w.Any(AddressOf Char.IsDigit) AndAlso w <> w.ToUpperInvariant() AndAlso
                   Not Dictionaries.Any(Function(d) d.Check(w)) Then Return m
                m = m.NextMatch()
            End While
            Return Nothing
        End Function
    End Class

    ''' <summary>The dialog for one unknown word: Change (OK) with the word in "Change to", Ignore, or
    ''' Close (Cancel).</summary>
    Friend Class SpellDialog
        Inherits Form
        Private ChangeBox As New TextBox With {.Left = 12, .Top = 52, .Width = 240}
        Private Suggestions As New ListBox With {.Left = 12, .Top = 80, .Width = 240, .Height = 120}

        Public Sub New(word As String, suggested As IEnumerable(Of String))
            Text = "Spelling"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            MaximizeBox = False
            ClientSize = New Drawing.Size(350, 212)
            Controls.Add(New Label With {.Left = 12, .Top = 10, .AutoSize = True, .Text = "Not in dictionary: " & word})
            Controls.Add(New Label With {.Left = 12, .Top = 34, .AutoSize = True, .Text = "Change to:"})
            Suggestions.Items.AddRange(suggested.ToArray())
            ChangeBox.Text = If(Suggestions.Items.Count > 0, CStr(Suggestions.Items(0)), word)
            AddHandler Suggestions.SelectedIndexChanged, Sub() If Suggestions.SelectedItem IsNot Nothing Then ChangeBox.Text = CStr(Suggestions.SelectedItem)
            AddHandler Suggestions.DoubleClick, Sub() If Suggestions.SelectedItem IsNot Nothing Then DialogResult = DialogResult.OK
            Controls.Add(ChangeBox)
            Controls.Add(Suggestions)
            Dim changeBut As New Button With {.Left = 264, .Top = 50, .Width = 75, .Text = "Change", .DialogResult = DialogResult.OK}
            Dim ignoreBut As New Button With {.Left = 264, .Top = 80, .Width = 75, .Text = "Ignore", .DialogResult = DialogResult.Ignore}
            Dim closeBut As New Button With {.Left = 264, .Top = 110, .Width = 75, .Text = "Close", .DialogResult = DialogResult.Cancel}
            Controls.AddRange({changeBut, ignoreBut, closeBut})
            AcceptButton = changeBut
            CancelButton = closeBut
        End Sub

        Public ReadOnly Property ChangeTo As String
            Get
                Return ChangeBox.Text
            End Get
        End Property
    End Class
End Namespace
