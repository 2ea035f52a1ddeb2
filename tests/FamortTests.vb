Imports System.IO
Imports System.Reflection
Imports Class_IHS001Online

<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class FamortTests
    ''' <summary>
    ''' The form under test; MakeForm replaces it before each test and DropForm disposes it after,
    ''' and a test may call both itself to get a second, fresh form.
    ''' </summary>
    Dim F As Famort
    ''' <summary>
    ''' Holds the most recent timer from WhenShown so that TearDown can dispose it when no dialog
    ''' ever appeared to stop it; a nested WhenShown overwrites it, so only the last one is kept.
    ''' </summary>
    Dim Pending As Timer

    ' Begins behind the licence check: Form1_Load is taken off, so the form gets the Class_IHS001
    ' it would have made.
    <SetUp> Public Sub MakeForm()
        F = New Famort
        ' CreateDelegate builds a delegate with the same target and method as the one wired by
        ' Handles, and delegates with equal target and method compare equal, so RemoveHandler
        ' really detaches it.
        RemoveHandler F.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), F, "Form1_Load"), EventHandler)
        SetField("IHS001", New Class_IHS001Online.Class_IHS001)
    End Sub

    <TearDown> Public Sub DropForm()
        If Pending IsNot Nothing Then Pending.Dispose()
        F.Dispose()
    End Sub

    Private Sub SetField(ByVal sName As String, ByVal oValue As Object)
        ' Reaches private instance fields by name; GetField gives Nothing for a misspelt or
        ' renamed field, and SetValue then throws.
        GetType(Famort).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, oValue)
    End Sub

    Private Function GetField(ByVal sName As String) As Object
        Return GetType(Famort).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)
    End Function

    Private Sub Run(ByVal sHandler As String)
        ' Handlers receive Nothing as sender, so this only works for handlers that ignore the
        ' sender.
        GetType(Famort).GetMethod(sHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Fills the loan boxes and runs Button3_Click; the payment box TextBox5 is left as it is, so
    ''' tests that pass a payment count expect it to be computed.
    ''' </summary>
    Private Sub Loan(ByVal sPrincipal As String, ByVal sMonth As String, ByVal sYear As String, ByVal sRate As String, ByVal sPayments As String, Optional ByVal bChart As Boolean = True)
        F.TextBox1.Text = sPrincipal
        F.TextBox2.Text = sMonth
        F.TextBox3.Text = sYear
        F.TextBox4.Text = sRate
        F.TextBox6.Text = sPayments
        F.CheckBox1.Checked = bChart
        Run("Button3_Click")
    End Sub

    ' Answers the next dialog to open: the timer ticks inside the dialog's own message loop.
    Private Sub WhenShown(ByVal Answer As Action(Of Form))
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               ' Takes the newest visible form other than F, so when a dialog
                               ' opens on top of another, the top one is answered.
                               Dim D As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o IsNot F AndAlso o.Visible)
                               ' Nothing is open yet, so the timer keeps ticking until the dialog
                               ' appears.
                               If D Is Nothing Then Exit Sub
                               ' Disposed before answering so the answer runs once; Answer may
                               ' open a further dialog whose own modal loop then runs inside this
                               ' tick.
                               T.Dispose()
                               Answer(D)
                           End Sub
        Pending = T
        T.Start()
    End Sub

    Private Function Buttons(ByVal C As Control) As IEnumerable(Of Button)
        ' Recurses into child containers, so buttons inside panels are found too, for example the
        ' OK and Cancel buttons in the FlowLayoutPanel of the RegForm2 stub.
        Return C.Controls.OfType(Of Button).Concat(C.Controls.Cast(Of Control).SelectMany(AddressOf Buttons))
    End Function

    Private Sub Press(ByVal D As Form, ByVal sButton As String)
        ' Ampersands are removed so a caption such as "&OK" matches "OK"; First throws when no
        ' button has that text.
        Buttons(D).First(Function(b) b.Text.Replace("&", "") = sButton).PerformClick()
    End Sub

    ' Runs a handler that opens the registration dialog and answers it with Cancel, then with No to
    ' keeping what was entered; returns the dialog as it was shown.
    Private Function RegistrationShownBy(ByVal sHandler As String) As RegForm2
        Dim Shown As RegForm2 = Nothing
        WhenShown(Sub(D)
                      Shown = CType(D, RegForm2)
                      ' The follow-up timer is started before Cancel is pressed, so it is already
                      ' running when the question about keeping the entries opens.
                      WhenShown(Sub(M) Press(M, "No"))
                      Press(D, "Cancel")
                  End Sub)
        ' Run returns only after every dialog it opened has closed, so Shown is set by then unless
        ' no dialog appeared.
        Run(sHandler)
        Return Shown
    End Function

    Private Function TempConfig(ByVal ParamArray sEntries() As String) As String
        Dim sCfg As String = Path.GetTempFileName()
        ' Each entry goes on its own line between the TechSupportReg tags, and the form is then
        ' pointed at this file instead of its usual configuration.
        File.WriteAllLines(sCfg, {"<TechSupportReg>"}.Concat(sEntries).Concat({"</TechSupportReg>"}))
        SetField("sMainConfiguration", sCfg)
        Return sCfg
    End Function

    ' The schedule row of payment n.
    Private Function Row(ByVal n As Integer) As String
        ' Schedule rows begin with the payment number padded to five characters and a bar, e.g. "1
        ' |", so "1" does not also match row 10; First throws when the row is absent.
        Return F.RTB1.Lines.First(Function(l) l.StartsWith(n.ToString.PadRight(5) & "|"))
    End Function

    Private Function Totals(ByVal nYear As Integer) As String
        Return F.RTB1.Lines.First(Function(l) l.Contains(nYear & " Totals"))
    End Function

    <Test> Public Sub SummaryShowsPaymentAndInterestCost()
        ' At 1% a month, 15000 over 36 payments gives 498.21; 36 × 498.21 = 17,935.56, less
        ' 15,000, is the 2,935.56 of interest.
        Loan("15000", "1", "2008", "12.0", "36", False)
        Assert.AreEqual("498.21", F.TextBox5.Text)
        StringAssert.Contains("Approximate Interest cost: $2,935.56", F.RTB1.Text)
    End Sub

    <Test> Public Sub FullChartListsEveryPaymentWithYearlyTotals()
        Loan("15000", "1", "2008", "12.0", "36")
        ' The first month's interest is 1% of 15,000 = 150.00, and the remaining 348.21 of 498.21
        ' goes to principal.
        StringAssert.IsMatch("^1 +\|Jan +\|2008 *\| +\$150\.00 \| +\$348\.21 \|", Row(1))
        Dim Lines As String() = F.RTB1.Lines
        ' The 2008 totals line must come directly after row 12, the December payment.
        Assert.AreEqual(Totals(2008), Lines(Array.IndexOf(Lines, Row(12)) + 1))
        ' The last payment is 498.40, not 498.21, because it clears the balance that rounding left
        ' over; that balance is shown as 0.00 with an asterisk.
        StringAssert.IsMatch("^36 +\|Dec +\|2010 *\|.*\| +\$498\.40 \| +\$0\.00 \* \|$", Row(36))
        Assert.IsTrue(F.Button1.Enabled)
    End Sub

    <Test> Public Sub FinalRowAddsTheBalanceToPrincipalAndPayment()
        Loan("250000", "3", "2009", "6.25", "360")
        ' Starting March 2009, payment 360 falls in February 2039, and 7.99 interest plus 1,534.61
        ' principal makes 1,542.60.
        StringAssert.IsMatch("^360 +\|Feb +\|2039 *\| +\$7\.99 \| +\$1,534\.61 \| +\$1,542\.60 \|", Row(360))
        StringAssert.EndsWith(" $250,000.00 |", Totals(2039))
    End Sub

    ''' <summary>
    ''' Zero principal, month 13, year 1975, a rate of 41, no payment count and 499 payments are
    ''' each refused with the message shown on the matching box.
    ''' </summary>
    <TestCase("0", "1", "2008", "12.0", "36", "TextBox1", "Invalid balance amount--fix and try again")>
    <TestCase("15000", "13", "2008", "12.0", "36", "TextBox2", "Invalid begin-payment month entered--fix and try again")>
    <TestCase("15000", "1", "1975", "12.0", "36", "TextBox3", "Invalid begin-payment year entered--fix and try again")>
    <TestCase("15000", "1", "2008", "41", "36", "TextBox4", "Invalid interest rate entered--fix and try again")>
    <TestCase("15000", "1", "2008", "12.0", "", "TextBox5", "Enter monthly payment or number of payments--not both")>
    <TestCase("15000", "1", "2008", "12.0", "499", "TextBox6", "Enter number of payments")>
    Public Sub BadFieldIsMarkedAndNoScheduleIsMade(ByVal sPrincipal As String, ByVal sMonth As String, ByVal sYear As String, ByVal sRate As String, ByVal sPayments As String, ByVal sBox As String, ByVal sError As String)
        Loan(sPrincipal, sMonth, sYear, sRate, sPayments)
        ' F.Controls(sBox) looks only at the form's direct children, so the named box must sit
        ' directly on the form.
        Assert.AreEqual(sError, F.ErrorProvider1.GetError(CType(F.Controls(sBox), Control)))
        Assert.AreEqual("", F.RTB1.Text)
        Assert.IsFalse(F.Button1.Enabled)
    End Sub

    <Test> Public Sub ZeroRateSplitsThePrincipalEvenly()
        Loan("15000", "1", "2008", "0", "36")
        Assert.AreEqual("416.67", F.TextBox5.Text)
        ' At zero rate, 15000 / 36 = 416.666… shows as 416.67; 35 × 416.67 = 14,583.45, leaving
        ' 416.55 for the last row.
        StringAssert.IsMatch("^36 +\|Dec +\|2010 *\| +\$0\.00 \| +\$416\.55 \| +\$416\.55 \| +\$0\.00 \* \|$", Row(36))
    End Sub

    <Test> Public Sub ExtraAmountOfZeroIsRefused()
        F.CheckBox2.Checked = True
        F.TextBox7.Text = "0"
        Loan("15000", "1", "2008", "12.0", "36")
        Assert.AreEqual("Enter amount to use here", F.ErrorProvider1.GetError(F.TextBox7))
        Assert.AreEqual("", F.RTB1.Text)
    End Sub

    <Test> Public Sub ExtraEachPeriodPaysTheLoanOffEarly()
        F.CheckBox2.Checked = True
        F.TextBox7.Text = "100"
        Loan("15000", "1", "2008", "12.0", "36")
        ' With extra payments on, each row gets one more column after the balance, here 100.00.
        StringAssert.EndsWith("|    $100.00 |", Row(1))
        StringAssert.Contains("$0.00 *", Row(30))
        ' The extra 100 a month clears the loan at payment 30, so no row 31 is printed.
        Assert.IsFalse(F.RTB1.Lines.Any(Function(l) l.StartsWith("31   |")))
    End Sub

    <Test> Public Sub ExtraAtYearEndAddsOnePaymentEachDecember()
        F.CheckBox3.Checked = True
        Loan("15000", "1", "2008", "12.0", "36")
        ' Only December rows carry the year-end extra, which equals one regular payment of 498.21;
        ' November's extra is 0.00.
        StringAssert.EndsWith("|      $0.00 |", Row(11))
        StringAssert.EndsWith("|    $498.21 |", Row(12))
        StringAssert.EndsWith("|    $498.21 |", Row(24))
    End Sub

    <Test> Public Sub CopyPutsTheScheduleOnTheClipboard()
        Loan("15000", "1", "2008", "12.0", "36")
        Run("Button1_Click")
        ' The test fixture's STA apartment is needed for the Clipboard call.
        Assert.AreEqual(F.RTB1.Text, Clipboard.GetText())
    End Sub

    <Test> Public Sub MonthBoxDropsTheSlash()
        F.TextBox2.Text = "1/"
        Assert.AreEqual("1", F.TextBox2.Text)
    End Sub

    <Test> Public Sub ChartBoxShowsWhatIfAndExtraBoxEnablesItsAmount()
        ' Visible reads False for any control whose form is not shown, so the form must be shown
        ' before GroupBox1.Visible can be tested.
        F.Show()
        F.CheckBox1.Checked = True
        Assert.IsTrue(F.GroupBox1.Visible)
        F.CheckBox2.Checked = True
        Assert.IsTrue(F.TextBox7.Enabled)
        F.TextBox7.Text = "50"
        F.CheckBox2.Checked = False
        Assert.IsFalse(F.TextBox7.Enabled)
        ' Unchecking the extra box both disables the amount and clears it.
        Assert.AreEqual("", F.TextBox7.Text)
    End Sub

    <Test> Public Sub FontMenuGivesTheScheduleAFixedPitchFont()
        WhenShown(Sub(D) Press(D, "OK"))
        Run("FontToolStripMenuItem_Click")
        Assert.IsTrue(F.FontDialog1.FixedPitchOnly)
        Assert.AreEqual(F.FontDialog1.Font, F.RTB1.Font)
        Dim Before As System.Drawing.Font = F.RTB1.Font
        WhenShown(Sub(D)
                      ' The dialog's font is changed while it is open, so after Cancel the test
                      ' can see that RTB1 kept its earlier font.
                      F.FontDialog1.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericSerif, 20)
                      Press(D, "Cancel")
                  End Sub)
        Run("FontToolStripMenuItem_Click")
        Assert.AreEqual(Before, F.RTB1.Font)
    End Sub

    <Test> Public Sub RegistrationIsSavedEncryptedAndReadBack()
        Dim sCfg As String = TempConfig()
        WhenShown(Sub(D)
                      Dim R As RegForm2 = CType(D, RegForm2)
                      R.TextBox8.Text = "Ada"
                      R.TextBox6.Text = "Lovelace"
                      R.CheckBox22.Checked = False
                      Press(D, "OK")
                  End Sub)
        Run("RegistrationEntryToolStripMenuItem_Click")
        Dim sSaved As String = File.ReadAllText(sCfg)
        StringAssert.StartsWith("<TechSupportReg>", sSaved)
        StringAssert.Contains("<RF>", sSaved)
        ' Neither name appears in clear text in the file; the entries are stored encrypted.
        StringAssert.DoesNotContain("Ada", sSaved)
        StringAssert.DoesNotContain("Lovelace", sSaved)

        DropForm()
        ' A fresh form keeps no state from the first one, so the values shown next can only have
        ' come from the file.
        MakeForm()
        SetField("sMainConfiguration", sCfg)
        Dim Shown As RegForm2 = RegistrationShownBy("RegistrationEntryToolStripMenuItem_Click")
        Assert.AreEqual("Ada", Shown.TextBox8.Text)
        Assert.AreEqual("Lovelace", Shown.TextBox6.Text)
        ' CheckBox21 was never touched in the first dialog, yet it comes back checked.
        Assert.IsTrue(Shown.CheckBox21.Checked)
        Assert.IsFalse(Shown.CheckBox22.Checked)
        ' Cancel followed by No leaves the file byte for byte as it was saved.
        Assert.AreEqual(sSaved, File.ReadAllText(sCfg))
    End Sub

    <Test> Public Sub ConfigThatCannotBeWrittenIsReportedOnly()
        ' The random folder does not exist, so the configuration cannot be written there.
        SetField("sMainConfiguration", Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString, "MainFam.cfg"))
        Dim sCaption As String = ""
        ' Three dialogs open one after another and each is answered with OK; the caption of the
        ' third is kept.
        WhenShown(Sub(M)
                      WhenShown(Sub(R)
                                    WhenShown(Sub(E)
                                                  sCaption = E.Text
                                                  Press(E, "OK")
                                              End Sub)
                                    Press(R, "OK")
                                End Sub)
                      Press(M, "OK")
                  End Sub)
        Run("RegistrationEntryToolStripMenuItem_Click")
        StringAssert.EndsWith("Error 61", sCaption)
    End Sub

    <Test> Public Sub ConfigEntryThatDoesNotDecryptIsLeftOut()
        Dim Sec As New IHSsecurityClass
        Dim sKey As String = GetField("sHerePwd")
        ' The first entry is encrypted with the key plus "x", so its signature check fails and
        ' IHSsecurityClass.Decrypt returns "ERR"; the second uses the right key.
        TempConfig("<RF>" & Sec.Encrypt("Ada", sKey & "x") & "</RF>", "<RL>" & Sec.Encrypt("Lovelace", sKey) & "</RL>")
        Dim Shown As RegForm2 = RegistrationShownBy("RegistrationEntryToolStripMenuItem_Click")
        Assert.AreEqual("", Shown.TextBox8.Text)
        Assert.AreEqual("Lovelace", Shown.TextBox6.Text)
    End Sub

    <Test> Public Sub RestoreCorruptSNOpensRegistrationInRestoreMode()
        TempConfig()
        ' In the RegForm2 stub, DoRestore changes the caption to "Registration - Restore Corrupt
        ' S/N".
        StringAssert.Contains("Restore", RegistrationShownBy("RestoreCorruptSNToolStripMenuItem_Click").Text)
    End Sub

    <Test> Public Sub AboutBoxShowsTheProgramTitle()
        Dim sCaption As String = ""
        WhenShown(Sub(D)
                      sCaption = D.Text
                      Press(D, "OK")
                  End Sub)
        Run("AboutThisProgramToolStripMenuItem_Click")
        ' The expected caption has the shape AboutCatapultWorkshop_Load gives, "About " followed
        ' by the assembly title.
        Assert.AreEqual("About Fixed-rate Amortization Table", sCaption)
    End Sub

    <Test> Public Sub UsageInstructionsShipBesideTheProgram()
        ' The help page is looked for in a Docset folder next to the assembly that holds Famort.
        Assert.IsTrue(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(Famort).Assembly.Location), "Docset", "Famort.html")))
    End Sub
End Class
