' Stand-in for the iGrid grid control.
Namespace TenTec.Windows.iGridLib
End Namespace
