' Builds a fixed-rate loan amortization report from the form's text boxes and writes it as
' fixed-width text into RTB1. The Button3 handler validates the inputs and calls FamortWork1.
' FamortWork1 first fills the dPAYMENTS table with one row per month, then prints that table with
' yearly totals. When no payment is given, PAYMENTIS derives one with the annuity formula and
' PRFRONT writes a summary page. Line and page counting is shared state (lCtr, nPage, LPERPG)
' updated by TWOBLANKLINES, PAGECHANGE, PRCOLUMNLABELS and AnnualTots. Registration details are
' loaded from an encrypted tag-per-line config file, edited in a RegForm2 dialog and written back.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Environment
Imports Microsoft.VisualBasic
Imports System.IO
Imports Class_IHS001Online
''' <summary>
''' FamortWork1, PAYMENTIS and PRFRONT take no parameters and read the text boxes and form fields
''' directly, so their inputs must already be checked by the Button3 handler before they run.
''' </summary>
Public Class Famort
#Region " FLOW OF DATA AT A GLANCE (Notes To Self) "
    'ACQUIRE THE INCOMING DATA
    'CHECK ACCURACY OF INCOMING VALUES
    'CALCULATE AMORTIZATION RECORDS
    'STORE AMORTIZATION RECORDS
    'DISPLAY AMORTIZATION RECORDS
    'DISPLAY ACUMULATE VALUE AND INTEREST LINES FOLLOWING EACH PAYMENT OPTION AS AN AMORT ENTRY (OPTIONAL)
#End Region
#Region "DECLARATIONS"
    'The following are active constants
    Const PRODUCTNAMEIS = "fam01"
    Const sPRODUCTNAME = "fam01"
    ''' <summary>
    ''' Passed to the serial-number checker at load time, together with the product ID.
    ''' </summary>
    Const P3IS = "018"
    ''' <summary>
    ''' Key passed to every IHSSEC.Encrypt and Decrypt call below, so WriteMainConfig and
    ''' ParseCFGData must use the same value or stored fields will not decode.
    ''' </summary>
    Dim sHerePwd As String = "CONFIG_ENCRYPTION_KEY_PLACEHOLDER"
    Const IHSwebsiteURL = "www.OBDANIA.example"
    ''' <summary>
    ''' Browser executable launched through Shell by the help and web menu handlers; the path is
    ''' wrapped in quotes there because it contains spaces.
    ''' </summary>
    Dim sUseBrowser As String = "c:\program files\Internet Explorer\iexplore.exe"

    'The Following are inactive constants
    Const MNTCE As Int16 = 0

    'propVars
    Dim IHS001 As Class_IHS001Online.Class_IHS001
    ''' <summary>
    ''' Schedule table, rows 1..nPayments (row 0 is not written). Columns: 0 month, 1 year, 2
    ''' monthly rate, 3 interest, 4 principal, 5 payment, 6 balance after payment, 7 extra principal
    ''' paid that month.
    ''' </summary>
    Dim dPAYMENTS(500, 8) As Double
    ''' <summary>
    ''' Annual rate exactly as typed, shown on the front summary page.
    ''' </summary>
    Dim dAIR As Double
    Dim Editing As Integer = 0
    Dim sFormat As String = "$$######,.##"
    Dim sTitle As String = "Fixed Rate Amortization Schedule"
    Dim sPrincipal As String = ""
    Dim sPayment As String = ""
    Dim sBeginDate As String
    Dim sIR As String
    Dim dPrincipal As Double = 0.0
    ''' <summary>
    ''' Annual rate in percent; dMIR is the monthly decimal rate derived from it, e.g. 12 gives 12 /
    ''' 100 / 12 = 0.01.
    ''' </summary>
    Dim dIR As Double
    Dim dPayment As Double
    ''' <summary>
    ''' Loan amount set by the Button3 handler; PAYMENTIS bases the payment on this, not on
    ''' dPrincipal.
    ''' </summary>
    Dim dBalance As Double
    Dim dMIR As Double
    Dim dLastPayment As Double

    Dim nPayments As Integer
    Dim Mo As Integer
    Dim Year As Integer
    ''' <summary>
    ''' Pages started with column headings, incremented by PAGECHANGE; zero means the first page has
    ''' not begun yet.
    ''' </summary>
    Dim nPage As Int16 = 0
    ''' <summary>
    ''' Lines written on the current page. Setting it to 200, above LPERPG, forces the next
    ''' PAGECHANGE call to start a page.
    ''' </summary>
    Dim lCtr As Int16 = 0
    ''' <summary>
    ''' Holds lCtr while PRFRONT counts its own lines, so the front page leaves the schedule's
    ''' counter untouched.
    ''' </summary>
    Dim lHold As Long = 0
    Dim ddZIVal As Double
    Dim ddZInterest As Double
    Dim dPrincipalTotal As Double
    Dim dZIVal As Double = 0
    Dim dZInterest As Double = 0
    Dim dInterest As Double
    Dim dPymt As Double
    Dim dInterestGrandTotal As Double = 0
    Dim dPrincipalGrandTotal As Double = 0
    ''' <summary>
    ''' Running totals for the whole loan. AnnualTots does not reset them, so each year's totals
    ''' line shows amounts paid since the first payment, not just that year.
    ''' </summary>
    Dim dInterestTotal As Double
    ''' <summary>
    ''' Only indexes 1..12 are filled, by FamortWork1; PRFRONT relies on that having happened first,
    ''' which holds because FamortWork1 fills it before calling PAYMENTIS.
    ''' </summary>
    Dim MonthNames(13) As String
    Dim LPERPG As Int16 = 66 'Lines per page--for a printed page typically 6*11=66
    'vars
    Dim dExtras As Double = 0
    Dim dExtrasTotal As Double = 0
    ''' <summary>
    ''' Column widths used by both the heading row and each data row, so the two stay aligned; width
    ''' 5 is reused for the extra-pay column.
    ''' </summary>
    Dim nSizes(8) As Int16
    Dim sPgmName As String = "FAMORT"
    Dim IHSSEC As IHSsecurityClass
    ''' <summary>
    ''' Registration fields are filled by ParseCFGData, shown in and collected from RegForm2, and
    ''' saved by WriteMainConfig, which skips any that are empty.
    ''' </summary>
    Dim sCustTitle As String
    Dim sCustFirstName As String
    Dim sCustMI As String
    Dim sCustLastName As String
    Dim sCustAddr1 As String
    Dim sCustAddr2 As String
    Dim sCustCity As String
    Dim sCustStateCode As String
    Dim sCustZIPCode As String
    Dim sCustCountry As String
    Dim sCustPhone As String
    Dim sCustEmailAddress As String
    Dim sCustCompanyName As String
    Dim sCustJobTitle As String
    Dim sImageOutputFolder As String
    Dim sCustOS As String
    Dim sCustNLOK As String
    Dim sCustOurInfoOk As String
    Dim sCustOtherInfoOK As String
    Dim sCustID As String
    Dim sCustPwd As String
    ''' <summary>
    ''' Set by the restore menu item, handed to RegForm2 as DoRestore, then cleared so restore mode
    ''' applies to one showing only.
    ''' </summary>
    Dim bRestoreSN As Boolean = False
    ''' <summary>
    ''' Config file kept beside the executable, opened by file number in ReadMainConfig and
    ''' WriteMainConfig.
    ''' </summary>
    Dim sMainConfiguration As String = Application.StartupPath & "\MainFam.cfg"
#End Region

    ''' <summary>
    ''' Sets up the money formatter, then runs the serial check. On failure the registration dialog
    ''' opens and End terminates the process once it closes, so the form is never used.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be created before any report is built, since FamortWork1, StartBal, AnnualTots and
        ' PRFRONT all format money through it.
        IHS001 = New Class_IHS001Online.Class_IHS001

        Dim nj As Int16 = 0
        Dim SN As New IHSEnvironmentClass
        Dim SNCHECK As New SN_Check2008.SNCheck2008
        Dim bStream As Boolean = False
        SNCHECK = New SN_Check2008.SNCheck2008
        ' All settings must be assigned before CheckSN runs, because the check reads them.
        SNCHECK.SetProductID = PRODUCTNAMEIS
        SNCHECK.SetP3 = P3IS
        SNCHECK.SetPurchaseURL = "www.OBDANIA.example/CatapultSale1/"
        SNCHECK.SetURL = IHSwebsiteURL
        SNCHECK.SetLengthOfTrialInDays = 30
        SNCHECK.SetFriendlyName = "OBDANIA® Catapult Garage Fixed-rate Amortizaiton Schedule"
        bStream = SNCHECK.CheckSN
        If bStream = False Then
            RegistrationEntryToolStripMenuItem.PerformClick()
            Me.Hide()
            End
        End If

        If 1 = 0 Then
            TextBox1.Text = "15000"
            TextBox2.Text = "1"
            TextBox3.Text = "2008"
            TextBox4.Text = "12.0"
            TextBox6.Text = "36"
            CheckBox1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Works in two passes over dPAYMENTS: first it computes every row, then it prints them. The
    ''' progress bar runs to twice the payment count so each pass fills half of it.
    ''' </summary>
    Sub FamortWork1()
        Const DebugOn As Boolean = False
        Dim dDeduct As Double
        Dim dMIPmt As Double
        Dim dMIInterest As Double
        Dim dMIPrin As Double
        Dim nLoop As Int16 = 0
        Dim nLoop1 As Int16
        Dim nL As Int32 = 0


        Dim nMo As Int16
        Dim nMCtr As Int32


        Dim nYr As Int32
        Dim sTAM As String = ""
        Dim bEEnd As Boolean = False
        'Special conditions

        MonthNames(1) = "Jan"
        MonthNames(2) = "Feb"
        MonthNames(3) = "Mar"
        MonthNames(4) = "Apr"
        MonthNames(5) = "May"
        MonthNames(6) = "Jun"
        MonthNames(7) = "Jul"
        MonthNames(8) = "Aug"
        MonthNames(9) = "Sep"
        MonthNames(10) = "Oct"
        MonthNames(11) = "Nov"
        MonthNames(12) = "Dec"

        ' Widths for No., Month, Year, Interest, Principal, Payment and Balance, in that order.
        nSizes(0) = 5
        nSizes(1) = 9
        nSizes(2) = 5
        nSizes(3) = 15
        nSizes(4) = 16
        nSizes(5) = 12
        nSizes(6) = 16

        nPayments = Val(TextBox6.Text)

        '#### PARAMETER PASSING
        Dim dExtraAmt As Double = Val(TextBox7.Text)

        sTitle = "FIXED RATE AMORTIZATION SCHEDULE"
        RTB1.Text = ""
        nPage = 0
        RTB1.Text = sTitle & vbCrLf & vbCrLf
        ' Forces a fresh page on the first PAGECHANGE after the title.
        lCtr = 200

        dPrincipal = Val(TextBox1.Text)
        ' Running balance for the calculation pass; dPrincipal keeps the original amount for the
        ' front page.
        Dim curPrin As Double = Val(TextBox1.Text)
        sBeginDate = TextBox2.Text & "/" & TextBox3.Text
        sPgmName = "FAMORT @ GetAmt"

        sPrincipal = TextBox1.Text
        sIR = TextBox4.Text
        dIR = Val(TextBox4.Text)
        sPayment = TextBox5.Text
        dPayment = Val(sPayment)
        dAIR = Val(TextBox4.Text)

        ' An empty payment means compute it. PAYMENTIS sets dPayment, writes it to TextBox5 and
        ' replaces RTB1 with the front summary.
        If TextBox5.Text = "" Or TextBox5.Text Is Nothing Then
            PAYMENTIS()
        End If
        '----- START OF EDIT SECTION

        If Not CheckBox1.Checked Then
            Exit Sub
        End If
        RTB1.Text = ""

        sPgmName = "FAMORT @ LOOPSTART"
        dMIR = dIR / 100 / 12

        sPgmName = "FAMORT @ 87"
        ' Starts one month before the first payment because the loop increments before storing.
        ' For example, begin 1/2008 gives nMo 0, which wraps to 12/2007, so the first row is Jan
        ' 2008.
        nMo = Val(TextBox2.Text) - 1
        nYr = Val(TextBox3.Text)
        If nMo <= 0 Then nMo = 12 : nYr = nYr - 1
        Me.Cursor = Cursors.WaitCursor
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = nPayments * 2
        ProgressBar1.Visible = True

        For nMCtr = 1 To nPayments
            ProgressBar1.Value = nMCtr
            ProgressBar1.Refresh()
            ' Interest rounded to whole cents through CInt. For example, 15000 at 0.01 gives
            ' CInt(15000) * 0.01 = 150.00.
            dMIInterest = CInt(dMIR * curPrin * 100) * 0.01
            ' When the balance falls below the payment, the payment shrinks to balance plus
            ' interest, so the principal part equals the remaining balance and the balance reaches
            ' zero.
            If curPrin < dPayment Then dPayment = curPrin + dMIInterest
            dMIPrin = dPayment - dMIInterest
            curPrin = curPrin - dMIPrin
            nMo = nMo + 1
            ' The single-line If applies both statements only on wrap, e.g. month 13 becomes
            ' January of the next year.
            If nMo > 12 Then nYr = nYr + 1 : nMo = 1

            dPAYMENTS(nMCtr, 0) = nMo
            dPAYMENTS(nMCtr, 1) = nYr
            dPAYMENTS(nMCtr, 2) = dMIR
            dPAYMENTS(nMCtr, 3) = dMIInterest
            dPAYMENTS(nMCtr, 4) = dMIPrin
            dPAYMENTS(nMCtr, 5) = dPayment
            dPAYMENTS(nMCtr, 6) = curPrin
            dPAYMENTS(nMCtr, 7) = 0
            ' A fixed extra amount is taken each month only while the balance after the regular
            ' payment still exceeds it; in smaller months no extra is applied.
            If CheckBox2.Checked And dExtraAmt > 0.0 Then
                If dPAYMENTS(nMCtr, 6) > dExtraAmt Then
                    dPAYMENTS(nMCtr, 6) = dPAYMENTS(nMCtr, 6) - dExtraAmt
                    dPAYMENTS(nMCtr, 7) = dPAYMENTS(nMCtr, 7) + dExtraAmt
                    curPrin = curPrin - dExtraAmt
                End If
            End If
            ' In December rows the option pays one more regular payment as extra principal, or the
            ' whole remaining balance when that is smaller, which zeroes the balance.
            If CheckBox3.Checked Then 'always do this one last, so as not to throw off other calculations (but not too last)
                ' Month values run 1..12, so Mod 12 is zero only for December.
                Dim ExtraMo As Double = dPAYMENTS(nMCtr, 0) Mod 12
                If ExtraMo = 0 Then
                    If dPAYMENTS(nMCtr, 6) > dPayment Then
                        dPAYMENTS(nMCtr, 6) = dPAYMENTS(nMCtr, 6) - dPayment
                        dPAYMENTS(nMCtr, 7) = dPAYMENTS(nMCtr, 7) + dPayment
                        curPrin = curPrin - dPayment
                    Else
                        dPAYMENTS(nMCtr, 7) = dPAYMENTS(nMCtr, 7) + dPAYMENTS(nMCtr, 6)
                        curPrin = curPrin - dPAYMENTS(nMCtr, 6)
                        dPAYMENTS(nMCtr, 6) = 0
                    End If
                End If
            End If

            ' A negative balance ends the calculation at this row with its balance set to zero;
            ' the print pass stops on the same row because it exits on a zero balance.
            If curPrin < 0.0 Then
                dMIPrin = dMIPrin - curPrin
                dPAYMENTS(nMCtr, 5) = dPAYMENTS(nMCtr, 5) - dMIPrin
                dPAYMENTS(nMCtr, 4) = dMIPrin
                dPAYMENTS(nMCtr, 6) = 0
                Exit For
            End If

        Next
        ' Marks the row after the last one calculated as fully paid. A full run of the loop leaves
        ' nMCtr at nPayments + 1, so the Button3 handler keeps the payment count two below the
        ' first bound of dPAYMENTS.
        dPAYMENTS(nMCtr + 1, 6) = 0
        '----- SCREEN DISPLAY
        sPgmName = "FAMORT @ IODIR"
        Mo = Val(TextBox2.Text)
        Year = Val(TextBox3.Text)

        RTB1.Text &= vbCrLf
        nMCtr = 1
        dInterestGrandTotal = 0
        dPrincipalGrandTotal = 0
        lCtr = 200
        TWOBLANKLINES()
        RTB1.Text &= sTitle
        ' Trace from 200: two blank lines make 202; PAGECHANGE sees more than LPERPG on page 0 and
        ' resets to 3; its blank lines make 5; PRCOLUMNLABELS leaves 6 and nPage becomes 1.
        PAGECHANGE(True)

        'initialize variables and output area
        dPrincipalGrandTotal = 0
        dPrincipalTotal = 0
        dInterestTotal = 0
        dExtrasTotal = 0


        ' Opening row showing the starting balance before any payment.
        StartBal()


        ' Print pass; it reuses nMCtr from 1 and stops early once a row shows a zero balance.
        For nMCtr = 1 To nPayments

            ProgressBar1.Value += 1
            ProgressBar1.Refresh()
            '---------------------------
            RTB1.Text &= SetLength(False, nSizes(0), " ", nMCtr.ToString) & "|"
            ' The month column holds a Double, which is converted to an index into MonthNames.
            RTB1.Text &= SetLength(False, nSizes(1), " ", MonthNames(dPAYMENTS(nMCtr, 0))) & "|"
            RTB1.Text &= SetLength(False, nSizes(2), " ", dPAYMENTS(nMCtr, 1).ToString) & "|"
            ' Interest is added to the cumulative total before the row's figures are printed.
            dInterestTotal += dPAYMENTS(nMCtr, 3)
            dPrincipalGrandTotal += (dPAYMENTS(nMCtr, 3))
            sTAM = IHS001.DecimalToMoney(dPAYMENTS(nMCtr, 3))
            RTB1.Text &= SetLength(True, nSizes(3), " ", sTAM & " ") & "|"
            ' On the last scheduled row, any balance still owed is added to the principal and the
            ' payment, and the balance is shown as zero. The principal total counts it once, below.
            If nMCtr = nPayments And dPAYMENTS(nMCtr, 6) > 0.0 Then
                dPAYMENTS(nMCtr, 5) += dPAYMENTS(nMCtr, 6) 'add balance to prin and pymt
                dPAYMENTS(nMCtr, 4) += dPAYMENTS(nMCtr, 6) 'add balance to prin and pymt
                dPAYMENTS(nMCtr, 6) = 0.0
            End If
            sTAM = IHS001.DecimalToMoney(dPAYMENTS(nMCtr, 4))
            ' Principal is counted after any last-row balance adjustment, so the yearly total
            ' includes that final amount.
            dPrincipalTotal += (dPAYMENTS(nMCtr, 4))
            RTB1.Text &= SetLength(True, nSizes(4), " ", sTAM & " ") & "|"
            sTAM = IHS001.DecimalToMoney(dPAYMENTS(nMCtr, 5))
            RTB1.Text &= SetLength(True, nSizes(5), " ", sTAM & " ") & "|"
            sTAM = IHS001.DecimalToMoney(dPAYMENTS(nMCtr, 6))
            ' An asterisk marks the row where the balance reached zero.
            If dPAYMENTS(nMCtr, 6) <= 0.0 Then
                sTAM &= " *"
            End If
            RTB1.Text &= SetLength(True, nSizes(6), " ", sTAM & " ") & "|"
            ' Extra principal is shown, and added into the principal total, only when an
            ' extra-payment option is on, so yearly principal includes prepayments.
            If CheckBox2.Checked Or CheckBox3.Checked Then
                sTAM = IHS001.DecimalToMoney(dPAYMENTS(nMCtr, 7))
                dPrincipalTotal += (dPAYMENTS(nMCtr, 7))
                RTB1.Text &= SetLength(True, nSizes(5), " ", sTAM & " ") & "|"
                dExtras = (dPAYMENTS(nMCtr, 7))
                dExtrasTotal += (dPAYMENTS(nMCtr, 7))
            End If

            RTB1.Text &= vbCrLf
            lCtr += 1

            bEEnd = False
            ' December rows print a totals line; bEEnd records it so the closing call after the
            ' loop does not repeat it.
            If dPAYMENTS(nMCtr, 0) = 12 Then
                AnnualTots(nMCtr) 'show totals
                bEEnd = True
            End If
            If dPAYMENTS(nMCtr, 6) <= 0.0 Then 'current pmt covered entire balance due
                Exit For
            End If
        Next
        ' Prints totals for a final partial year when the last printed row was not December.
        If Not bEEnd Then AnnualTots(nMCtr) 'close out final year in non-eq year loop
        RTB1.Text &= vbCrLf & "Actual loan calculation and final payment amount can vary slightly depending upon how calculations are performed, however, if there is a significant variation, you should investigate to find out what's wrong."

        Me.Cursor = Cursors.Default
        ProgressBar1.Value = ProgressBar1.Maximum

    End Sub

    ''' <summary>
    ''' Writes two blank lines and the heading row. lCtr rises by one overall: two for the blank
    ''' lines, then +1 and -2.
    ''' </summary>
    Private Sub PRCOLUMNLABELS()

        TWOBLANKLINES()

        lCtr += 1

        lCtr -= 2
        RTB1.Text &= SetLength(False, nSizes(0), " ", "No.") & "|"
        RTB1.Text &= SetLength(False, nSizes(1), " ", "Month") & "|"
        RTB1.Text &= SetLength(False, nSizes(2), " ", "Year") & "|"
        RTB1.Text &= SetLength(True, nSizes(3), " ", "Interest Paid ") & "|"
        RTB1.Text &= SetLength(True, nSizes(4), " ", "Principal Paid ") & "|"
        RTB1.Text &= SetLength(True, nSizes(5), " ", "Payment ") & "|"
        RTB1.Text &= SetLength(True, nSizes(6), " ", "Balance ") & "|"
        ' Matches the extra-pay column that the row loop adds under the same condition.
        If CheckBox2.Checked Or CheckBox3.Checked Then
            RTB1.Text &= "  Extra Pay |"
        End If
        RTB1.Text &= vbCrLf

    End Sub

    ''' <summary>
    ''' Prints the principal from TextBox1 in the balance column with dashes elsewhere; it does not
    ''' change lCtr.
    ''' </summary>
    Private Sub StartBal()

        Dim sTAM As String = IHS001.DecimalToMoney(Val(TextBox1.Text))
        RTB1.Text &= SetLength(False, nSizes(0), " ", " ") & "|"
        RTB1.Text &= SetLength(False, nSizes(1), " ", "-- ") & "|"
        RTB1.Text &= SetLength(False, nSizes(2), " ", "---- ") & "|"
        RTB1.Text &= SetLength(True, nSizes(3), " ", "----  ") & "|"
        RTB1.Text &= SetLength(True, nSizes(4), " ", "-------- ") & "|"
        RTB1.Text &= SetLength(True, nSizes(5), " ", "------- ") & "|"
        RTB1.Text &= SetLength(True, nSizes(6), " ", sTAM & " ") & "|"
        If CheckBox2.Checked Or CheckBox3.Checked Then
            RTB1.Text &= "  --------  |"
        End If
        RTB1.Text &= vbCrLf

    End Sub

    ''' <summary>
    ''' Prints the running interest and principal totals labelled with the year of row i. The label
    ''' is right-aligned across the first three column widths, 5 + 9 + 5 = 19 characters.
    ''' </summary>
    Private Sub AnnualTots(ByVal i As Int32)
        Dim sTAM As String

        RTB1.Text &= "  " & SetLength(True, nSizes(0) + nSizes(1) + nSizes(2), " ", dPAYMENTS(i, 1).ToString & " Totals ") & "|"
        sTAM = IHS001.DecimalToMoney(dInterestTotal)
        RTB1.Text &= SetLength(True, nSizes(3), " ", sTAM & " ") & "|"
        sTAM = IHS001.DecimalToMoney(dPrincipalTotal)
        RTB1.Text &= SetLength(True, nSizes(4), " ", sTAM & " ") & "|" & vbCrLf

        lCtr += 1
        RTB1.Text &= vbCrLf
        lCtr += 1

        ' Only this call checks for a page break during the print pass, so a page can run past
        ' LPERPG by up to a year of rows. Pages started here get no headings and do not increase
        ' nPage.
        PAGECHANGE(False)

    End Sub


    ''' <summary>
    ''' Computes the level monthly payment P * r / (1 - (1 + r)^-n), or P / n at a zero rate. For
    ''' example, 15000 at 12% for 36 months: r = 0.01, 1 - 1.01^-36 = 0.301075, and 15000 * 0.01 /
    ''' 0.301075 = 498.21.
    ''' </summary>
    Private Sub PAYMENTIS()
        Const DebugOn As Boolean = False
        Dim dTerm As Double
        'Used and changed in PMT calculations
        Dim dBY As Double

        Dim nMonths As Integer

        nMonths = Val(TextBox6.Text)


        dMIR = dIR / 100 / 12


        'compute what the payment should be
        If dMIR = 0.0 Then
            dTerm = 1 / nMonths
        Else
            dTerm = 1 - (1 + dMIR) ^ (-nMonths)
            dTerm = dMIR / dTerm
        End If

        ' Adds just over half a cent and truncates to cents, rounding halves up. For example,
        ' 498.2143 becomes Int(49821.93) / 100 = 498.21.
        dPymt = Int((dBalance * dTerm + 0.005000001) * 100) / 100
        dPayment = dPymt
        ' PRFRONT reads the payment back from TextBox5, so it must be written before that call.
        TextBox5.Text = dPayment
        PRFRONT()
    End Sub


    ''' <summary>
    ''' Returns sCharacter repeated nJ times, e.g. (3, "-") gives "---"; a count of zero or less, or
    ''' an empty character, gives "".
    ''' </summary>
    Private Function ChrString(ByVal nJ As Int16, ByVal sCharacter As String) As String
        Dim sStr As String = ""
        Dim i As Int16
        If nJ <= 0 Then
            Return ""
        End If
        If sCharacter = "" Or sCharacter Is Nothing Then
            Return ""
        End If
        For i = 1 To nJ
            sStr &= sCharacter
        Next
        Return sStr
    End Function

    ''' <summary>
    ''' Checks each input in turn. The first failure marks its control with ErrorProvider1, focuses
    ''' it and returns without computing.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim bEditErrors As Boolean = False

        ' The payment box is cleared on every run, so each run through this handler recomputes the
        ' payment from principal, rate and term.
        TextBox5.Text = ""
        dPayment = 0.0
        sPgmName = "FAMORT @ edit1"

        sPrincipal = TextBox1.Text
        dBalance = Val(sPrincipal)
        ' Clears markers left by an earlier attempt; TextBox7 is cleared further down, just before
        ' its own check.
        ErrorProvider1.SetError(TextBox1, "")
        ErrorProvider1.SetError(TextBox2, "")
        ErrorProvider1.SetError(TextBox3, "")
        ErrorProvider1.SetError(TextBox4, "")
        ErrorProvider1.SetError(TextBox5, "")
        ErrorProvider1.SetError(TextBox6, "")
        ErrorProvider1.SetError(CheckBox2, "")
        ErrorProvider1.SetError(CheckBox3, "")

        ' Principal must be above zero and at most 99,999,999.99; Val gives 0 for non-numeric
        ' text, so that text is rejected here.
        If dBalance > 99999999.99 Or dBalance <= 0.0 Then
            ErrorProvider1.SetError(TextBox1, "Invalid balance amount--fix and try again")
            TextBox1.Focus()
            Exit Sub
        End If

        sPgmName = "FAMORT @ edit2"

        If Val(TextBox2.Text) < 1 Or Val(TextBox2.Text) > 12 Then
            ErrorProvider1.SetError(TextBox2, "Invalid begin-payment month entered--fix and try again")
            TextBox2.Focus()
            Exit Sub
        End If

        ' Accepted years run from 1976 to ten years past the current year.
        If Val(TextBox3.Text) < 1976 Or Val(TextBox3.Text) > Now.Year + 10 Then
            ErrorProvider1.SetError(TextBox3, "Invalid begin-payment year entered--fix and try again")
            TextBox3.Focus()
            Exit Sub
        End If

        ' A zero rate passes and leads PAYMENTIS into its P / n branch.
        dIR = Val(TextBox4.Text)
        If dIR < 0.0 Or dIR > 40.0 Then
            ErrorProvider1.SetError(TextBox4, "Invalid interest rate entered--fix and try again")
            TextBox4.Focus()
            Exit Sub
        End If

        sPayment = TextBox5.Text
        ' TextBox5 is always empty here after the clear above, so in effect this rejects only an
        ' empty payment count.
        If TextBox5.Text = "" Or TextBox5.Text Is Nothing Then
            If TextBox6.Text = "" Or TextBox6.Text Is Nothing Then

                ErrorProvider1.SetError(TextBox5, "Enter monthly payment or number of payments--not both")
                TextBox5.Focus()
                Exit Sub
            End If

        End If

        ErrorProvider1.SetError(TextBox7, "")
        ' The monthly extra option needs a positive amount in TextBox7.
        If CheckBox2.Checked Then
            If Val(TextBox7.Text) <= 0.0 Then
                ErrorProvider1.SetError(TextBox7, "Enter amount to use here")
                TextBox7.Focus()
                Exit Sub
            End If
        End If
        nPayments = Val(TextBox6.Text)
        ' UBound returns the first bound, 500, so at most 498 payments are accepted.
        If nPayments <= 0 Or nPayments > UBound(dPAYMENTS) - 2 Then
            ErrorProvider1.SetError(TextBox6, "Enter number of payments")
            TextBox6.Focus()
            Exit Sub
        End If
        bEditErrors = False
        LPERPG = 66

        ' Copying becomes available only after a run gets past every check.
        FamortWork1()
        Button1.Enabled = True

    End Sub

    Private Sub TWOBLANKLINES()
        RTB1.Text &= vbCrLf & vbCrLf
        lCtr += 2
    End Sub

    ''' <summary>
    ''' Does nothing until lCtr exceeds LPERPG. The first page gets no form feed and starts counting
    ''' at 3; later pages get a form feed and restart at 0. Headings and the page count follow
    ''' bDoColumnHeaders.
    ''' </summary>
    Private Sub PAGECHANGE(ByVal bDoColumnHeaders As Boolean)
        Dim nLen As Int16
        If lCtr <= LPERPG Then Exit Sub
        If nPage > 0 Then
            lCtr = 0
            RTB1.Text &= vbFormFeed  '.NewPage
        Else
            lCtr = 3 'irreg--we're at the top of page
        End If

        TWOBLANKLINES()
        If bDoColumnHeaders Then
            PRCOLUMNLABELS()
            nPage += 1
        End If
    End Sub


    ''' <summary>
    ''' Pads sIncoming with sFillCharacter to nUseLength. bLeft True pads on the left,
    ''' right-aligning the text, e.g. (True, 5, " ", "12") gives "   12"; False pads on the right.
    ''' Longer input is returned unchanged, never cut.
    ''' </summary>
    Private Function SetLength(ByVal bLeft As Boolean, ByVal nUseLength As Int16, ByVal sFillCharacter As String, ByVal sIncoming As String) As String
        Dim nLen As Int16 = Len(sIncoming)
        Dim nNeed As Int16
        Dim sVal As String = sIncoming
        Dim nTimes As Int16
        If nLen >= nUseLength Then Return sVal
        nNeed = nUseLength - nLen
        For nTimes = 1 To nNeed
            If bLeft = False Then
                sVal &= sFillCharacter
            Else
                sVal = sFillCharacter & sVal
            End If
        Next
        Return sVal
    End Function


    ''' <summary>
    ''' Writes the summary page, replacing RTB1's contents. Its line counting uses lCtr temporarily
    ''' and restores the saved value at the end.
    ''' </summary>
    Private Sub PRFRONT()

        Const DebugOn As Boolean = False
        Dim i As Int16

        Dim sTitle1 As String = "Fixed Rate Amortization Schedule"
        Dim sSubtitle As String = "(Fixed payment, direct reduction)"
        Dim sPrin As String
        Dim dIntCost As Double


        lHold = lCtr
        lCtr = 0

        'FIRST PAGE START OF REPORT FRONT

        RTB1.Text = ""
        For i = 1 To 4
            RTB1.Text &= vbCrLf
            lCtr += 1
        Next i
        Mo = Val(TextBox2.Text)
        Year = Val(TextBox3.Text)

        '13 FIRST LINE PAGE CENTERED

        RTB1.Text = SetLength(True, CShort((80 - Len(sTitle1)) / 2), " ", sTitle1) & vbCrLf & vbCrLf
        lCtr += 2


        TWOBLANKLINES()
        RTB1.Text &= SetLength(True, CShort((80 - Len(sSubtitle)) / 2), " ", sSubtitle) & vbCrLf & vbCrLf
        lCtr += 2


        sPrin = IHS001.DecimalToMoney(dPrincipal)
        RTB1.Text &= "Principal: " & sPrin & vbCrLf
        lCtr += 1
        RTB1.Text &= "Annual Interest Rate: " & dAIR.ToString & "%" & vbCrLf
        lCtr += 1
        RTB1.Text &= "Number of payments: " & TextBox6.Text & vbCrLf
        lCtr += 1
        ' MonthNames(Mo) needs Mo between 1 and 12, which the Button3 handler's month check
        ' ensures.
        RTB1.Text &= "Beginning Date: " & MonthNames(Mo) & ", " & TextBox3.Text & vbCrLf
        lCtr += 1
        sPrin = IHS001.DecimalToMoney(Val(TextBox5.Text))
        RTB1.Text &= "Payment: " & sPrin & " *" & vbCrLf
        lCtr += 1

        ' Estimates total interest as payments times payment minus principal, e.g. 36 * 498.21 -
        ' 15000 = 2935.56.
        dIntCost = Val(TextBox6.Text) * Val(TextBox5.Text) - Val(TextBox1.Text)
        sPrin = IHS001.DecimalToMoney(dIntCost)
        RTB1.Text &= "Approximate Interest cost: " & sPrin & " *" & vbCrLf
        lCtr += 1
        RTB1.Text &= vbCrLf & vbCrLf & vbCrLf
        lCtr += 3
        RTB1.Text &= "*  Final payment may differ from stated payment." & vbCrLf & vbCrLf
        lCtr += 2
        RTB1.Text &= "Actual loan calculation and final payment amount can vary slightly depending upon how calculations are performed, however, if there is a significant variation, you should investigate to find out what's wrong."

        RTB1.Text &= "Run the actual schedule to see the exact amounts." & vbCrLf & vbCrLf

        lCtr += 3

        ' Puts back the schedule's line count saved on entry.
        lCtr = lHold
    End Sub

    ''' <summary>
    ''' End stops the whole application right after hiding the form; the Exit menu item routes here
    ''' too.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Hide()
        End
    End Sub

    ''' <summary>
    ''' Typing a slash in the month box keeps the text before it and moves to the year box, e.g.
    ''' "3/" becomes "3". The reassignment raises this event again, but with no slash it exits at
    ''' once.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Dim k As Int16
        k = InStr(TextBox2.Text, "/")
        If k > 0 Then
            TextBox2.Text = Mid(TextBox2.Text, 1, k - 1)
        Else
            Exit Sub
        End If
        TextBox3.Focus()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Button4.PerformClick()
    End Sub

    Private Sub FontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontToolStripMenuItem.Click
        ' Only fixed-pitch fonts are offered because columns are aligned by padding with spaces,
        ' which lines up only in a monospaced font.
        FontDialog1.FixedPitchOnly = True
        FontDialog1.FontMustExist = True
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = DialogResult.OK Then RTB1.Font = FontDialog1.Font
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Each toggle resets the amount; unchecking also disables and empties the box, which the
        ' Button3 handler checks only while the option is on.
        TextBox7.Text = "0"
        If CheckBox2.Checked = True Then
            TextBox7.Enabled = True
        Else
            TextBox7.Enabled = False
            TextBox7.Text = ""
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then GroupBox1.Visible = True Else GroupBox1.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Copies the whole report as plain text, including any form-feed characters from page
        ' breaks.
        Clipboard.Clear()
        Clipboard.SetText(RTB1.Text)
    End Sub

    Private Sub UsageInstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsageInstructionsToolStripMenuItem.Click
        ' Opens the local help page in the Docset folder under the startup path; both paths are
        ' quoted so spaces survive the command line.
        Shell("""" & sUseBrowser & """ """ & Application.StartupPath & "\Docset\Famort.html""", vbMaximizedFocus, False)
    End Sub

    Private Sub WwwOBDANIAcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WwwOBDANIAcomToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ www.OBDANIA.example", vbMaximizedFocus, False)
    End Sub

    ''' <summary>
    ''' Loads stored registration data, pre-fills RegForm2, shows it modally, then copies the edited
    ''' values back and saves them with WriteMainConfig, using file number 7 for both reads and
    ''' writes.
    ''' </summary>
    Private Sub RegistrationEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrationEntryToolStripMenuItem.Click
        Dim j As Integer
        Dim bCancelled As Boolean = False
        Dim worth As Integer

        ReadMainConfig(7)


        Dim mycancelled As Boolean
        Dim myAccepted As Boolean
        Dim RegForm As New RegForm2
        RegForm.ShowInTaskbar = False
        RegForm.SetTitle = sCustTitle
        RegForm.TextBox8.Text = sCustFirstName
        RegForm.TextBox7.Text = sCustMI
        RegForm.TextBox6.Text = sCustLastName
        RegForm.TextBox9.Text = sCustAddr1
        RegForm.TextBox10.Text = sCustAddr2
        RegForm.TextBox11.Text = sCustCity
        RegForm.SetState = sCustStateCode
        RegForm.TextBox12.Text = sCustZIPCode

        '--Default the country to USA if not specified
        If sCustCountry = "" Or sCustCountry Is Nothing Then sCustCountry = "USA"

        RegForm.TextBox14.Text = sCustCountry
        RegForm.TextBox15.Text = sCustPhone

        ' The same stored e-mail goes into two boxes, as do the ID and the password below; only
        ' the first box of each pair is read back.
        RegForm.TextBox13.Text = sCustEmailAddress
        RegForm.TextBox2.Text = sCustEmailAddress
        RegForm.TextBox16.Text = sCustCompanyName
        RegForm.TextBox17.Text = sCustJobTitle
        RegForm.DoRestore = bRestoreSN
        RegForm.SetOS = sCustOS
        ' Flags are stored as "1" or "0". ReadMainConfig defaults missing flags to "1", so they
        ' start checked.
        If sCustNLOK = "1" Then
            RegForm.CheckBox21.Checked = True
        Else
            RegForm.CheckBox21.Checked = False
        End If
        If sCustOurInfoOk = "1" Then
            RegForm.CheckBox22.Checked = True
        Else
            RegForm.CheckBox22.Checked = False
        End If
        If sCustOtherInfoOK = "1" Then
            RegForm.CheckBox23.Checked = True
        Else
            RegForm.CheckBox23.Checked = False
        End If
        RegForm.TextBox41.Text = sCustID
        RegForm.TextBox42.Text = sCustID
        RegForm.TextBox43.Text = sCustPwd
        RegForm.TextBox44.Text = sCustPwd
        RegForm.Icon = Me.Icon
        RegForm.FormLeft = (Me.Width - RegForm.Width) / 2
        RegForm.FormTop = (Me.Height - RegForm.Height) / 2
        ' Cleared after being passed to the form so a later normal opening is not in restore mode.
        bRestoreSN = False
        RegForm.ShowDialog()

        mycancelled = RegForm.Cancelled
        If mycancelled = True Then
            bCancelled = True
            j = MsgBox("Shall I keep your registration data as entered so far?", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text & " (2767)")
            ' Choosing No discards what was entered; choosing Yes still saves it but skips the
            ' licence result.
            If j = vbNo Then GoTo OUTHERE
        End If

        sCustTitle = RegForm.ComboBox5.Text
        sCustFirstName = Trim(RegForm.TextBox8.Text)
        sCustMI = Trim(RegForm.TextBox7.Text)
        sCustLastName = Trim(RegForm.TextBox6.Text)
        sCustAddr1 = Trim(RegForm.TextBox9.Text)
        sCustAddr2 = Trim(RegForm.TextBox10.Text)
        sCustCity = Trim(RegForm.TextBox11.Text)
        ' Only the first two characters of the state selection are kept, and WriteMainConfig trims
        ' to two again.
        sCustStateCode = Mid(RegForm.ComboBox1.Text, 1, 2)
        sCustZIPCode = Trim(RegForm.TextBox12.Text)
        sCustCountry = Trim(RegForm.TextBox14.Text)
        sCustPhone = Trim(RegForm.TextBox15.Text)
        sCustEmailAddress = Trim(RegForm.TextBox13.Text)
        sCustCompanyName = Trim(RegForm.TextBox16.Text)
        sCustJobTitle = Trim(RegForm.TextBox17.Text)
        sCustOS = Trim(RegForm.ComboBox24.Text)
        If RegForm.CheckBox21.Checked Then
            sCustNLOK = "1"
        Else
            sCustNLOK = "0"
        End If
        If RegForm.CheckBox22.Checked Then
            sCustOurInfoOk = "1"
        Else
            sCustOurInfoOk = "0"
        End If
        If RegForm.CheckBox23.Checked Then
            sCustOtherInfoOK = "1"
        Else
            sCustOtherInfoOK = "0"
        End If
        sCustID = Trim(RegForm.TextBox41.Text)
        sCustPwd = Trim(RegForm.TextBox43.Text)

        ' Rewrites the whole config file from the current field values, even after a cancel the
        ' user chose to keep.
        WriteMainConfig(7)
        If bCancelled = True Then GoTo OUTHERE
        myAccepted = RegForm.SNAccepted
        If myAccepted Then

        End If

OUTHERE:
        RegForm = Nothing

    End Sub

    ''' <summary>
    ''' Rewrites the config file under file number nFC. Output mode replaces any earlier contents.
    ''' Each non-empty field becomes one line with its value encrypted between a two-letter tag
    ''' pair, inside opening and closing TechSupportReg lines.
    ''' </summary>
    Private Sub WriteMainConfig(ByVal nFC As Int16)
        Dim nLimit As Int16
        Dim nParse As Int16
        Dim nHold As Int16

        Dim sLine As String
        Dim sRCS As String
        Dim bStream As Boolean


        IHSSEC = New IHSsecurityClass

        Try
            ' Closes anything left open on this file number before reopening it for output.
            FileClose(nFC)
            FileOpen(nFC, sMainConfiguration, OpenMode.Output, OpenAccess.Write)

        Catch ex As Exception
            MsgBox("Main configuration file cannot be written--check your configuration and permissions.", _
                    vbCritical, Me.Text & " Error 61")
            Exit Sub
        End Try

        ' Print writes no line end of its own, so each record appends vbCrLf for LineInput to
        ' split on when reading.
        Print(nFC, "<TechSupportReg>" & vbCrLf)
        ' Comparing a string to Nothing with = treats Nothing as "", so both tests skip the same
        ' empty values and no line is written for them.
        If Not sCustTitle = "" And Not sCustTitle = Nothing Then
            Print(nFC, "<RT>" & IHSSEC.Encrypt(sCustTitle, sHerePwd) & "</RT>" & vbCrLf)
        End If
        If Not sCustFirstName = "" And Not sCustFirstName = Nothing Then
            Print(nFC, "<RF>" & IHSSEC.Encrypt(sCustFirstName, sHerePwd) & "</RF>" & vbCrLf)
        End If
        If Not sCustMI = "" And Not sCustMI = Nothing Then
            Print(nFC, "<RM>" & IHSSEC.Encrypt(sCustMI, sHerePwd) & "</RM>" & vbCrLf)
        End If
        If Not sCustLastName = "" And Not sCustLastName = Nothing Then
            Print(nFC, "<RL>" & IHSSEC.Encrypt(sCustLastName, sHerePwd) & "</RL>" & vbCrLf)
        End If
        If Not sCustAddr1 = "" And Not sCustAddr1 = Nothing Then
            Print(nFC, "<R1>" & IHSSEC.Encrypt(sCustAddr1, sHerePwd) & "</R1>" & vbCrLf)
        End If
        If Not sCustAddr2 = "" And Not sCustAddr2 = Nothing Then
            Print(nFC, "<R2>" & IHSSEC.Encrypt(sCustAddr2, sHerePwd) & "</R2>" & vbCrLf)
        End If
        If Not sCustCity = "" And Not sCustCity = Nothing Then
            Print(nFC, "<RC>" & IHSSEC.Encrypt(sCustCity, sHerePwd) & "</RC>" & vbCrLf)
        End If
        If Not sCustStateCode = "" And Not sCustStateCode = Nothing Then
            Print(nFC, "<RS>" & IHSSEC.Encrypt(Mid(sCustStateCode, 1, 2), sHerePwd) & "</RS>" & vbCrLf)
        End If
        If Not sCustZIPCode = "" And Not sCustZIPCode = Nothing Then
            Print(nFC, "<RZ>" & IHSSEC.Encrypt(sCustZIPCode, sHerePwd) & "</RZ>" & vbCrLf)
        End If
        If Not sCustCountry = "" And Not sCustCountry = Nothing Then
            Print(nFC, "<RN>" & IHSSEC.Encrypt(sCustCountry, sHerePwd) & "</RN>" & vbCrLf)
        End If
        If Not sCustPhone = "" And Not sCustPhone = Nothing Then
            Print(nFC, "<RP>" & IHSSEC.Encrypt(sCustPhone, sHerePwd) & "</RP>" & vbCrLf)
        End If
        If Not sCustEmailAddress = "" And Not sCustEmailAddress = Nothing Then
            Print(nFC, "<RE>" & IHSSEC.Encrypt(sCustEmailAddress, sHerePwd) & "</RE>" & vbCrLf)
        End If
        If Not sCustCompanyName = "" And Not sCustCompanyName = Nothing Then
            Print(nFC, "<RB>" & IHSSEC.Encrypt(sCustCompanyName, sHerePwd) & "</RB>" & vbCrLf)
        End If
        If Not sCustJobTitle = "" And Not sCustJobTitle = Nothing Then
            Print(nFC, "<RJ>" & IHSSEC.Encrypt(sCustJobTitle, sHerePwd) & "</RJ>" & vbCrLf)
        End If
        If Not sCustOS = "" And Not sCustOS = Nothing Then
            Print(nFC, "<RO>" & IHSSEC.Encrypt(sCustOS, sHerePwd) & "</RO>" & vbCrLf)
        End If
        If Not sCustNLOK = "" And Not sCustNLOK = Nothing Then
            Print(nFC, "<RW>" & IHSSEC.Encrypt(sCustNLOK, sHerePwd) & "</RW>" & vbCrLf)
        End If
        If Not sCustOurInfoOk = "" And Not sCustOurInfoOk = Nothing Then
            Print(nFC, "<RX>" & IHSSEC.Encrypt(sCustOurInfoOk, sHerePwd) & "</RX>" & vbCrLf)
        End If
        If Not sCustOtherInfoOK = "" And Not sCustOtherInfoOK = Nothing Then
            Print(nFC, "<RY>" & IHSSEC.Encrypt(sCustOtherInfoOK, sHerePwd) & "</RY>" & vbCrLf)
        End If
        If Not sCustID = "" And Not sCustID = Nothing Then
            Print(nFC, "<RI>" & IHSSEC.Encrypt(sCustID, sHerePwd) & "</RI>" & vbCrLf)
        End If
        If Not sCustPwd = "" And Not sCustPwd = Nothing Then
            Print(nFC, "<RQ>" & IHSSEC.Encrypt(sCustPwd, sHerePwd) & "</RQ>" & vbCrLf)
        End If

        Print(nFC, "</TechSupportReg>" & vbCrLf)

        FileClose(nFC)
    End Sub

    ''' <summary>
    ''' Reads the config file under file number nFC. The first line must be the TechSupportReg
    ''' marker, compared case-insensitively. Each later line goes to ParseCFGData until the closing
    ''' marker or end of file. If the file cannot be opened, the flag defaults below are not
    ''' applied.
    ''' </summary>
    Private Sub ReadMainConfig(ByVal nFC As Int16)
        Dim sLine As String
        sLine = ""
        Try
            FileClose(nFC)
            FileOpen(nFC, sMainConfiguration, OpenMode.Input, OpenAccess.Read)

        Catch ex As Exception
            MsgBox("Main configuration file not found--installation is not correct.", _
                    vbCritical, Me.Text & " Error 60")
            Exit Sub
        End Try

        If Not EOF(nFC) Then sLine = LineInput(nFC)
        If LCase(sLine) <> "<techsupportreg>" Then
            MsgBox("Your main configuration file is missing--installation is corrupt. Reconfigure or reinstall now.", _
                    vbCritical, Me.Text & " Error (1053)")
            FileClose(nFC)
            Exit Sub

        End If

        ' The labels form a loop: FIRSTMAIN tests for end of file, DOMAIN reads and parses one
        ' line, then control falls back to the test.
        GoTo FIRSTMAIN
DOMAIN:
        sLine = LineInput(nFC)
        If LCase(sLine) = "</techsupportreg>" Then
            FileClose(nFC)
            GoTo OUTHERE
        End If

        ParseCFGData(sLine)

FIRSTMAIN:
        If Not EOF(nFC) Then GoTo DOMAIN
OUTHERE:
        FileClose(nFC)
        ' Flags absent from the file default to "1".
        If sCustNLOK = "" Or sCustNLOK Is Nothing = True Then sCustNLOK = "1"
        If sCustOurInfoOk = "" Or sCustOurInfoOk Is Nothing = True Then sCustOurInfoOk = "1"
        If sCustOtherInfoOK = "" Or sCustOtherInfoOK Is Nothing = True Then sCustOtherInfoOK = "1"
    End Sub


    ''' <summary>
    ''' Parses one "&lt;TAG&gt;value&lt;/TAG&gt;" line and stores the decrypted value in the
    ''' matching field. Static sVAR keeps a tag open across calls when its closing tag is not on the
    ''' same line. A value split over lines is decoded piece by piece, and the last piece assigned
    ''' wins.
    ''' </summary>
    Private Sub ParseCFGData(ByVal sL As String)
        Static sVAR As String
        Dim nLen As Int16
        Dim sVL As String
        Dim nFC As Int16
        Dim sOL As String = sL
        Dim nLoop As Int16
        Dim nTagEnd As Int16
        Dim sTAG As String = Nothing
        Dim sPL As String
        Dim sCloseTag As String
        ' A fresh security object is made for each parsed line.
        IHSSEC = New IHSsecurityClass

        Try
            ' An empty line while a tag is open is handled as a line break under that tag; with no
            ' open tag it is ignored.
            If sL = "" Or sL Is Nothing = True Then
                If sVAR = "" Or sVAR Is Nothing = True Then Exit Sub
                sL = vbCrLf
                nLen = Len(sL)
                sPL = UCase(sVAR)
                sTAG = ""
                nLoop = Len(sPL)
            Else
                ' With a tag still open, checks whether this line ends with that tag's closing
                ' form and, if so, strips it and decodes the rest under the open tag.
                If Not sVAR = "" And Not sVAR Is Nothing = True Then

                    sTAG = Mid(sL, Len(sL) - Len(sVAR) - 2)

                    If Mid(sTAG, 1, 2) = "</" Then
                        sTAG = Mid(sTAG, 3, Len(sTAG) - 3)

                        If sTAG = sVAR Then
                            sL = Mid(sL, 1, Len(sL) - Len(sTAG) - 3)
                            sPL = UCase(sVAR)
                            sVAR = ""
                            nLoop = Len(sPL)
                            GoTo EMBEDDED
                        End If
                    End If
                End If
                nTagEnd = InStr(sL, ">")
                If nTagEnd < 0 And (sVAR = "" Or sVAR Is Nothing = True) Then
                    MsgBox("CAUTION: your config file is corrupt at line:" & vbCrLf & sOL, _
                    vbCritical + vbOKOnly, "OBDANIA®--Job-1 (1319)")
                End If
                sPL = Mid(sL, 2, nTagEnd - 2)
                nLoop = Len(sPL)

                If Mid(sPL, 1, 1) = "/" Then
                    If UCase(Mid(sPL, 2, Len(nLoop - 1))) = UCase(sVAR) Then
                        sPL = sVAR
                        sVAR = ""
                        sL = Mid(sL, 1, Len(sL) - nLoop - 2)
                        GoTo EMBEDDED
                    End If
                End If

                ' Trace for "<RT>abc</RT>": the tag is "RT", the rest is "abc</RT>", nLen is 5,
                ' the last three characters "/RT" match, so the value is "abc". Without a match,
                ' sVAR stays set and the rest of the line is decoded under RT.
                sVAR = sPL
                sL = Mid(sL, nTagEnd + 1, Len(sL) - nTagEnd)
                nLen = Len(sPL) + 3
                sCloseTag = UCase(Mid(sL, Len(sL) - nLen + 2, Len(sPL) + 1))
                sPL = UCase(sPL)

                If Not sCloseTag = "/" & sPL Then GoTo EMBEDDED
                sVAR = ""
                sL = Mid(sL, 1, Len(sL) - nLen)


                sTAG = sL

            End If
EMBEDDED:
            If sL = "" Then
                Exit Sub
            End If

            ' Tags are matched in upper case. A Decrypt result of "ERR" leaves the field unchanged
            ' and any other result replaces it.
            Select Case (sPL)

                Case "RT"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustTitle = sVL
                    Exit Sub

                Case "RF"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustFirstName = sVL
                    Exit Sub

                Case "RM"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustMI = sVL
                    Exit Sub

                Case "RL"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustLastName = sVL
                    Exit Sub

                Case "R1"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustAddr1 = sVL
                    Exit Sub

                Case "R2"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustAddr2 = sVL
                    Exit Sub

                Case "RC"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustCity = sVL
                    Exit Sub

                Case "RS"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustStateCode = sVL
                    Exit Sub

                Case "RZ"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustZIPCode = sVL
                    Exit Sub

                Case "RN"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustCountry = sVL
                    Exit Sub

                Case "RP"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustPhone = sVL
                    Exit Sub

                Case "RE"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustEmailAddress = sVL
                    Exit Sub

                Case "RB"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustCompanyName = sVL
                    Exit Sub

                Case "RJ"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustJobTitle = sVL
                    Exit Sub

                Case "RO"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustOS = sVL
                    Exit Sub

                Case "RW"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustNLOK = sVL
                    Exit Sub

                Case "RX"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustOurInfoOk = sVL
                    Exit Sub

                Case "RY"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustOtherInfoOK = sVL
                    Exit Sub

                Case "RI"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustID = sVL
                    Exit Sub

                Case "RQ"
                    sVL = IHSSEC.Decrypt(sL, sHerePwd)
                    If sVL <> "ERR" Then sCustPwd = sVL
                    Exit Sub
                ' An unknown tag only shows a warning; other fields are still read from later
                ' lines.
                Case Else

                    MsgBox("Caution--your configuration file has an entry for " & sVAR & _
                            " that is not valid in this version of the Workshop or is corrupt", vbCritical, _
                            Me.Text & " (6109)")
                    Exit Sub
            End Select

        Catch ex As Exception
            ' Any exception while parsing shows the same warning and skips only this line.
            MsgBox("Caution--your configuration file has an entry for " & sVAR & _
                    " that is not valid in this version of the Workshop or is corrupt", vbCritical, _
                    Me.Text & " (6109)")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the registration dialog in restore mode for one showing.
    ''' </summary>
    Private Sub RestoreCorruptSNToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreCorruptSNToolStripMenuItem.Click

        bRestoreSN = True
        RegistrationEntryToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Tries to start the browser directly. If Shell throws, it writes the same command to a batch
    ''' file at the root of drive C under file number 1, deleting any older copy first, and runs
    ''' that minimized.
    ''' </summary>
    Private Sub OnlineInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineInformationToolStripMenuItem.Click
        Try
            Shell("""" & sUseBrowser & """ ""http://www.OBDANIA.example/obdania/Famort1/default.aspx""", vbNormalFocus, False)
        Catch ex As Exception
            If File.Exists("c:\catapult.bat") Then Kill("c:\catapult.bat")
            FileOpen(1, "c:\catapult.bat", OpenMode.Output, OpenAccess.Write)
            Print(1, """" & sUseBrowser & """ ""http://www.OBDANIA.example/obdania/Famort1/default.aspx""")
            FileClose(1)
            Shell("c:\catapult.bat", AppWinStyle.MinimizedFocus, False)
        End Try
    End Sub

    Private Sub AboutThisProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutThisProgramToolStripMenuItem.Click
        ' Shows the about box modally with this form's icon, then releases it.
        Dim f As AboutCatapultWorkshop
        f = New AboutCatapultWorkshop()
        f.Icon = Me.Icon
        f.ShowDialog()
        f.Hide()
        f = Nothing
    End Sub
End Class
