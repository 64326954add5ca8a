' Stand-in for the COM members of System.Runtime.InteropServices.Marshal that the program calls.
' Real COM objects go to the framework's Marshal; the Access, ADO and scripting stand-ins are not
' COM objects and count as released. No COM server runs here, so GetActiveObject finds none.
' Compiled into 001 and 003 as source, where it takes precedence over the framework's Marshal.
Namespace Global.System.Runtime.InteropServices

    Public NotInheritable Class Marshal
        Private Shared ReadOnly Framework As Type = GetType(COMException).Assembly.GetType("System.Runtime.InteropServices.Marshal")

        Private Shared Function Call_(name As String, o As Object) As Object
            Return Framework.GetMethod(name, {GetType(Object)}).Invoke(Nothing, {o})
        End Function

        Public Shared Function IsComObject(o As Object) As Boolean
            Return CBool(Call_("IsComObject", o))
        End Function

        Public Shared Function ReleaseComObject(o As Object) As Integer
            Return If(IsComObject(o), CInt(Call_("ReleaseComObject", o)), 0)
        End Function

        Public Shared Function FinalReleaseComObject(o As Object) As Integer
            Return If(IsComObject(o), CInt(Call_("FinalReleaseComObject", o)), 0)
        End Function

        ''' <summary>As Windows answers when no instance of the program runs (MK_E_UNAVAILABLE).</summary>
        Public Shared Function GetActiveObject(progID As String) As Object
            Throw New COMException("Operation unavailable", &H800401E3)
        End Function
    End Class

End Namespace
