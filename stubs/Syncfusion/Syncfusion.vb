' Stand-in for the Syncfusion spell checker.
Namespace Syncfusion.Windows.Forms.Tools
End Namespace
