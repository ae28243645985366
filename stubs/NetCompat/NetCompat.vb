' Stand-in for .NET 5+ types that .NET Framework 4.8 lacks.
Namespace System.Runtime.Versioning
End Namespace
