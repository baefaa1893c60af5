' Loads bank names from the sp_getbank stored procedure into a combo box with a blank first entry.
' The end-button handler turns an optional ddMMyyyy date into yyyy-MM-dd, then checks the required
' fields in a fixed order and stops at the first failure with a message.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Math

Public Class CreateIns

    Private Sub CreateIns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim da As SqlDataAdapter

        Dim cmd As SqlCommand
        Dim dt_err As New DataTable
        cmbbank.Items.Clear()
        Dim temp_dt As New DataTable
        cmd = New SqlCommand("sp_getbank")
        cmd.CommandType = System.Data.CommandType.StoredProcedure
        da = New SqlDataAdapter(cmd)
        ' The adapter runs cmd, so the connection must be set on cmd before Fill is called.
        cmd.Connection = OpenConnection()
        Try
            da.Fill(temp_dt)
            For i As Int16 = 0 To temp_dt.Rows.Count - 1 Step 1
                cmbbank.Items.Add(temp_dt.Rows(i).Item(0).ToString())
            Next
            ' The blank item goes in at index 0 after filling, so the list can show no bank;
            ' bend_Click rejects that empty choice.
            cmbbank.Items.Insert(0, "")

        Catch ex As Exception
            dt_err.Columns.Add("desc", System.Type.GetType("System.String"))
            dt_err.Rows.Add("Error " + ex.ToString)
            MsgBox("Error loading the bank list: " + ex.Message)
        End Try
        ' This runs after the Try whether Fill worked or failed, because the Catch swallows the
        ' exception.
        CloseConnection(cmd.Connection)
    End Sub

    Private Sub bend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bend.Click

        Dim tdate As String = ""

        If tinsdate.Text <> "" Then
            Try
                ' For example, "05032024" parses as 5 March 2024 and becomes "2024-03-05"; a blank
                ' box skips this and leaves tdate empty.
                Dim lld As DateTime = DateTime.ParseExact(Trim(tinsdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim ddt As Date = Convert.ToDateTime(lld)
                tdate = ddt.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Date Conversion Error.")
                Exit Sub
            End Try
        End If
        If cmbco.Text = "" Then
            MsgBox("Please Select the Company")
            Exit Sub
        End If
        If cmbcat.Text = "" Then
            MsgBox("Please Select the Category")
            Exit Sub
        End If
        If cmbacc.Text = "" Then
            MsgBox("Please Select the Account Name")
            Exit Sub
        End If
        If cmbbank.Text = "" Then
            MsgBox("Please Select the Bank Name")
            Exit Sub

        End If
        If cmbmode.Text = "" Then
            MsgBox("Please Select the Mode")
            Exit Sub
        End If
        ' Val reads only the leading number, so "12abc" gives 12 and passes, while "abc" gives 0
        ' and fails.
        If Val(tamount.Text) <= 0 Then
            MsgBox("Instrument value is Invalid")
            Exit Sub
        End If
        ' Trim makes a box holding only spaces count as empty.
        If Trim(tinsno.Text) = "" Then
            MsgBox("Please enter the instrument number")
            Exit Sub

        End If
        If Trim(tname.Text) = "" Then
            MsgBox("Please enter Name of the Student")
            Exit Sub
        End If

    End Sub

    Private Sub Ttech_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ttech.LostFocus
        If Trim(Ttech.Text) <> "" Then

        End If
    End Sub

    Private Sub Ttech_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ttech.TextChanged

    End Sub
End Class
