' Stand-in for the Stimulsoft report engine.
Namespace Stimulsoft.Report
End Namespace
