''' <summary>
''' A TextBox whose text handling depends on Tipo. Value 1 treats the text as a date; values 2, 3
''' and 4 treat it as a number formatted with SFormato, SFormatop and SFormatoC; value 0 leaves it
''' as left-aligned text. On focus the box turns yellow and the text is stripped to a raw editable
''' form. On losing focus it is formatted back for display and the background returns to white.
''' Enter and the arrow keys move focus by sending Tab keystrokes, and double-clicking a date box
''' toggles a MonthCalendar named "calendario" on the parent that writes the chosen date back.
''' </summary>
Public Class TestoG
    Inherits TextBox
    ''' <summary>
    ''' The handlers read M_Tipo directly, and writing it directly skips the Invalidate done by the
    ''' Tipo setter.
    ''' </summary>
    Public M_Tipo As Short
    Private _focused As Boolean

    ' Names the Designers give to the values of Tipo: 1 = data, 2/3/4 = SFormato/SFormatop/SFormatoC, 0 = testo.
    Public Const Stringa As Short = 0
    Public Const Data As Short = 1
    ''' <summary>
    ''' Several enums give different names to the same Short values, so any of them can be assigned
    ''' to Tipo. The handlers only branch on the values 0 to 4.
    ''' </summary>
    Public Enum TipoDato As Short
        Carattere = 0
        Data = 1
        Valuta = 2
        Valuta3 = 3
        ValutaCosto = 4
        Libero = 0
        Testo_8 = 0
    End Enum
    Public Enum Tipi As Short
        Testo = 0
        Data = 1
        Valuta = 2
        numero = 2
    End Enum
    Public Enum TipoDati As Short
        Numerico = 0
        Data = 1
        Valuta = 2
    End Enum
    Public Enum TipoCampo As Short
        Generico = 0
        Testo = 0
        Data = 1
    End Enum
    Public Enum TipoCasella As Short
        Carattere = 0
        data = 1
    End Enum
    Public Enum TC As Short
        NORMALETXT = 0
        DATACAL = 1
        NUM = 2
    End Enum
    Public Enum Formato As Short
        Testo = 0
        Data = 1
    End Enum
    Public Enum TIPO_ENUM As Short
        TESTO = 0
        DATA8 = 1
        VALUTA = 2
    End Enum
    Public Enum TipoTesto As Short
        Normale = 0
        Data = 1
    End Enum
    Public Enum TipoControllo As Short
        None = 0
    End Enum
    Public Enum STRING_TYPE As Short
        [STRING] = 0
    End Enum
    Public Enum TipoGestione As Short
        Libero = 0
    End Enum

    Public Property Tipo() As Short
        Get
            Return Me.M_Tipo
        End Get
        Set(ByVal value As Short)
            Me.M_Tipo = value
            Me.Invalidate()
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Exit Sub
    End Sub

    Private Sub TestoG_Enter(sender As Object, e As EventArgs) Handles MyBase.Enter
        ' SelectAll is deferred with BeginInvoke so it runs after pending input, such as the click
        ' that caused Enter, instead of being undone by it.
        Me.BeginInvoke(New Action(Sub()
                                      Me.SelectAll()
                                  End Sub))

    End Sub


    Private Sub TestoG_DoubleClick(sender As Object, e As EventArgs) Handles MyBase.DoubleClick
        If Tipo <> 1 Then Exit Sub

        ' A visible calendar is hidden, so the double-click acts as a toggle. A hidden one is
        ' disposed so that a fresh one replaces it.
        If Me.Parent.Controls.Find("calendario", 0).Length > 0 Then
            If Me.Parent.Controls("calendario").Visible Then
                Me.Parent.Controls("calendario").Visible = False
                Exit Sub
            Else
                Me.Parent.Controls("calendario").Dispose()
            End If
        End If

        Dim calendario As New MonthCalendar
        calendario.Name = "calendario"
        calendario.TabIndex = Me.TabIndex
        Me.Parent.Controls.Add(calendario)

        ' The calendar is placed directly below the box in the parent's coordinates and brought to
        ' the front over sibling controls.
        calendario.Location = New Point(Me.Location.X, Me.Location.Y + Size.Height)
        calendario.BringToFront()
        AddHandler calendario.DateSelected, Sub() DataChanged()
        calendario.Visible = True

    End Sub
    Private Sub DataChanged()

        ' Setting Text raises TextChanged, which for Tipo 1 only sets the alignment.
        Me.Text = CType(Me.Parent.Controls("calendario"), MonthCalendar).SelectionRange.Start.ToShortDateString
        Dim cal As Control = Me.Parent.Controls("calendario")
        ' DataChanged runs inside the calendar's own DateSelected event, so the calendar is
        ' removed at once but disposed later through BeginInvoke.
        Me.Parent.Controls.Remove(cal)
        Me.BeginInvoke(New Action(AddressOf cal.Dispose))


        ' Refocusing runs GotFocus, which strips the date back to its edit form.
        Me.Focus()
    End Sub
    Private Sub TestoG_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus

        Me.BackColor = Color.Yellow
        Select Case M_Tipo
            Case 1
                ' The slashes are removed, and an 8-digit result keeps only its first four and
                ' last two digits, e.g. "12/03/2024" becomes "12032024" and then "120324".
                Me.Text = Me.Text.Replace("/", "").Trim
                If Len(Me.Text) = 8 Then
                    Me.Text = Me.Text.Substring(0, 4) & Me.Text.Substring(Len(Me.Text) - 2, 2)
                End If
            Case 2, 3, 4
                ' The thousands dots are removed and the decimal comma is turned into a dot, e.g.
                ' "1.234,50" becomes "1234.50".
                Me.Text = Replace(Me.Text, ".", "")
                Me.Text = Replace(Me.Text, ",", ".")
        End Select
        Me.SelectAll()

    End Sub

    Private Sub TestoG_Resize(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        Dim mformato As String

        ' The text is not reformatted while focused, so the raw text being typed is left alone.
        ' Any assignment made while unfocused is reformatted.
        If Me.Focused Then Exit Sub
        Select Case M_Tipo
            Case 0

                Me.TextAlign = HorizontalAlignment.Left
            Case 1
                Me.TextAlign = HorizontalAlignment.Left

            Case 2
                mformato = SFormato
                Me.TextAlign = HorizontalAlignment.Right
                Me.Text = Format(CdblX(Me.Text), mformato)


            Case 3
                mformato = SFormatop
                Me.TextAlign = HorizontalAlignment.Right
                Me.Text = Format(CdblX(Me.Text), mformato)
            Case 4
                mformato = SFormatoC
                Me.TextAlign = HorizontalAlignment.Right
                Me.Text = Format(CdblX(Me.Text), mformato)


        End Select

    End Sub
    Public Function pdata(da As String) As String

        ' Only inputs of length 6, 8 or 10 are considered. Anything else yields the blank mask "
        ' /  /  ".
        If Not (da.Length = 6 Or da.Length = 8 Or da.Length = 10) Then
            pdata = "  /  /  "
        Else
            If IsDate(da) Then
                pdata = da
            Else
                ' Padding with six spaces keeps every Substring in range. Slashes go after the 2nd
                ' and 4th characters, and the year takes 4 characters only when the trimmed input
                ' is 8 long. For example, "120324" becomes "12/03/24" and "12032024" becomes
                ' "12/03/2024".
                da = da & Space(6)
                pdata = da.Substring(0, 2) & "/" & da.Substring(2, 2) & "/" & da.Substring(4, If(da.TrimEnd.Length = 8, 4, 2))
                If Not IsDate(pdata) Then
                    pdata = "  /  /  "
                End If
            End If
        End If

    End Function

    Private Sub TestoG_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Up) Then
            SendKeys.Send("+{tab}")
        End If

        If (e.KeyCode = Keys.Down) Then
            SendKeys.Send("{tab}")
        End If

    End Sub

    Private Sub TestoG_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' The Return keypress is not marked handled; the Tab it sends moves to the next control.
        If (e.KeyChar() = System.Convert.ToChar(Keys.Return)) Then
            SendKeys.Send("{TAB}")
        End If
        If M_Tipo = 2 Or M_Tipo = 3 Or M_Tipo = 4 Then
            ' In numeric boxes a typed comma is swallowed and replaced by a dot, which matches the
            ' dot-decimal edit form made by GotFocus.
            If e.KeyChar = "," Then
                e.Handled = True
                SendKeys.Send(".")
            End If

        End If

    End Sub
    Private Sub TestoG_LostFocus(sender As Object, e As EventArgs) Handles MyBase.LostFocus
        Dim mformato As String
        Select Case M_Tipo
            Case 1
                Me.Text = pdata(Me.Text)
            Case 2
                mformato = SFormato
                ' Case 2 converts with CdblX, while cases 3 and 4 use Val, which reads a dot as
                ' the decimal point and stops at the first character it cannot parse. Text that is
                ' not numeric is shown as the formatted zero.
                If IsNumeric(Me.Text) Then
                    Me.Text = Format(CdblX(Me.Text), mformato)
                Else

                    Me.Text = Format(0, mformato)

                End If
            Case 3
                mformato = SFormatop
                If IsNumeric(Me.Text) Then
                    Me.Text = Format(Val(Me.Text), mformato)
                Else
                    Me.Text = Format(0, mformato)
                End If
            Case 4
                mformato = SFormatoC
                If IsNumeric(Me.Text) Then
                    Me.Text = Format(Val(Me.Text), mformato)
                Else
                    Me.Text = Format(0, mformato)
                End If


        End Select
        ' This restores the white background that GotFocus replaced with yellow.
        Me.BackColor = Color.White
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub
End Class
