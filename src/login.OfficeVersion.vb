Partial Public Class login

    ''' <summary>
    ''' The installed Office (Excel) version from the registry: "Excel.Application.16" gives "16".
    ''' Empty when no Excel is registered.
    ''' </summary>
    Private Function Determine_OfficeVersion_1() As String
        Dim curver = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\Excel.Application\CurVer", "", Nothing)
        If curver Is Nothing Then Return ""
        Return curver.ToString.Substring(curver.ToString.LastIndexOf(".") + 1)
    End Function

End Class
