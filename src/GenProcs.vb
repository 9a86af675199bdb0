''' <summary>
''' State shared by the forms and classes of the program.
''' </summary>
Public Module GenProcs

    Public _IsProVersion As Boolean
    ''' <summary>
    ''' Set by the Stop button; the running search checks it after each object.
    ''' </summary>
    Public StopDigging As Boolean
    Public oFMain As fMain
    Public oSettings As clSQLDigSettings
    Public oDigging As clSQLDig
    Public oLic As clSQLDigLicense

    Public Enum ObjDigType
        VIEW
        SP
        UDF
        TRIG
        TBL
        JOB
    End Enum

    Public Enum LicenseType
        LITE = 0
        PRO = 1
    End Enum

    Public Enum enumAppInfoVersion
        ERROR_WHILE_REQUESTING = 2
    End Enum

    ''' <summary>
    ''' The value as a string, or the default when it is Nothing, DBNull or empty.
    ''' </summary>
    Public Function strNZ(ByVal value As Object, ByVal defaultValue As String) As String
        If IsNothing(value) OrElse IsDBNull(value) OrElse CStr(value) = "" Then Return defaultValue
        Return CStr(value)
    End Function

End Module
