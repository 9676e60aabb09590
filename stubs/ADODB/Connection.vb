' Stand-in for the ADODB (ActiveX Data Objects) Connection and Recordset objects and the
' ExecuteOptionEnum that the data source control wrapper (AxDataSourceControl) names in its
' signatures. Declarations only: the wrapper passes them through and uses none of their members.
Namespace ADODB

    ''' <summary>
    ''' The wrapper only sends -1, from its one-argument Execute overload; values are passed as
    ''' numbers, and the member is there because an Enum needs one.
    ''' </summary>
    Public Enum ExecuteOptionEnum
        WrapperDefault = -1
    End Enum

    Public Class Connection
    End Class

    Public Class Recordset
    End Class

End Namespace
