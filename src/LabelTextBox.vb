''' <summary>
''' TextBox mit Label in Textboxhintergrund.
''' </summary>
Partial Public Class LabelTextBox
    ''' <summary>
    ''' Child label laid over the box as hint text. It is only added to Controls in InitLayout.
    ''' </summary>
    Private _label As New Label

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Gets ot sets the label text 
    ''' </summary>
    Public Property Label As String
        Get
            Return _label.Text
        End Get
        Set(value As String)
            ' Only the hint text changes here. Its visibility follows focus and text changes.
            _label.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the text alignment (this property will affection both the textbox and the label)
    ''' </summary>
    Public Overloads Property TextAlign As HorizontalAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(value As HorizontalAlignment)
            ' Overloads hides the base property, so setting TextAlign through a TextBox-typed
            ' reference skips the label update.
            MyBase.TextAlign = value
            Select Case value
                Case HorizontalAlignment.Left
                    _label.TextAlign = ContentAlignment.MiddleLeft
                Case HorizontalAlignment.Right
                    _label.TextAlign = ContentAlignment.MiddleRight
                Case HorizontalAlignment.Center
                    _label.TextAlign = ContentAlignment.MiddleCenter
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the font (this property will affection both the textbox and the label)
    ''' </summary>
    Public Overrides Property Font As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(value As System.Drawing.Font)

            MyBase.Font = value
            ' The value must not be Nothing, as its FontFamily is read directly. The hint is
            ' always italic, and bold box text gives a darker grey (119) than regular text
            ' (170).
            _label.Font = New Font(value.FontFamily, value.Size, FontStyle.Italic)
            If value.Bold Then
                _label.ForeColor = Color.FromArgb(255, 119, 119, 119)
            Else
                _label.ForeColor = Color.FromArgb(255, 170, 170, 170)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Initializes the layout of the control
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        ' Make sure we have a non null "Label"
        If String.IsNullOrEmpty(_label.Text) Then _label.Text = "-"

        Controls.Add(_label)
        _label.Dock = DockStyle.Fill
        ' The docked label covers the box, so its focus and clicks are passed on to hide it
        ' and focus the box.
        AddHandler _label.GotFocus, AddressOf LabelOnGotFocus
        AddHandler _label.Click, AddressOf LabelOnGotFocus
    End Sub

    Private Sub LabelOnGotFocus(sender As Object, e As EventArgs)
        OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        OnGotFocus(e)
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        _label.Visible = False
        Focus()
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        If String.IsNullOrEmpty(Text) Then
            _label.Visible = True
        End If
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' This also runs for text set in code. Filling the box hides the hint without focus,
        ' and clearing it shows the hint even while focused.
        _label.Visible = String.IsNullOrEmpty(Text)
        MyBase.OnTextChanged(e)
    End Sub
End Class
