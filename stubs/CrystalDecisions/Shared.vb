' Stand-in for SAP Crystal Reports (CrystalDecisions.Shared), which is not served here: only the
' members MiveZa calls. Connection, parameter values and export options are kept for the report.

Namespace CrystalDecisions.Shared

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        PortableDocFormat = 5
    End Enum

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportFormatType As ExportFormatType
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class PdfRtfWordFormatOptions
    End Class

    ''' <summary>The logon the caller sets with SetConnection; the report reads through it.</summary>
    Public Class ConnectionInfo
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property UserID As String
        Public Property Password As String

        Public Sub SetConnection(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)
            ServerName = server
            DatabaseName = database
            UserID = user
            Me.Password = password
        End Sub

        Public ReadOnly Property ConnectionString As String
            Get
                Return "Data Source=" & ServerName & ";Initial Catalog=" & DatabaseName & ";User ID=" & UserID & ";Password=" & Password
            End Get
        End Property
    End Class

    ''' <summary>A report has one data source connection (the one its layout was made with).</summary>
    Public Class DataSourceConnections
        Private ReadOnly items As New List(Of ConnectionInfo) From {New ConnectionInfo()}

        Default Public ReadOnly Property Item(ByVal index As Integer) As ConnectionInfo
            Get
                Return items(index)
            End Get
        End Property
    End Class

    Public Class ParameterValues
        Inherits List(Of Object)

        Public Sub AddValue(ByVal value As Object)
            Add(value)
        End Sub
    End Class

    Public Class ParameterField
        Public Property Name As String
        Public Property AllowCustomValues As Boolean
        Public ReadOnly Property CurrentValues As New ParameterValues
    End Class

    ''' <summary>
    ''' With no .rpt layout to declare them, a parameter exists once the caller names it; each is
    ''' passed to the report's procedure under that name.
    ''' </summary>
    Public Class ParameterFields
        Inherits List(Of ParameterField)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ParameterField
            Get
                Dim f = Find(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
                If f Is Nothing Then
                    f = New ParameterField With {.Name = name}
                    Add(f)
                End If
                Return f
            End Get
        End Property
    End Class

End Namespace
