' Stand-in for RegForm2, the online registration dialog of the maker's library Class_IHS001Online,
' which cannot be had. It stands in for a registration server: SNAccepted is always False, and no
' key is made or accepted.
Imports System.Windows.Forms

Namespace Class_IHS001Online
    Public Class RegForm2
        Inherits Form

        Public ComboBox5 As New ComboBox
        Public TextBox8 As New TextBox
        Public TextBox7 As New TextBox
        Public TextBox6 As New TextBox
        Public TextBox9 As New TextBox
        Public TextBox10 As New TextBox
        Public TextBox11 As New TextBox
        Public ComboBox1 As New ComboBox
        Public TextBox12 As New TextBox
        Public TextBox14 As New TextBox
        Public TextBox15 As New TextBox
        Public TextBox13 As New TextBox
        Public TextBox2 As New TextBox
        Public TextBox16 As New TextBox
        Public TextBox17 As New TextBox
        Public ComboBox24 As New ComboBox
        Public CheckBox21 As New CheckBox With {.Text = "Send me the newsletter", .AutoSize = True}
        Public CheckBox22 As New CheckBox With {.Text = "Send me news of your products", .AutoSize = True}
        Public CheckBox23 As New CheckBox With {.Text = "Send me offers from other companies", .AutoSize = True}
        Public TextBox41 As New TextBox
        Public TextBox42 As New TextBox
        Public TextBox43 As New TextBox With {.UseSystemPasswordChar = True}
        Public TextBox44 As New TextBox With {.UseSystemPasswordChar = True}
        Dim grid As New TableLayoutPanel With {.ColumnCount = 2, .Dock = DockStyle.Fill, .AutoScroll = True}

        Public Sub New()
            Text = "Registration"
            ClientSize = New System.Drawing.Size(440, 660)
            AddRow("Title", ComboBox5)
            AddRow("First name", TextBox8)
            AddRow("Middle initial", TextBox7)
            AddRow("Last name", TextBox6)
            AddRow("Address line 1", TextBox9)
            AddRow("Address line 2", TextBox10)
            AddRow("City", TextBox11)
            AddRow("State", ComboBox1)
            AddRow("ZIP code", TextBox12)
            AddRow("Country", TextBox14)
            AddRow("Phone", TextBox15)
            AddRow("E-mail", TextBox13)
            AddRow("E-mail again", TextBox2)
            AddRow("Company", TextBox16)
            AddRow("Job title", TextBox17)
            AddRow("Operating system", ComboBox24)
            AddRow("", CheckBox21)
            AddRow("", CheckBox22)
            AddRow("", CheckBox23)
            AddRow("Customer ID", TextBox41)
            AddRow("Customer ID again", TextBox42)
            AddRow("Password", TextBox43)
            AddRow("Password again", TextBox44)
            Dim OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim buttons As New FlowLayoutPanel With {.AutoSize = True}
            buttons.Controls.AddRange({OK_Button, Cancel_Button})
            AddRow("", buttons)
            AcceptButton = OK_Button
            CancelButton = Cancel_Button
            Controls.Add(grid)
        End Sub

        Private Sub AddRow(ByVal sCaption As String, ByVal ctl As Control)
            If TypeOf ctl Is TextBox Or TypeOf ctl Is ComboBox Then ctl.Width = 260
            grid.Controls.Add(New Label With {.Text = sCaption, .AutoSize = True, .Anchor = AnchorStyles.Left})
            grid.Controls.Add(ctl)
        End Sub

        Public WriteOnly Property SetTitle() As String
            Set(ByVal value As String)
                ComboBox5.Text = value
            End Set
        End Property

        Public WriteOnly Property SetState() As String
            Set(ByVal value As String)
                ComboBox1.Text = value
            End Set
        End Property

        Public WriteOnly Property SetOS() As String
            Set(ByVal value As String)
                ComboBox24.Text = value
            End Set
        End Property

        Public WriteOnly Property DoRestore() As Boolean
            Set(ByVal value As Boolean)
                Text = If(value, "Registration - Restore Corrupt S/N", "Registration")
            End Set
        End Property

        Public WriteOnly Property FormLeft() As Integer
            Set(ByVal value As Integer)
                StartPosition = FormStartPosition.Manual
                Left = value
            End Set
        End Property

        Public WriteOnly Property FormTop() As Integer
            Set(ByVal value As Integer)
                StartPosition = FormStartPosition.Manual
                Top = value
            End Set
        End Property

        ''' <summary>
        ''' True unless the dialog was closed with OK.
        ''' </summary>
        Public ReadOnly Property Cancelled() As Boolean
            Get
                Return DialogResult <> DialogResult.OK
            End Get
        End Property

        Public ReadOnly Property SNAccepted() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
