' Stand-in for the commercial WinForms suite's editors (namespace DevExpress.XtraEditors and
' below), built on plain WinForms controls with the members the program uses. Each editor
' really shows and holds its value.
Imports System.ComponentModel

Namespace DevExpress.XtraEditors
    Public Enum ImageLocation
        [Default]
        MiddleLeft
        MiddleCenter
        MiddleRight
        TopCenter
        BottomCenter
    End Enum

    Public Class XtraForm
        Inherits Form
    End Class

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
                Return If(Sahip.ImageAlign = ContentAlignment.MiddleLeft, ImageLocation.MiddleLeft, ImageLocation.Default)
            End Get
            Set(value As ImageLocation)
                Sahip.ImageAlign = If(value = ImageLocation.MiddleLeft, ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter)
                Sahip.TextImageRelation = If(value = ImageLocation.MiddleLeft, TextImageRelation.ImageBeforeText, TextImageRelation.Overlay)
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
        Public Sub New()
            ImageOptions = New SimpleButtonImageOptions(Me)
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox
        Public ReadOnly Property Properties As New Repository.RepositoryItemTextEdit
        Public Sub New()
            Properties.Sahip = Me
        End Sub
        <Browsable(False)>
        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
            End Set
        End Property
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Properties.Mask.MaskType = Mask.MaskType.Numeric AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox
        Public Event Closed(sender As Object, e As DevExpress.XtraEditors.Controls.ClosedEventArgs)
        Public ReadOnly Property Properties As Repository.RepositoryItemComboBox
        Public Sub New()
            Properties = New Repository.RepositoryItemComboBox(Me)
        End Sub
        <Browsable(False)>
        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
            End Set
        End Property
        Public Sub ShowPopup()
            DroppedDown = True
        End Sub
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            ' DisableTextEditor: the text comes only from the list.
            If Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent Closed(Me, New DevExpress.XtraEditors.Controls.ClosedEventArgs(DevExpress.XtraEditors.Controls.PopupCloseMode.Normal))
        End Sub
    End Class

    Public Class CheckEdit
        Inherits CheckBox
        Public ReadOnly Property Properties As New Repository.RepositoryItemCheckEdit
        Public Sub New()
            Properties.Sahip = Me
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox
        Public ReadOnly Property Properties As New Repository.RepositoryItemPictureEdit
        Public Sub New()
            Properties.Sahip = Me
        End Sub
        <Browsable(False)>
        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                If TypeOf value Is Byte() Then
                    Image = Image.FromStream(New IO.MemoryStream(DirectCast(value, Byte())))
                Else
                    Image = TryCast(value, Image)
                End If
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        Numeric
        DateTime
        RegEx
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property MaskType As MaskType = MaskType.None
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Combo
        Ellipsis
        Glyph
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
        Always
        Never
    End Enum
    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
        Squeeze
    End Enum
    Public Enum PopupCloseMode
        Normal
        Cancel
    End Enum

    Public Class EditorButton
        Public ReadOnly Property Kind As ButtonPredefines
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits List(Of EditorButton)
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
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Friend Sahip As TextBox
        Private _maxLength As Integer
        Public ReadOnly Property Mask As New Mask.MaskProperties
        Public Property NullText As String = ""
        Public Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
                If Sahip IsNot Nothing AndAlso value > 0 Then Sahip.MaxLength = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItem
        Private ReadOnly Sahip As ComboBox
        Public ReadOnly Property Buttons As New Controls.EditorButtonCollection
        Public Property TextEditStyle As Controls.TextEditStyles
        Public Sub New()
            Me.New(New ComboBox)
        End Sub
        Friend Sub New(sahip As ComboBox)
            Me.Sahip = sahip
        End Sub
        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return Sahip.Items
            End Get
        End Property
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Friend Sahip As CheckBox
        Public Property AutoHeight As Boolean = True
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Property ValueGrayed As Object
        Public Property Caption As String
            Get
                Return Sahip?.Text
            End Get
            Set(value As String)
                If Sahip IsNot Nothing Then Sahip.Text = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Friend Sahip As PictureBox
        Public ReadOnly Property OptionsMask As New Controls.PictureOptionsMask
        Public Property ShowCameraMenuItem As Controls.CameraMenuItemVisibility
        Public Property ShowMenu As Boolean = True
        Public Property ZoomAccelerationFactor As Double = 1
        Public Property SizeMode As Controls.PictureSizeMode
            Get
                Return If(Sahip.SizeMode = PictureBoxSizeMode.StretchImage, Controls.PictureSizeMode.Stretch, If(Sahip.SizeMode = PictureBoxSizeMode.Zoom, Controls.PictureSizeMode.Zoom, Controls.PictureSizeMode.Clip))
            End Get
            Set(value As Controls.PictureSizeMode)
                Sahip.SizeMode = If(value = Controls.PictureSizeMode.Stretch, PictureBoxSizeMode.StretchImage, If(value = Controls.PictureSizeMode.Clip, PictureBoxSizeMode.Normal, PictureBoxSizeMode.Zoom))
            End Set
        End Property
    End Class
End Namespace
