' Stand-in for the commercial WinForms suite's editors (namespace DevExpress.XtraEditors and
' below), built on plain WinForms controls with the members the program uses. Each editor
' really shows and holds its value; an editor is a BaseEdit hosting one plain control, and its
' Properties (a repository item) can also create it as a grid cell's in-place editor.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    ''' <summary>
    ''' Imitates the suite's editors with plain WinForms controls: a BaseEdit wraps one inner
    ''' control, passes on its keys and text, and its subclasses call DegerDegisti to set
    ''' Degistirildi and raise EditValueChanged. A RepositoryItem holds an editor's settings, and
    ''' its setters call Bildir, which runs OzellikleriUygula on the editor in Sahip. EditorOlustur
    ''' gives a grid cell a new editor, and GorunenMetin gives the text the cell shows. AyniDeger
    ''' lets a list value, a cell value and an editor value match when only their types differ.
    ''' </summary>
    Public Enum ImageLocation
        [Default]
        MiddleLeft
        MiddleCenter
        MiddleRight
    End Enum

    Public Enum WaitAnimationOptions
        [Default]
        Panel
    End Enum

    Friend Module Degerler
        ''' <summary>Values from a list, a cell and an editor may differ in type (Short 5, "5").</summary>
        Friend Function AyniDeger(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse IsDBNull(a) Then Return b Is Nothing OrElse IsDBNull(b)
            If b Is Nothing OrElse IsDBNull(b) Then Return False
            Return a.Equals(b) OrElse Convert.ToString(a, Globalization.CultureInfo.InvariantCulture) = Convert.ToString(b, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Module

    Public Class XtraForm
        Inherits Form
    End Class

    ''' <summary>
    ''' Every overload here opens the plain WinForms MessageBox, so the suite's skinned message box
    ''' is never shown.
    ''' </summary>
    Public NotInheritable Class XtraMessageBox
        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function
        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Degisti, Sub(s, e)
                                               If Appearance.Font IsNot Nothing Then Font = Appearance.Font
                                               If Not Appearance.ForeColor.IsEmpty Then ForeColor = Appearance.ForeColor
                                           End Sub
        End Sub
    End Class

    Public Class SimpleButtonImageOptions
        Private ReadOnly Sahip As Button
        Friend Sub New(sahip As Button)
            Me.Sahip = sahip
        End Sub
        Public Property Image As Image
            Get
                Return Sahip.Image
            End Get
            Set(value As Image)
                Sahip.Image = value
            End Set
        End Property
        Public Property Location As ImageLocation
            Get
                Return If(Sahip.ImageAlign = ContentAlignment.MiddleLeft, ImageLocation.MiddleLeft, If(Sahip.ImageAlign = ContentAlignment.MiddleRight, ImageLocation.MiddleRight, ImageLocation.Default))
            End Get
            Set(value As ImageLocation)
                Sahip.ImageAlign = If(value = ImageLocation.MiddleLeft, ContentAlignment.MiddleLeft, If(value = ImageLocation.MiddleRight, ContentAlignment.MiddleRight, ContentAlignment.MiddleCenter))
                Sahip.TextImageRelation = If(value = ImageLocation.MiddleLeft, TextImageRelation.ImageBeforeText, If(value = ImageLocation.MiddleRight, TextImageRelation.TextBeforeImage, TextImageRelation.Overlay))
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button
        Private ReadOnly Ipucu As New ToolTip
        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Sub New()
            ImageOptions = New SimpleButtonImageOptions(Me)
            AddHandler Appearance.Degisti, Sub(s, e) If Appearance.Font IsNot Nothing Then Font = Appearance.Font
        End Sub
        Public Property ToolTip As String
            Get
                Return Ipucu.GetToolTip(Me)
            End Get
            Set(value As String)
                Ipucu.SetToolTip(Me, value)
            End Set
        End Property
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class XtraScrollableControl
        Inherits Panel
        Public Sub New()
            AutoScroll = True
        End Sub
    End Class

    ''' <summary>An editor: one plain control filling it, whose keys and text are the editor's.</summary>
    Public Class BaseEdit
        Inherits Control
        Friend ReadOnly Ic As Control
        ''' <summary>Set when the user (or code) changed the value since the grid opened the editor.</summary>
        Friend Degistirildi As Boolean
        ''' <summary>True while a popup of the editor is open, so a grid keeps it open.</summary>
        Friend AcilirAcik As Boolean
        Public Event EditValueChanged As EventHandler

        Friend Sub New(ic As Control)
            Me.Ic = ic
            SetStyle(ControlStyles.Selectable, False)
            ic.Dock = DockStyle.Fill
            Controls.Add(ic)
            Size = New Size(100, ic.PreferredSize.Height)
            ' Enter is the editor's own key only where its form has no accept button, as with a plain text box.
            AddHandler ic.PreviewKeyDown, Sub(s, e) e.IsInputKey = e.IsInputKey OrElse (e.KeyCode = Keys.Enter AndAlso (FindForm() Is Nothing OrElse FindForm().AcceptButton Is Nothing)) OrElse e.KeyCode = Keys.Escape
            AddHandler ic.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler ic.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler ic.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler ic.TextChanged, Sub(s, e) OnTextChanged(e)
            AddHandler ic.DoubleClick, Sub(s, e) OnDoubleClick(e)
        End Sub
        Public Overrides Property Text As String
            Get
                Return If(Ic Is Nothing, MyBase.Text, Ic.Text)
            End Get
            Set(value As String)
                If Ic Is Nothing Then MyBase.Text = value Else Ic.Text = value
            End Set
        End Property
        ''' <summary>
        ''' The base EditValue is always the text, so a number set in comes back as a string such as
        ''' "5". The suite's editors return the object that was assigned.
        ''' </summary>
        <Browsable(False)>
        Public Overridable Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
            End Set
        End Property
        Protected Sub DegerDegisti()
            Degistirildi = True
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Ic.Focus()
        End Sub
        ''' <summary>Shows the editor's Properties on its controls after they change.</summary>
        Friend Overridable Sub OzellikleriUygula()
        End Sub
    End Class

    Public Class TextEdit
        Inherits BaseEdit
        Friend ReadOnly Kutu As TextBox
        Friend ReadOnly Ozellik As RepositoryItemTextEdit
        Public Sub New()
            Me.New(New RepositoryItemTextEdit)
        End Sub
        Friend Sub New(ozellik As RepositoryItemTextEdit)
            MyBase.New(New TextBox)
            Kutu = DirectCast(Ic, TextBox)
            Me.Ozellik = ozellik
            ozellik.Sahip = Me
            OzellikleriUygula()
            AddHandler Kutu.TextChanged, Sub(s, e) DegerDegisti()
            AddHandler Kutu.KeyPress, AddressOf MaskeyeUy
        End Sub
        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return Ozellik
            End Get
        End Property
        Public Property PasswordChar As Char
            Get
                Return Kutu.PasswordChar
            End Get
            Set(value As Char)
                Kutu.PasswordChar = value
            End Set
        End Property
        Private Sub MaskeyeUy(sender As Object, e As KeyPressEventArgs)
            If Ozellik.Mask.MaskType <> Mask.MaskType.Numeric OrElse Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Return
            Dim ayirac = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            e.Handled = Not (Ozellik.Mask.Ondalikli AndAlso e.KeyChar.ToString() = ayirac AndAlso Not Kutu.Text.Contains(ayirac))
        End Sub
        Friend Overrides Sub OzellikleriUygula()
            ' A MaxLength of 0 caps the box at 32767 characters here, while in the suite 0 means
            ' no limit.
            Kutu.MaxLength = If(Ozellik.MaxLength > 0, Ozellik.MaxLength, 32767)
            Kutu.ReadOnly = Ozellik.ReadOnly
            Kutu.TextAlign = Ozellik.Appearance.TextOptions.Hizalama
            If Ozellik.Appearance.Font IsNot Nothing Then Font = Ozellik.Appearance.Font
        End Sub
    End Class

    Public Class ButtonEdit
        Inherits TextEdit
        Private ReadOnly Dugmeler As New Panel With {.Dock = DockStyle.Right, .Width = 0}
        Public Event ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        Public Sub New()
            Me.New(New RepositoryItemButtonEdit)
        End Sub
        Friend Sub New(ozellik As RepositoryItemButtonEdit)
            MyBase.New(ozellik)
            Controls.Add(Dugmeler)
            OzellikleriUygula()
        End Sub
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(Ozellik, RepositoryItemButtonEdit)
            End Get
        End Property
        Friend Overrides Sub OzellikleriUygula()
            MyBase.OzellikleriUygula()
            If Dugmeler Is Nothing Then Return
            Dugmeler.Controls.Clear()
            For Each b In Properties.Buttons.Where(Function(x) x.Visible)
                Dim dugme As New Button With {.Dock = DockStyle.Right, .Width = 24, .TabStop = False, .Tag = b, .Image = b.ImageOptions.Image}
                If dugme.Image Is Nothing Then dugme.Text = If(b.Kind = ButtonPredefines.Combo, "▼", If(b.Kind = ButtonPredefines.Clear, "✕", If(b.Caption, "...")))
                If dugme.Text.Length > 3 Then dugme.Width = TextRenderer.MeasureText(dugme.Text, Font).Width + 10
                AddHandler dugme.Click, Sub(s, e) Tikla(DirectCast(DirectCast(s, Button).Tag, EditorButton))
                Dugmeler.Controls.Add(dugme)
            Next
            Dim gizli = Properties.TextEditStyle = TextEditStyles.HideTextEditor
            Kutu.Visible = Not gizli
            Kutu.ReadOnly = Kutu.ReadOnly OrElse Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            Dugmeler.Dock = If(gizli, DockStyle.Fill, DockStyle.Right)
            Dugmeler.Width = Dugmeler.Controls.Cast(Of Control).Sum(Function(c) c.Width)
        End Sub
        Friend Sub Tikla(b As EditorButton)
            Dim e As New ButtonPressedEventArgs(b)
            RaiseEvent ButtonClick(Me, e)
            Properties.Tiklandi(Me, e)
        End Sub
        ''' <summary>Presses the button under a point of the editor, as a click on a grid cell does.</summary>
        Friend Sub NoktadakiniTikla(nokta As Point)
            Dim d = Dugmeler.Controls.Cast(Of Control).FirstOrDefault(Function(c) c.RectangleToScreen(c.ClientRectangle).Contains(PointToScreen(nokta)))
            If d IsNot Nothing Then Tikla(DirectCast(d.Tag, EditorButton))
        End Sub
    End Class

    Public Class DateEdit
        Inherits TextEdit
        Private ReadOnly Dugme As New Button With {.Text = "▼", .Dock = DockStyle.Right, .Width = 22, .TabStop = False}
        Public Sub New()
            Me.New(New RepositoryItemDateEdit)
        End Sub
        Friend Sub New(ozellik As RepositoryItemDateEdit)
            MyBase.New(ozellik)
            Controls.Add(Dugme)
            AddHandler Dugme.Click, Sub(s, e) TakvimAc()
            OzellikleriUygula()
        End Sub
        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return DirectCast(Ozellik, RepositoryItemDateEdit)
            End Get
        End Property
        Public Property DateTime As Date
            Get
                Dim d As Date
                Return If(Date.TryParse(Text, d), d, Date.MinValue)
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property
        Public Overrides Property EditValue As Object
            Get
                Dim d As Date
                Return If(Text = "", Nothing, If(Date.TryParse(Text, d), CObj(d), Text))
            End Get
            Set(value As Object)
                Dim d As Date
                If TypeOf value Is Date Then
                    ' Only the short date text is kept, so a time of day set in is lost and reads
                    ' back as midnight. The suite's DateEdit keeps the full DateTime in EditValue.
                    Text = CDate(value).ToString("d")
                ElseIf TypeOf value Is String AndAlso Date.TryParse(CStr(value), d) Then
                    Text = d.ToString("d")
                Else
                    MyBase.EditValue = value
                End If
            End Set
        End Property
        Friend Overrides Sub OzellikleriUygula()
            MyBase.OzellikleriUygula()
            Kutu.ReadOnly = Kutu.ReadOnly OrElse Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        End Sub
        Private Sub TakvimAc()
            Dim takvim As New MonthCalendar With {.MaxSelectionCount = 1, .ShowWeekNumbers = Properties.ShowWeekNumbers}
            If DateTime <> Date.MinValue Then takvim.SetDate(DateTime)
            Dim acilir As New ToolStripDropDown With {.Padding = Padding.Empty}
            acilir.Items.Add(New ToolStripControlHost(takvim) With {.Padding = Padding.Empty})
            AddHandler takvim.DateSelected, Sub(s, e)
                                                EditValue = e.Start
                                                acilir.Close()
                                            End Sub
            AddHandler acilir.Closed, Sub(s, e)
                                          AcilirAcik = False
                                          Kutu.Focus()
                                      End Sub
            AcilirAcik = True
            acilir.Show(Me, New Point(0, Height))
        End Sub
    End Class

    Public Class ComboBoxEdit
        Inherits BaseEdit
        Friend ReadOnly Kutu As ComboBox
        Public Event Closed(sender As Object, e As ClosedEventArgs)
        Public ReadOnly Property Properties As RepositoryItemComboBox
        Public Sub New()
            MyBase.New(New ComboBox)
            Kutu = DirectCast(Ic, ComboBox)
            Properties = New RepositoryItemComboBox(Kutu) With {.Sahip = Me}
            AddHandler Kutu.TextChanged, Sub(s, e) DegerDegisti()
            ' Closed always reports PopupCloseMode.Normal here, even when the list is dismissed
            ' with Escape. The suite reports other modes, such as Cancel, for that case.
            AddHandler Kutu.DropDownClosed, Sub(s, e) RaiseEvent Closed(Me, New ClosedEventArgs(PopupCloseMode.Normal))
            ' DisableTextEditor: the text comes only from the list.
            AddHandler Kutu.KeyPress, Sub(s, e) e.Handled = e.Handled OrElse Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        End Sub
        Public Property SelectedIndex As Integer
            Get
                Return Kutu.SelectedIndex
            End Get
            Set(value As Integer)
                Kutu.SelectedIndex = If(value < Kutu.Items.Count, value, -1)
            End Set
        End Property
        Public Sub ShowPopup()
            Kutu.DroppedDown = True
        End Sub
        Friend Overrides Sub OzellikleriUygula()
            If Properties.Appearance.Font IsNot Nothing Then Font = Properties.Appearance.Font
        End Sub
    End Class

    Public Class ImageComboBoxEdit
        Inherits BaseEdit
        Private ReadOnly Kutu As ComboBox
        Private _deger As Object
        Private seciliyor As Boolean
        Public ReadOnly Property Properties As RepositoryItemImageComboBox
        Public Sub New()
            Me.New(New RepositoryItemImageComboBox)
        End Sub
        Friend Sub New(ozellik As RepositoryItemImageComboBox)
            MyBase.New(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
            Kutu = DirectCast(Ic, ComboBox)
            Properties = ozellik
            ozellik.Sahip = Me
            OzellikleriUygula()
            AddHandler Kutu.SelectedIndexChanged, Sub(s, e)
                                                      If seciliyor OrElse Kutu.SelectedItem Is Nothing Then Return
                                                      _deger = DirectCast(Kutu.SelectedItem, ImageComboBoxItem).Value
                                                      DegerDegisti()
                                                  End Sub
        End Sub
        Public Overrides Property EditValue As Object
            Get
                Return _deger
            End Get
            Set(value As Object)
                _deger = value
                seciliyor = True
                Kutu.SelectedItem = Properties.Items.FirstOrDefault(Function(i) AyniDeger(i.Value, value))
                seciliyor = False
                DegerDegisti()
            End Set
        End Property
        Friend Overrides Sub OzellikleriUygula()
            seciliyor = True
            Kutu.Items.Clear()
            Kutu.Items.AddRange(Properties.Items.ToArray())
            seciliyor = False
            EditValue = _deger
        End Sub
    End Class

    Public Class LookUpEdit
        Inherits BaseEdit
        Private ReadOnly Kutu As ComboBox
        Public ReadOnly Property Properties As RepositoryItemLookUpEdit
        Friend Sub New(ozellik As RepositoryItemLookUpEdit)
            ' The editor is a plain drop-down list that shows only DisplayMember. Columns,
            ' ShowHeader, ShowFooter and ShowLines are never read, while the suite shows a popup
            ' with a column for each entry.
            MyBase.New(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
            Kutu = DirectCast(Ic, ComboBox)
            Properties = ozellik
            Kutu.DisplayMember = ozellik.DisplayMember
            Kutu.ValueMember = ozellik.ValueMember
            Kutu.DataSource = ozellik.DataSource
            AddHandler Kutu.SelectionChangeCommitted, Sub(s, e) DegerDegisti()
        End Sub
        Public Overrides Property EditValue As Object
            Get
                Return Kutu.SelectedValue
            End Get
            Set(value As Object)
                ' Nothing or DBNull leaves the previous selection in place in this stub, whereas
                ' the suite's LookUpEdit clears it and shows empty.
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then Kutu.SelectedValue = value
            End Set
        End Property
    End Class

    Public Class CheckEdit
        Inherits BaseEdit
        Private ReadOnly Kutu As CheckBox
        Public ReadOnly Property Properties As RepositoryItemCheckEdit
        Public Sub New()
            Me.New(New RepositoryItemCheckEdit)
        End Sub
        Friend Sub New(ozellik As RepositoryItemCheckEdit)
            MyBase.New(New CheckBox)
            Kutu = DirectCast(Ic, CheckBox)
            Properties = ozellik
            ozellik.Sahip = Me
            OzellikleriUygula()
            AddHandler Kutu.CheckStateChanged, Sub(s, e) DegerDegisti()
        End Sub
        Public Property Checked As Boolean
            Get
                Return Kutu.Checked
            End Get
            Set(value As Boolean)
                Kutu.Checked = value
            End Set
        End Property
        Public Property CheckState As CheckState
            Get
                Return Kutu.CheckState
            End Get
            Set(value As CheckState)
                Kutu.CheckState = value
            End Set
        End Property
        Public Overrides Property EditValue As Object
            Get
                Return If(Kutu.CheckState = CheckState.Checked, Properties.ValueChecked, If(Kutu.CheckState = CheckState.Indeterminate, Properties.ValueGrayed, Properties.ValueUnchecked))
            End Get
            Set(value As Object)
                Kutu.CheckState = Properties.Durum(value)
            End Set
        End Property
        Friend Overrides Sub OzellikleriUygula()
            Kutu.ThreeState = Properties.AllowGrayed
            If Properties.Caption IsNot Nothing Then Kutu.Text = Properties.Caption
        End Sub
    End Class

    Public Class SpinEdit
        Inherits BaseEdit
        Private ReadOnly Kutu As NumericUpDown
        Public ReadOnly Property Properties As RepositoryItemSpinEdit
        Friend Sub New(ozellik As RepositoryItemSpinEdit)
            ' The range is fixed at minus to plus one billion, and values are clamped into it. In
            ' the suite, MinValue and MaxValue both left at 0 set no limit.
            MyBase.New(New NumericUpDown With {.Minimum = -1000000000D, .Maximum = 1000000000D})
            Kutu = DirectCast(Ic, NumericUpDown)
            Properties = ozellik
            Kutu.DecimalPlaces = ozellik.Mask.Basamak
            AddHandler Kutu.ValueChanged, Sub(s, e) DegerDegisti()
            YaziyiTut(Kutu)
            ' A mask without decimals, such as "f00", refuses the decimal separator, as in the suite.
            For Each yazi In Kutu.Controls.OfType(Of TextBox)()
                AddHandler yazi.KeyPress, Sub(s, e) e.Handled = e.Handled OrElse (Not ozellik.Mask.Ondalikli AndAlso e.KeyChar.ToString() = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            Next
        End Sub
        ''' <summary>A typed number counts once the box is left, or on Return or Tab, as in the suite.</summary>
        Friend Shared Sub YaziyiTut(kutu As NumericUpDown)
            Dim al = Sub()
                         Dim d As Decimal
                         If Decimal.TryParse(kutu.Text, d) Then kutu.Value = Math.Max(kutu.Minimum, Math.Min(kutu.Maximum, d))
                     End Sub
            AddHandler kutu.Leave, Sub(s, e) al()
            For Each yazi In kutu.Controls.OfType(Of TextBox)()
                AddHandler yazi.PreviewKeyDown, Sub(s, e) If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Tab Then al()
            Next
        End Sub
        Public Overrides Property EditValue As Object
            Get
                Return Kutu.Value
            End Get
            Set(value As Object)
                Dim d As Decimal
                Kutu.Value = If(Decimal.TryParse(Convert.ToString(value), d), Math.Max(Kutu.Minimum, Math.Min(Kutu.Maximum, d)), 0D)
            End Set
        End Property
    End Class

    Public Class PictureEdit
        Inherits BaseEdit
        Private ReadOnly Resim As New PictureBox
        Public ReadOnly Property Properties As New RepositoryItemPictureEdit
        Public Sub New()
            MyBase.New(New Panel With {.AutoScroll = True})
            Ic.Controls.Add(Resim)
            Properties.Sahip = Me
            OzellikleriUygula()
        End Sub
        Public Property Image As Image
            Get
                Return Resim.Image
            End Get
            Set(value As Image)
                Resim.Image = value
                OzellikleriUygula()
                DegerDegisti()
            End Set
        End Property
        <Browsable(False)>
        Public Overrides Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = If(TypeOf value Is Byte(), Drawing.Image.FromStream(New IO.MemoryStream(DirectCast(value, Byte()))), TryCast(value, Drawing.Image))
            End Set
        End Property
        Friend Overrides Sub OzellikleriUygula()
            Dim kip = Properties.SizeMode
            Resim.Dock = If(kip = PictureSizeMode.Clip, DockStyle.None, DockStyle.Fill)
            Resim.SizeMode = If(kip = PictureSizeMode.Zoom OrElse kip = PictureSizeMode.Squeeze, PictureBoxSizeMode.Zoom, PictureBoxSizeMode.StretchImage)
            If kip = PictureSizeMode.Clip AndAlso Resim.Image IsNot Nothing Then
                Resim.Size = New Size(Resim.Image.Width * Properties.ZoomPercent \ 100, Resim.Image.Height * Properties.ZoomPercent \ 100)
            End If
        End Sub
    End Class

    Public Class TrackBarControl
        Inherits TrackBar
        Public ReadOnly Property Properties As RepositoryItemTrackBar
        Public Sub New()
            Properties = New RepositoryItemTrackBar(Me)
        End Sub
        <Browsable(False)>
        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = Math.Max(Minimum, Math.Min(Maximum, CInt(value)))
            End Set
        End Property
    End Class

    Public Class ImageListBoxItem
        Friend Sahip As ListBox
        Private _imageIndex As Integer
        Public ReadOnly Property Value As Object
        Friend Sub New(value As Object, imageIndex As Integer)
            Me.Value = value
            _imageIndex = imageIndex
        End Sub
        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                Sahip?.Invalidate()
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Convert.ToString(Value)
        End Function
    End Class

    Public Class ImageListBoxItemCollection
        Private ReadOnly Sahip As ListBox
        Friend Sub New(sahip As ListBox)
            Me.Sahip = sahip
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As ImageListBoxItem
            Get
                Return DirectCast(Sahip.Items(index), ImageListBoxItem)
            End Get
        End Property
        Public Sub Add(value As Object, imageIndex As Integer)
            Sahip.Items.Add(New ImageListBoxItem(value, imageIndex) With {.Sahip = Sahip})
        End Sub
        Public Sub Clear()
            Sahip.Items.Clear()
        End Sub
    End Class

    Public Class ImageListBoxControl
        Inherits ListBox
        Implements ISupportInitialize
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Shadows ReadOnly Property Items As ImageListBoxItemCollection
        Public Property ImageList As ImageCollection
        Public Sub New()
            Items = New ImageListBoxItemCollection(Me)
            DrawMode = DrawMode.OwnerDrawFixed
            ItemHeight = 20
            AddHandler Appearance.Degisti, Sub(s, e) If Appearance.Font IsNot Nothing Then Font = Appearance.Font
        End Sub
        Public ReadOnly Property ItemCount As Integer
            Get
                Return MyBase.Items.Count
            End Get
        End Property
        Public Shadows ReadOnly Property SelectedValue As Object
            Get
                Return If(SelectedIndex < 0, Nothing, Items(SelectedIndex).Value)
            End Get
        End Property
        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index < 0 Then Return
            Dim oge = Items(e.Index)
            If ImageList IsNot Nothing AndAlso oge.ImageIndex >= 0 Then e.Graphics.DrawImage(ImageList.Images(oge.ImageIndex), e.Bounds.Left + 2, e.Bounds.Top + 2, 16, 16)
            TextRenderer.DrawText(e.Graphics, oge.ToString(), e.Font, New Point(e.Bounds.Left + 22, e.Bounds.Top + 2), e.ForeColor)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        Numeric
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property MaskType As MaskType = MaskType.None
        Public Property UseMaskAsDisplayFormat As Boolean
        ''' <summary>The digits after the separator a numeric mask such as "n2", "f0" or "f" allows.</summary>
        Friend ReadOnly Property Basamak As Integer
            Get
                Dim n As Integer
                Return If(EditMask.Length > 1 AndAlso Integer.TryParse(EditMask.Substring(1), n), n, 2)
            End Get
        End Property
        Friend ReadOnly Property Ondalikli As Boolean
            Get
                Return Basamak > 0
            End Get
        End Property
        Friend Function Bicimle(deger As Object) As String
            If MaskType <> MaskType.Numeric OrElse Not UseMaskAsDisplayFormat OrElse Not IsNumeric(deger) OrElse Not Text.RegularExpressions.Regex.IsMatch(EditMask, "^[A-Za-z]\d*$") Then Return Nothing
            Return CDec(deger).ToString(EditMask)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Ellipsis
        Combo
        Glyph
        Clear
    End Enum
    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum
    Public Enum PictureEditMaskType
        None
        Circle
    End Enum
    Public Enum CameraMenuItemVisibility
        Auto
    End Enum
    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
        Squeeze
    End Enum
    Public Enum PopupCloseMode
        Normal
    End Enum

    Public Class EditorButtonImageOptions
        Public Property Image As Image
    End Class

    Public Class EditorButton
        Friend Sahip As EditorButtonCollection
        ''' <summary>The button an editor starts with; the designer's button list replaces it.</summary>
        Friend Varsayilan As Boolean
        Private _visible As Boolean = True
        Public ReadOnly Property ImageOptions As EditorButtonImageOptions
        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis)
        End Sub
        Public Sub New(kind As ButtonPredefines)
            Me.New(New EditorButtonImageOptions, kind, Nothing)
        End Sub
        Public Sub New(imageOptions As EditorButtonImageOptions, kind As ButtonPredefines, caption As String)
            Me.ImageOptions = imageOptions
            Me.Kind = kind
            Me.Caption = caption
        End Sub
        Public ReadOnly Property Index As Integer
            Get
                Return If(Sahip Is Nothing, -1, Sahip.IndexOf(Me))
            End Get
        End Property
        Public Property Kind As ButtonPredefines
        Public Property Caption As String
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Sahip?.Bildir()
            End Set
        End Property
    End Class

    Public Class EditorButtonCollection
        Inherits ObjectModel.Collection(Of EditorButton)
        Friend Degisti As Action
        Friend Sub Bildir()
            Degisti?.Invoke()
        End Sub
        Public Sub AddRange(buttons As EditorButton())
            If Count = 1 AndAlso Item(0).Varsayilan Then Clear()
            For Each b In buttons
                Add(b)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As EditorButton)
            item.Sahip = Me
            MyBase.InsertItem(index, item)
            Bildir()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Bildir()
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As EditorButton
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
    End Class

    Public Class ClosedEventArgs
        Inherits EventArgs
        Public ReadOnly Property CloseMode As PopupCloseMode
        Public Sub New(closeMode As PopupCloseMode)
            Me.CloseMode = closeMode
        End Sub
    End Class

    Public Class PictureOptionsMask
        Public Property MaskType As PictureEditMaskType
    End Class

    Public Class ImageComboBoxItem
        Public Property Description As String
        Public Property Value As Object
        Public Property ImageIndex As Integer
        Public Sub New(description As String, value As Object)
            Me.New(description, value, -1)
        End Sub
        Public Sub New(description As String, value As Object, imageIndex As Integer)
            Me.Description = description
            Me.Value = value
            Me.ImageIndex = imageIndex
        End Sub
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    Public Class ImageComboBoxItemCollection
        Inherits ObjectModel.Collection(Of ImageComboBoxItem)
        Friend Degisti As Action
        Public Sub AddRange(items As ImageComboBoxItem())
            For Each i In items
                Add(i)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As ImageComboBoxItem)
            MyBase.InsertItem(index, item)
            Degisti?.Invoke()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Degisti?.Invoke()
        End Sub
    End Class

    Public Class LookUpColumnInfo
        Public Property FieldName As String
        Public Property Caption As String
        Public Property Width As Integer
        Public Property Visible As Boolean = True
        Public Sub New(fieldName As String, caption As String)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub
        ''' <summary>
        ''' formatType, formatString and alignment are accepted but not stored, so a column's format
        ''' and alignment have no effect here, unlike in the suite.
        ''' </summary>
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment)
            Me.New(fieldName, caption)
            Me.Width = width
            Me.Visible = visible
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Enum TimeEditStyle
        SpinButtons
        TouchUI
    End Enum

    Public Class RepositoryItem
        Implements ISupportInitialize
        ''' <summary>The editor now showing this item, which follows its changes.</summary>
        Friend Sahip As BaseEdit
        Private _readOnly As Boolean
        Public Property Name As String
        Public Property Tag As Object
        Public Property AutoHeight As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Sub New()
            AddHandler Appearance.Degisti, Sub(s, e) Bildir()
        End Sub
        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                Bildir()
            End Set
        End Property
        Protected Sub Bildir()
            If Sahip IsNot Nothing AndAlso Not Sahip.IsDisposed Then Sahip.OzellikleriUygula()
        End Sub
        ''' <summary>A new editor for a grid cell.</summary>
        Friend Overridable Function EditorOlustur() As BaseEdit
            Return New TextEdit
        End Function
        ''' <summary>The text a grid cell shows for a value.</summary>
        Friend Overridable Function GorunenMetin(deger As Object) As String
            Return If(deger Is Nothing OrElse IsDBNull(deger), "", Convert.ToString(deger))
        End Function
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Private _maxLength As Integer
        Public ReadOnly Property Mask As New Mask.MaskProperties
        Public Property NullText As String = ""
        Public Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
                Bildir()
            End Set
        End Property
        Friend Overrides Function EditorOlustur() As BaseEdit
            Return New TextEdit(Me)
        End Function
        Friend Overrides Function GorunenMetin(deger As Object) As String
            Return If(Mask.Bicimle(deger), MyBase.GorunenMetin(deger))
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Private _textEditStyle As TextEditStyles
        Public ReadOnly Property Buttons As New EditorButtonCollection
        Public Event ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        Public Sub New()
            Buttons.Add(New EditorButton With {.Varsayilan = True})
            Buttons.Degisti = AddressOf Bildir
        End Sub
        Public Property TextEditStyle As TextEditStyles
            Get
                Return _textEditStyle
            End Get
            Set(value As TextEditStyles)
                _textEditStyle = value
                Bildir()
            End Set
        End Property
        Friend Sub Tiklandi(sender As Object, e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(sender, e)
        End Sub
        Friend Overrides Function EditorOlustur() As BaseEdit
            Return New ButtonEdit(Me)
        End Function
        Friend Overrides Function GorunenMetin(deger As Object) As String
            Return If(TextEditStyle = TextEditStyles.HideTextEditor, "", MyBase.GorunenMetin(deger))
        End Function
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
        Public Property TimeEditStyle As TimeEditStyle
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemButtonEdit
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowWeekNumbers As Boolean
        Public Property SuppressMouseEventOnOuterMouseClick As Boolean
        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit
        Friend Overrides Function EditorOlustur() As BaseEdit
            Return New DateEdit(Me)
        End Function
        Friend Overrides Function GorunenMetin(deger As Object) As String
            Return If(TypeOf deger Is Date, CDate(deger).ToString("d"), MyBase.GorunenMetin(deger))
        End Function
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemTextEdit
        Friend Overrides Function EditorOlustur() As BaseEdit
            Return New SpinEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        ''' <summary>The list control whose items these are: the editor's own, or a hidden one.</summary>
        Private ReadOnly Liste As ComboBox
        Public ReadOnly Property AppearanceDropDown As New AppearanceObject
        Public Sub New()
            Me.New(New ComboBox)
        End Sub
        Friend Sub New(liste As ComboBox)
            Me.Liste = liste
            AddHandler AppearanceDropDown.Degisti, Sub(s, e) If AppearanceDropDown.Font IsNot Nothing Then liste.Font = AppearanceDropDown.Font
        End Sub
        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return Liste.Items
            End Get
        End Property
        Friend Overrides Function EditorOlustur() As BaseEdit
            Dim e As New ComboBoxEdit
            e.Properties.Items.AddRange(Items.Cast(Of Object).ToArray())
            e.Properties.TextEditStyle = TextEditStyle
            Return e
        End Function
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Items As New ImageComboBoxItemCollection
        Public Property LargeImages As ImageCollection
        Public Sub New()
            Items.Degisti = AddressOf Bildir
        End Sub
        ''' <summary>The cell's editor gets its own copy of the items, so a ShownEditor handler
        ''' narrowing the list changes neither the column nor how other rows show.</summary>
        Friend Overrides Function EditorOlustur() As BaseEdit
            Dim kopya As New RepositoryItemImageComboBox With {.LargeImages = LargeImages}
            kopya.Items.AddRange(Items.ToArray())
            Return New ImageComboBoxEdit(kopya)
        End Function
        Friend Overrides Function GorunenMetin(deger As Object) As String
            Dim oge = Items.FirstOrDefault(Function(i) AyniDeger(i.Value, deger))
            Return If(oge Is Nothing, MyBase.GorunenMetin(deger), oge.Description)
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Columns As New List(Of LookUpColumnInfo)
        Public Property DataSource As Object
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property ShowFooter As Boolean = True
        Public Property ShowHeader As Boolean = True
        Public Property ShowLines As Boolean = True
        Friend Overrides Function EditorOlustur() As BaseEdit
            Return New LookUpEdit(Me)
        End Function
        Friend Overrides Function GorunenMetin(deger As Object) As String
            Dim liste = TryCast(If(TypeOf DataSource Is IListSource, DirectCast(DataSource, IListSource).GetList(), DataSource), IList)
            If liste Is Nothing OrElse deger Is Nothing OrElse IsDBNull(deger) Then Return NullText
            For Each oge In liste
                Dim ozellikler = TypeDescriptor.GetProperties(oge)
                If AyniDeger(ozellikler(ValueMember)?.GetValue(oge), deger) Then Return Convert.ToString(ozellikler(DisplayMember)?.GetValue(oge))
            Next
            Return NullText
        End Function
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Private _caption As String
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Property ValueGrayed As Object
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Bildir()
            End Set
        End Property
        Public Property AllowGrayed As Boolean
        Friend Function Durum(deger As Object) As CheckState
            If AyniDeger(deger, ValueChecked) Then Return CheckState.Checked
            Return If(AllowGrayed AndAlso AyniDeger(deger, ValueGrayed), CheckState.Indeterminate, CheckState.Unchecked)
        End Function
        Friend Overrides Function EditorOlustur() As BaseEdit
            Return New CheckEdit(Me)
        End Function
        Friend Overrides Function GorunenMetin(deger As Object) As String
            Return ""
        End Function
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Private _sizeMode As PictureSizeMode
        Private _zoomPercent As Integer = 100
        ''' <summary>
        ''' OptionsMask, ShowCameraMenuItem, ShowMenu, ZoomAccelerationFactor and
        ''' AllowScrollViaMouseDrag are only stored here. The suite uses them: its Circle mask clips
        ''' the picture to a circle, and ShowMenu gives a context menu.
        ''' </summary>
        Public ReadOnly Property OptionsMask As New PictureOptionsMask
        Public Property ShowCameraMenuItem As CameraMenuItemVisibility
        Public Property ShowMenu As Boolean = True
        Public Property ZoomAccelerationFactor As Double = 1
        Public Property AllowScrollViaMouseDrag As Boolean
        Public Property SizeMode As PictureSizeMode
            Get
                Return _sizeMode
            End Get
            Set(value As PictureSizeMode)
                _sizeMode = value
                Bildir()
            End Set
        End Property
        Public Property ZoomPercent As Integer
            Get
                Return _zoomPercent
            End Get
            Set(value As Integer)
                _zoomPercent = value
                Bildir()
            End Set
        End Property
    End Class

    Public Class RepositoryItemTrackBar
        Inherits RepositoryItem
        Private ReadOnly Cubuk As TrackBar
        Public ReadOnly Property LabelAppearance As New AppearanceObject
        Public Property ShowValueToolTip As Boolean
        Friend Sub New(cubuk As TrackBar)
            Me.Cubuk = cubuk
        End Sub
        Public Property Maximum As Integer
            Get
                Return Cubuk.Maximum
            End Get
            Set(value As Integer)
                Cubuk.Maximum = value
            End Set
        End Property
        Public Property Minimum As Integer
            Get
                Return Cubuk.Minimum
            End Get
            Set(value As Integer)
                Cubuk.Minimum = value
            End Set
        End Property
        Public Property TickStyle As TickStyle
            Get
                Return Cubuk.TickStyle
            End Get
            Set(value As TickStyle)
                Cubuk.TickStyle = value
            End Set
        End Property
    End Class
End Namespace
