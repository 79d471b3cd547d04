' Stand-in for System.Runtime.InteropServices.Marshal's COM release calls. The code releases its
' Excel and Scripting objects with Marshal.ReleaseComObject (some calls guarded by IsComObject); the
' stand-ins for those are plain .NET objects, which Mono's Marshal rejects ("Value must be a Com
' object"). Compiled into Shelf.exe, this class shadows the framework's Marshal for the program's
' own code; the rest of System.Runtime.InteropServices (DllImport, ...) is untouched.
Option Strict On
Option Explicit On

Namespace Global.System.Runtime.InteropServices

    Public NotInheritable Class Marshal
        Private Sub New()
        End Sub

        ' No object here is a COM object.
        Public Shared Function IsComObject(o As Object) As Boolean
            Return False
        End Function

        ' Nothing to release: the returned count of remaining references is 0.
        Public Shared Function ReleaseComObject(o As Object) As Integer
            Return 0
        End Function
    End Class

End Namespace
