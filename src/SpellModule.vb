' Runs a Syncfusion spell check on a text control with Australian English dictionaries. One
' SpellCheckerAdv is created on first use and kept in a module field, so license registration and
' checker creation happen once. TextBoxSpellEditor adapts a TextBoxBase to the editor interface
' the checker expects. DoSpellCheck catches any error and passes it to HandleException.
Imports Automation.UtilModule
Imports TenTec.Windows.iGridLib
Imports Syncfusion.Windows.Forms.Tools
Imports System.Globalization
Imports System.Reflection.Metadata
Imports Syncfusion.Licensing
Imports Microsoft.VisualBasic.Logging


Module SpellModule

    Class TextBoxSpellEditor
        Implements ISpellCheckerAdvEditorTools
        ''' <summary>
        ''' TryCast leaves this Nothing for controls that are not TextBoxBase, and Text and
        ''' SelectText then throw NullReferenceException.
        ''' </summary>
        Private textBox As TextBoxBase

        Public Sub New(control As Control)
            Me.Control = control
        End Sub

        ''' <summary>
        ''' Control and ControlToCheck share this one field, so setting either replaces the box that
        ''' is checked.
        ''' </summary>
        Public Property Control As Control Implements ISpellCheckerAdvEditorTools.Control
            Get
                Return textBox
            End Get
            Set(value As Control)
                textBox = TryCast(value, TextBoxBase)
            End Set
        End Property

        Public Property CurrentWord As String Implements ISpellCheckerAdvEditorTools.CurrentWord

        Public Property Text As String Implements ISpellCheckerAdvEditorTools.Text
            Get
                Return textBox.Text
            End Get
            Set(value As String)
                textBox.Text = value
            End Set
        End Property

        Public Sub SelectText(selectionStart As Integer, selectionLength As Integer) Implements ISpellCheckerAdvEditorTools.SelectText
            textBox.[Select](selectionStart, selectionLength)
        End Sub

        Public Property ControlToCheck As Control Implements ISpellCheckerAdvEditorTools.ControlToCheck
            Get
                Return textBox
            End Get
            Set(value As Control)
                textBox = TryCast(value, TextBoxBase)
            End Set
        End Property
    End Class


    Private MySpellChecker As SpellCheckerAdv

    Public Sub DoSpellCheck(TheBox As Control)

        Try

            DoSpellCheck_(TheBox)

        Catch ex As Exception

            HandleException(ex, "while loading spellchecker", "", "DoSpellCheck")

        End Try

    End Sub

    Private Sub DoSpellCheck_(TheBox As Control)

        WaitOn()

        If MySpellChecker Is Nothing Then

            SyncfusionLicenseProvider.RegisterLicense("YOUR_SYNCFUSION_LICENSE_KEY")

            MySpellChecker = New SpellCheckerAdv()

        End If

        ' Or evaluates both sides, and the dictionaries are rebuilt whenever either value is
        ' Nothing.
        If MySpellChecker.Culture Is Nothing Or MySpellChecker.Dictionaries Is Nothing Then

            Dim AusCulture As CultureInfo

            AusCulture = New CultureInfo("en-AU")

            MySpellChecker.Dictionaries = New Syncfusion.SpellChecker.Base.DictionaryCollection()

            ' These relative paths resolve against the process's current directory.
            MySpellChecker.Dictionaries.Add(New CustomDictionary() With {
                .Culture = AusCulture,
                .DictionaryPath = "Dictionaries\custom_en_AU.txt"
            })

            MySpellChecker.Dictionaries.Add(New OpenOfficeDictionary() With {
                .Culture = AusCulture,
                .GrammarPath = "Dictionaries\en_AU.aff",
                .DictionaryPath = "Dictionaries\en_AU.dic"
            })

            MySpellChecker.Culture = AusCulture

        End If

        Dim x As New TextBoxSpellEditor(TheBox)

        MySpellChecker.PerformSpellCheckForControl(x)

        WaitOff()

        ' The text is checked a second time, now through the library's own wrapper. DirectCast
        ' throws InvalidCastException for controls that are not TextBoxBase.
        MySpellChecker.SpellCheck(New SpellCheckerAdvEditorWrapper(DirectCast(TheBox, TextBoxBase)))

    End Sub

End Module
