' Stand-in for the Syncfusion spell checker.
Namespace Syncfusion.Licensing
    Public Class SyncfusionLicenseProvider
        Public Shared Sub RegisterLicense(key As String)
        End Sub
    End Class
End Namespace

Namespace Syncfusion.SpellChecker.Base
    Public Class DictionaryCollection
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
    Public Class SpellCheckerAdv
        Public Property Culture As System.Globalization.CultureInfo
        Public Property Dictionaries As New Global.Syncfusion.SpellChecker.Base.DictionaryCollection
        Public Sub PerformSpellCheckForControl(editor As ISpellCheckerAdvEditorTools)
        End Sub
        Public Sub SpellCheck(editor As ISpellCheckerAdvEditorTools)
        End Sub
    End Class
    Public Class SpellCheckerAdvEditorWrapper
        Public Sub New(control As System.Windows.Forms.TextBoxBase)
        End Sub
    End Class
    Public Class CustomDictionary
        Public Property Culture As System.Globalization.CultureInfo
        Public Property DictionaryPath As String
    End Class
    Public Class OpenOfficeDictionary
        Public Property Culture As System.Globalization.CultureInfo
        Public Property DictionaryPath As String
        Public Property GrammarPath As String
    End Class
End Namespace
