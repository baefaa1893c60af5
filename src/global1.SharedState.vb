Partial Module global1

    ' Values shared between screens: set by login and the screens, read by the others.
    Public dg As DataGridView
    Public current_screen, current_exitplancode, current_say, current_AA, transoption, enr_STATUS As String
    Public SPLR, ACTYPE, STRNO, DEFAULTCOMPANY, RELDATE, OS_Version As String
    ' The hall-ticket library's release this program is built for (hallclass.reldate).
    Public htreldate As String = "15122026"
    Public Off_Version As Object
    Public STRATE As Decimal
    Public REPORTNUMBER, neft_payment_found, current_req_id, NEFTModifyVal As Integer
    Public amt_tobe1, amt_tobe2 As Decimal
    Public SiblingENo, schol_head, schol_per, schol_type, cancelD, AYStart As String
    Public TAB_option, TAB_exception, TAB_Name, new_feeplan, new_centre, new_program, new_batch As String
    Public CardID, CardResp, MobileNo, EMailJ, transrequest, MailingSt, CautionDeposit, rc As String
    Public EnrollmentExport, BankMIS_Vs_Payment As Boolean
    Public interdt As DataTable
    ' Controls of the screen in front, handed over by that screen.
    Public tr, lab, b3, ls1, ls2, B1, B2, p7, p8, p9 As Object
    ' The instrument dates ticked for a split (strcollection), offered by strcollection1.
    Public cmb1 As New ComboBox
    ' Report logons (Crystal SetConnection) and FTP password, set at start from the settings.
    Public DB1, USER1, PASS1, DB, USER, PASS, DBF, USERF, PASSF, ftppwd As String


    ''' <summary>
    ''' Sets the connection strings and the report logons from the program's settings.
    ''' </summary>
    Public Sub SetConnections()
        IP = My.Settings.SqlServer
        DB1 = My.Settings.SqlDatabase : DB = DB1 : DBF = DB1
        USER1 = My.Settings.SqlUser : USER = USER1 : USERF = USER1
        PASS1 = My.Settings.SqlPassword : PASS = PASS1 : PASSF = PASS1
        CN1 = "Data Source=" & IP & ";Initial Catalog=" & DB1 & ";User ID=" & USER1 & ";Password=" & PASS1 & ";"
        CN2 = CN1 : CN3 = CN1 : CN4 = CN1 : CN5 = CN1 : CN6 = CN1 : CN3N = CN1
        CNR = CN1 : CN1SA = CN1 : CNRA = CN1 : CNRF = CN1 : CNP = CN1 : CNFA = CN1
        ftpuser = My.Settings.FtpUser : ftppwd = My.Settings.FtpPassword
    End Sub

End Module
