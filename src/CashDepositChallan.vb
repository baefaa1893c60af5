' Produces a printable cash deposit challan. The form collects an account category, an account
' number and an amount, and checks that the category matches the account number's first four
' digits. It then sends these values to a stored procedure through enrcheck. When the first
' returned row holds "Y" in its fourth column, NumberToWord spells out the amount, a template PDF
' is chosen from the category, and GenPDF writes the details onto a timestamped copy of that
' template in the temp folder and opens it. The click handler passes its values to GenPDF through
' the class fields.
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO
Imports ConvertNumberToWord

Public Class CashDepositChallan
    Dim td As Date
    ''' <summary>
    ''' These are declared without a type, so they are Object. cmdProceed_Click fills them before it
    ''' calls GenPDF. GenPDF is Shared and reads only its own parameters, which have the same names.
    ''' </summary>
    Dim FileNam, AccountNo, Amt, AmtInWords
    Dim ConNoToNum As New NumberToWord
    ''' <summary>
    ''' Sizes the border panels from the first entry in Screen.AllScreens, which is not necessarily
    ''' the screen showing the form. For example, 1920x1080 gives panels 32 high (1080*0.03=32.4,
    ''' rounded by CInt) and 38 wide (1920*0.02=38.4).
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens() As Screen = Screen.AllScreens
        Dim scWidth As Integer
        Dim scheight As Integer
        scheight = screens(0).Bounds.Height
        scWidth = screens(0).Bounds.Width

        Panel1.Height = CInt(scheight * (0.03))
        Panel2.Height = CInt(scheight * (0.03))

        Panel3.Width = CInt(scWidth * (0.02))
        Panel4.Width = CInt(scWidth * (0.02))
    End Sub
    ''' <summary>
    ''' Handles this form's own Load event despite the handler's name.
    ''' </summary>
    Private Sub UPIConfirmation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        adjustscreen()
    End Sub
    ''' <summary>
    ''' Needs FileNam.pdf in the current working directory. Opening it throws if it is absent, and
    ''' the exception is rethrown to the caller.
    ''' </summary>
    Public Shared Sub GenPDF(ByVal FileNam, ByVal AccountNo, ByVal Amt, ByVal AmtInWords)
        Dim strPDF As String
        Dim r As PdfReader = Nothing
        Dim filstrm As FileStream = Nothing
        Try
            strPDF = Directory.GetCurrentDirectory + "\" + FileNam + ".pdf"

            Dim strFileNama As String = Now.ToString("ddMMyyHHmmsss")

            ' The timestamp gives each copy its own name, so the template is never overwritten.
            ' For example, "FL-CashChallan" becomes FL-CashChallan_<timestamp>.pdf in the temp
            ' folder.
            Dim strCopy As String = Path.GetTempPath + (FileNam + "_" + strFileNama + ".pdf")
            r = New PdfReader(strPDF)
            ' The new document uses page 1's size with rotation, so the coordinates below line up
            ' with the imported template.
            Dim pagesize = r.GetPageSizeWithRotation(1)
            Dim document As New Document(pagesize)
            filstrm = New FileStream(strCopy, FileMode.Create, FileAccess.Write)
            Dim writer As PdfWriter = PdfWriter.GetInstance(document, filstrm)
            document.Open()
            Dim cb As PdfContentByte = writer.DirectContent
            Dim bf As BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)

            cb.SetColorFill(iTextSharp.text.Color.DARK_GRAY)
            cb.SetFontAndSize(bf, 10)
            cb.BeginText()
            cb.SetColorFill(iTextSharp.text.Color.DARK_GRAY)
            cb.SetFontAndSize(bf, 10)
            ' Coordinates are PDF points measured from the bottom-left corner. Account number,
            ' amount and amount in words sit at y 450, 398 and 210.
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, AccountNo, CInt(270), CInt(450), 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "INR " + Amt, CInt(270), CInt(398), 0)

            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Rupees " + AmtInWords + " Only", CInt(250), CInt(210), 0)


            cb.SetColorFill(iTextSharp.text.Color.DARK_GRAY)
            cb.SetFontAndSize(bf, 10)
            ' The same three values are drawn again with x near 630 to 655, so they appear in a
            ' second position on the same page.
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, AccountNo, CInt(640), CInt(450), 0)
            cb.SetColorFill(iTextSharp.text.Color.DARK_GRAY)
            cb.SetFontAndSize(bf, 10)
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "INR " + Amt, CInt(630), CInt(398), 0)

            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Rupees " + AmtInWords + " Only", CInt(655), CInt(210), 0)
            cb.EndText()

            Dim page As PdfImportedPage = writer.GetImportedPage(r, 1)
            ' The template goes into the under-content layer, so the text written above prints on
            ' top of it.
            writer.DirectContentUnder.AddTemplate(page, 0, 0)

            ' The document is closed before the viewer starts, so the file is complete when it
            ' opens.
            document.Close()
            filstrm.Close()
            writer.Close()
            r.Close()
            'Open the generated PDF with the default viewer
            Dim myProcess As Process = New Process()
            ' Starting a PDF path opens it with the default PDF handler on the machine.
            myProcess.StartInfo.FileName = strCopy
            myProcess.StartInfo.CreateNoWindow = True
            myProcess.Start()

        Catch ex As Exception
            Throw ex
        Finally
            If filstrm IsNot Nothing Then filstrm.Close()
            If r IsNot Nothing Then r.Close()
        End Try



    End Sub
    Private Sub cmdProceed_Click(sender As Object, e As EventArgs) Handles cmdProceed.Click
        Dim strgate As String = "Error"
        Dim dtLorryHired As New DataTable
        ' All three inputs must be non-empty. Otherwise the form clears and focus returns to the
        ' category box.
        If Not String.IsNullOrEmpty(cmbAccountCat.Text.ToString) And Not String.IsNullOrEmpty(txtAcNo.Text.ToString) And Not String.IsNullOrEmpty(txtAmt.Text.ToString) Then
            ' Left returns the whole string when the account number is shorter than four
            ' characters, so such input fails every prefix test below.
            Dim cins As String = Microsoft.VisualBasic.Left(txtAcNo.Text.ToString, 4)


            Dim sqlparam(4) As SqlParameter
            sqlparam(0) = New SqlParameter("@CentCode", SqlDbType.VarChar, 50)
            sqlparam(0).Direction = ParameterDirection.Input
            sqlparam(0).Value = DEFAULTRCCODE

            sqlparam(1) = New SqlParameter("@User", SqlDbType.VarChar, 50)
            sqlparam(1).Direction = ParameterDirection.Input
            sqlparam(1).Value = DEFAULTUSER

            sqlparam(2) = New SqlParameter("@Corp_Code", SqlDbType.VarChar, 50)
            sqlparam(2).Direction = ParameterDirection.Input
            ' Each branch needs both a category substring and the matching account prefix. For
            ' example, a category containing "tab" in any case plus account 0272... sends "0272".
            ' Any mismatch shows a message and exits without clearing the inputs.
            If cmbAccountCat.Text.ToString.Contains("SOLRENOR Ltd - Fee Collection A/c") And cins = "1001" Then
                sqlparam(2).Value = "1001" '"SOLRENOR Ltd - Fee Collection A/c"
            ElseIf cmbAccountCat.Text.ToString.Contains("Megacosm") And cins = "0388" Then
                sqlparam(2).Value = "0388" '"Megacosm"
            ElseIf cmbAccountCat.Text.ToString.ToUpper.Contains("TAB") And cins = "0272" Then
                sqlparam(2).Value = "0272" '"Zaldedor Tab"
            ElseIf cmbAccountCat.Text.ToString.Contains("MyPAT") And cins = "1010" Then
                sqlparam(2).Value = "1010"
            Else
                MsgBox("Invalid inputs. Check your account details")
                Exit Sub
            End If

            sqlparam(3) = New SqlParameter("@AccountNo", SqlDbType.VarChar, 50)
            sqlparam(3).Direction = ParameterDirection.Input
            sqlparam(3).Value = txtAcNo.Text.ToString

            sqlparam(4) = New SqlParameter("@Amt", SqlDbType.VarChar, 50)
            sqlparam(4).Direction = ParameterDirection.Input
            sqlparam(4).Value = txtAmt.Text.ToString


            ' The stored procedure receives centre, user, corporate code, account number and
            ' amount, all as VarChar(50).
            dtLorryHired = enrcheck("sp_CadhDepositChallan", sqlparam)
            If dtLorryHired.Rows.Count > 0 Then
                ' Only the fourth column of the first row decides success. Comparison with "Y" is
                ' case-sensitive.
                strgate = dtLorryHired.Rows(0)(3).ToString
            Else
                strgate = "Not able to process your request"
            End If

            If strgate = "Y" Then
                AccountNo = txtAcNo.Text.ToString
                Amt = txtAmt.Text.ToString
                ' The KeyPress filter admits digits only, but pasted text can bypass it, so the amount
                ' is parsed as whole rupees before it is converted.
                Dim amtValue As Long
                If Not Long.TryParse(txtAmt.Text.ToString, amtValue) Then
                    MsgBox("Invalid inputs. Check your amount")
                    Exit Sub
                End If
                AmtInWords = ConNoToNum.NumberToText(amtValue)
                ' These tests repeat the category checks in the same order, with a shorter prefix
                ' for the first. Every category accepted above therefore selects a template. The
                ' last two categories share one template.
                If cmbAccountCat.Text.ToString.Contains("SOLRENOR Ltd") Then
                    FileNam = "FL-CashChallan"
                ElseIf cmbAccountCat.Text.ToString.Contains("Megacosm") Then
                    FileNam = "MC-CashChallan"
                ElseIf cmbAccountCat.Text.ToString.ToUpper.Contains("TAB") Then
                    FileNam = "ED-CashChallan"
                ElseIf cmbAccountCat.Text.ToString.Contains("MyPAT") Then
                    FileNam = "ED-CashChallan"
                End If


                GenPDF(FileNam, AccountNo, Amt, AmtInWords)
            Else
                ' If the seventh column of the returned row holds a message, it is shown and the
                ' inputs are kept. Otherwise the form is cleared.
                If dtLorryHired.Rows.Count > 0 AndAlso dtLorryHired.Rows(0)(6).ToString <> "" Then
                    MsgBox("Invalid input data. Unable to process." & dtLorryHired.Rows(0)(6).ToString)
                    Exit Sub
                End If
                MsgBox("Invalid input data. Unable to process.")
                ClearAll()
                cmbAccountCat.Focus()
            End If
        Else
            strgate = "All parameters are mandatory"
            MsgBox(strgate)
            ClearAll()
            cmbAccountCat.Focus()
        End If
    End Sub
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        ClearAll()
    End Sub
    ''' <summary>
    ''' Empties the category, amount and account inputs. Both the Clear button and the failure paths
    ''' of cmdProceed_Click use it.
    ''' </summary>
    Private Sub ClearAll()
        cmbAccountCat.Text = ""
        txtAmt.Text = ""
        txtAcNo.Text = ""
    End Sub

    ''' <summary>
    ''' Allows backspace (code 8) and the digits 0 to 9 (codes 48 to 57). Every other key is
    ''' discarded by setting Handled.
    ''' </summary>
    Private Sub txtAmt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAmt.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same digit-and-backspace filter to the account number box.
    ''' </summary>
    Private Sub txtTxnRefNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAcNo.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' End ends the whole application at once, not just this form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        End
    End Sub
End Class
