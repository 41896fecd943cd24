' Declares a run of Windows Forms controls as private WithEvents fields on the partial Form1 class
' and pairs each with a Friend property whose getter returns the field and whose setter replaces
' it, so other code in the same assembly can read or swap a control. The pairs share no state with
' one another. Nothing here creates, positions, adds or disposes a control, so each field stays
' Nothing until something assigns it. Because every field is WithEvents, any handler bound with a
' Handles clause follows whatever instance is assigned, and assigning Nothing detaches it.
Option Explicit On
Option Infer Off
Namespace micro
Partial Public Class Form1

    Inherits System.Windows.Forms.Form

#Region "options"
    ''' <summary>
    ''' Item250_Control has no field declaration beside it and sits outside any per-item region; it
    ''' reads and writes Item250 as a PictureBox, so that field must accept a PictureBox assignment
    ''' for this part to compile.
    ''' </summary>
    Friend Property Item250_Control As PictureBox
        Get
            ' Returns the current reference as is; until something assigns the field, callers get
            ' Nothing and must check before using members.
            Return Item250
        End Get
        Set(value As PictureBox)
            ' The setter only rebinds the field: the old control is not removed from any Controls
            ' collection or disposed, and the new one is not added, so both may remain on screen.
            Item250 = value
        End Set
    End Property

#Region "Item251_Control"
    ''' <summary>
    ''' WithEvents is what allows methods of Form1 to declare Handles Item251.SomeEvent; a plain
    ''' field would make such a clause a compile error.
    ''' </summary>
    Private WithEvents Item251 As TreeView
    ''' <summary>
    ''' The property type matches the field type exactly, so the setter accepts a TreeView or any
    ''' subclass and nothing else, and Friend access lets any code in the assembly replace it.
    ''' </summary>
    Friend Property Item251_Control As TreeView
        Get
            Return Item251
        End Get
        Set(value As TreeView)
            ' Assigning a WithEvents field removes Handles-bound handlers from the previous
            ' instance and attaches them to the new one. Assigning the same instance again removes
            ' and re-adds them, leaving one subscription, while assigning Nothing leaves none.
            Item251 = value
        End Set
    End Property
#End Region

#Region "Item252_Control"
    ''' <summary>
    ''' Items and the selection belong to the ComboBox instance, so after a replacement
    ''' Item252_Control.SelectedIndex reports the new control's state, which is -1 when it has no
    ''' selection.
    ''' </summary>
    Private WithEvents Item252 As ComboBox
    Friend Property Item252_Control As ComboBox
        Get
            Return Item252
        End Get
        Set(value As ComboBox)
            Item252 = value
        End Set
    End Property
#End Region

#Region "Item253_Control"
    Private WithEvents Item253 As Label
    Friend Property Item253_Control As Label
        Get
            Return Item253
        End Get
        Set(value As Label)
            Item253 = value
        End Set
    End Property
#End Region

#Region "Item254_Control"
    ''' <summary>
    ''' ListView items live on the instance; once the setter runs, Item254_Control.Items is the new
    ''' control's collection and the old items stay with the old control.
    ''' </summary>
    Private WithEvents Item254 As ListView
    Friend Property Item254_Control As ListView
        Get
            Return Item254
        End Get
        Set(value As ListView)
            Item254 = value
        End Set
    End Property
#End Region

#Region "Item255_Control"
    Private WithEvents Item255 As LinkLabel
    Friend Property Item255_Control As LinkLabel
        Get
            Return Item255
        End Get
        Set(value As LinkLabel)
            Item255 = value
        End Set
    End Property
#End Region

#Region "Item256_Control"
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal checked against Minimum and Maximum (0 and 100 by default);
    ''' setting 150 on a default instance throws ArgumentOutOfRangeException instead of clamping.
    ''' </summary>
    Private WithEvents Item256 As NumericUpDown
    Friend Property Item256_Control As NumericUpDown
        Get
            Return Item256
        End Get
        Set(value As NumericUpDown)
            Item256 = value
        End Set
    End Property
#End Region

#Region "Item257_Control"
    ''' <summary>
    ''' Radio buttons with AutoCheck on clear their siblings only within one parent container, so a
    ''' replacement assigned here joins a group only after it is added to the same container as the
    ''' others.
    ''' </summary>
    Private WithEvents Item257 As RadioButton
    Friend Property Item257_Control As RadioButton
        Get
            Return Item257
        End Get
        Set(value As RadioButton)
            Item257 = value
        End Set
    End Property
#End Region

#Region "Item258_Control"
    ''' <summary>
    ''' Rich text and plain text are two views of one RichTextBox instance, so replacing the control
    ''' through the setter drops both unless the caller copies them first.
    ''' </summary>
    Private WithEvents Item258 As RichTextBox
    Friend Property Item258_Control As RichTextBox
        Get
            Return Item258
        End Get
        Set(value As RichTextBox)
            Item258 = value
        End Set
    End Property
#End Region

#Region "Item259_Control"
    Private WithEvents Item259 As RadioButton
    Friend Property Item259_Control As RadioButton
        Get
            Return Item259
        End Get
        Set(value As RadioButton)
            Item259 = value
        End Set
    End Property
#End Region

#Region "Item260_Control"
    ''' <summary>
    ''' Panel children belong to the instance; replacing the reference does not move child controls,
    ''' so they stay inside the old panel.
    ''' </summary>
    Private WithEvents Item260 As Panel
    Friend Property Item260_Control As Panel
        Get
            Return Item260
        End Get
        Set(value As Panel)
            Item260 = value
        End Set
    End Property
#End Region

#Region "Item261_Control"
    Private WithEvents Item261 As TextBox
    Friend Property Item261_Control As TextBox
        Get
            Return Item261
        End Get
        Set(value As TextBox)
            Item261 = value
        End Set
    End Property
#End Region

#Region "Item262_Control"
    Private WithEvents Item262 As RadioButton
    Friend Property Item262_Control As RadioButton
        Get
            Return Item262
        End Get
        Set(value As RadioButton)
            Item262 = value
        End Set
    End Property
#End Region

#Region "Item263_Control"
    ''' <summary>
    ''' A GroupBox also groups radio buttons for mutual exclusion, so swapping it changes which
    ''' buttons clear one another only once the new box holds them.
    ''' </summary>
    Private WithEvents Item263 As GroupBox
    Friend Property Item263_Control As GroupBox
        Get
            Return Item263
        End Get
        Set(value As GroupBox)
            Item263 = value
        End Set
    End Property
#End Region

#Region "Item264_Control"
    Private WithEvents Item264 As PictureBox
    Friend Property Item264_Control As PictureBox
        Get
            Return Item264
        End Get
        Set(value As PictureBox)
            Item264 = value
        End Set
    End Property
#End Region

#Region "Item265_Control"
    Private WithEvents Item265 As CheckBox
    Friend Property Item265_Control As CheckBox
        Get
            Return Item265
        End Get
        Set(value As CheckBox)
            Item265 = value
        End Set
    End Property
#End Region

#Region "Item266_Control"
    ''' <summary>
    ''' Item266 and Item267 are independent ListView fields; assigning the same instance to both
    ''' makes the two properties return one control, and a Handles clause naming both would then run
    ''' for each event through each field.
    ''' </summary>
    Private WithEvents Item266 As ListView
    Friend Property Item266_Control As ListView
        Get
            Return Item266
        End Get
        Set(value As ListView)
            Item266 = value
        End Set
    End Property
#End Region

#Region "Item267_Control"
    Private WithEvents Item267 As ListView
    Friend Property Item267_Control As ListView
        Get
            Return Item267
        End Get
        Set(value As ListView)
            Item267 = value
        End Set
    End Property
#End Region

#Region "Item268_Control"
    ''' <summary>
    ''' ProgressBar.Value must lie between Minimum and Maximum (0 to 100 by default); setting 101
    ''' throws ArgumentOutOfRangeException, so callers scale progress into that range first.
    ''' </summary>
    Private WithEvents Item268 As ProgressBar
    Friend Property Item268_Control As ProgressBar
        Get
            Return Item268
        End Get
        Set(value As ProgressBar)
            Item268 = value
        End Set
    End Property
#End Region

#Region "Item269_Control"
    Private WithEvents Item269 As Panel
    Friend Property Item269_Control As Panel
        Get
            Return Item269
        End Get
        Set(value As Panel)
            Item269 = value
        End Set
    End Property
#End Region

#Region "Item270_Control"
    ''' <summary>
    ''' MonthCalendar limits selection to MaxSelectionCount consecutive days (7 by default), so a
    ''' range longer than that is cut down by the control rather than rejected by this property.
    ''' </summary>
    Private WithEvents Item270 As MonthCalendar
    Friend Property Item270_Control As MonthCalendar
        Get
            Return Item270
        End Get
        Set(value As MonthCalendar)
            Item270 = value
        End Set
    End Property
#End Region

#Region "Item271_Control"
    Private WithEvents Item271 As PictureBox
    Friend Property Item271_Control As PictureBox
        Get
            Return Item271
        End Get
        Set(value As PictureBox)
            Item271 = value
        End Set
    End Property
#End Region

#Region "Item272_Control"
    ''' <summary>
    ''' MaskedTextBox.Text follows the Mask, and MaskCompleted reports whether every required
    ''' position is filled; both reset when a fresh instance is assigned here.
    ''' </summary>
    Private WithEvents Item272 As MaskedTextBox
    Friend Property Item272_Control As MaskedTextBox
        Get
            Return Item272
        End Get
        Set(value As MaskedTextBox)
            Item272 = value
        End Set
    End Property
#End Region

#Region "Item273_Control"
    Private WithEvents Item273 As ComboBox
    Friend Property Item273_Control As ComboBox
        Get
            Return Item273
        End Get
        Set(value As ComboBox)
            Item273 = value
        End Set
    End Property
#End Region

#Region "Item274_Control"
    Private WithEvents Item274 As ProgressBar
    Friend Property Item274_Control As ProgressBar
        Get
            Return Item274
        End Get
        Set(value As ProgressBar)
            Item274 = value
        End Set
    End Property
#End Region

#Region "Item275_Control"
    Private WithEvents Item275 As ListView
    Friend Property Item275_Control As ListView
        Get
            Return Item275
        End Get
        Set(value As ListView)
            Item275 = value
        End Set
    End Property
#End Region

#Region "Item276_Control"
    Private WithEvents Item276 As PictureBox
    Friend Property Item276_Control As PictureBox
        Get
            Return Item276
        End Get
        Set(value As PictureBox)
            Item276 = value
        End Set
    End Property
#End Region

#Region "Item277_Control"
    Private WithEvents Item277 As ProgressBar
    Friend Property Item277_Control As ProgressBar
        Get
            Return Item277
        End Get
        Set(value As ProgressBar)
            Item277 = value
        End Set
    End Property
#End Region

#Region "Item278_Control"
    Private WithEvents Item278 As MonthCalendar
    Friend Property Item278_Control As MonthCalendar
        Get
            Return Item278
        End Get
        Set(value As MonthCalendar)
            Item278 = value
        End Set
    End Property
#End Region

#Region "Item279_Control"
    Private WithEvents Item279 As MaskedTextBox
    Friend Property Item279_Control As MaskedTextBox
        Get
            Return Item279
        End Get
        Set(value As MaskedTextBox)
            Item279 = value
        End Set
    End Property
#End Region

#Region "Item280_Control"
    Private WithEvents Item280 As ProgressBar
    Friend Property Item280_Control As ProgressBar
        Get
            Return Item280
        End Get
        Set(value As ProgressBar)
            Item280 = value
        End Set
    End Property
#End Region

#Region "Item281_Control"
    ''' <summary>
    ''' TabPages belong to the TabControl instance, so after a replacement the old pages remain on
    ''' the old control and SelectedIndex reflects only the new one.
    ''' </summary>
    Private WithEvents Item281 As TabControl
    Friend Property Item281_Control As TabControl
        Get
            Return Item281
        End Get
        Set(value As TabControl)
            Item281 = value
        End Set
    End Property
#End Region

#Region "Item282_Control"
    Private WithEvents Item282 As GroupBox
    Friend Property Item282_Control As GroupBox
        Get
            Return Item282
        End Get
        Set(value As GroupBox)
            Item282 = value
        End Set
    End Property
#End Region

#Region "Item283_Control"
    Private WithEvents Item283 As GroupBox
    Friend Property Item283_Control As GroupBox
        Get
            Return Item283
        End Get
        Set(value As GroupBox)
            Item283 = value
        End Set
    End Property
#End Region

#Region "Item284_Control"
    Private WithEvents Item284 As GroupBox
    Friend Property Item284_Control As GroupBox
        Get
            Return Item284
        End Get
        Set(value As GroupBox)
            Item284 = value
        End Set
    End Property
#End Region

#Region "Item285_Control"
    Private WithEvents Item285 As TabControl
    Friend Property Item285_Control As TabControl
        Get
            Return Item285
        End Get
        Set(value As TabControl)
            Item285 = value
        End Set
    End Property
#End Region

#Region "Item286_Control"
    Private WithEvents Item286 As TabControl
    Friend Property Item286_Control As TabControl
        Get
            Return Item286
        End Get
        Set(value As TabControl)
            Item286 = value
        End Set
    End Property
#End Region

#Region "Item287_Control"
    Private WithEvents Item287 As CheckBox
    Friend Property Item287_Control As CheckBox
        Get
            Return Item287
        End Get
        Set(value As CheckBox)
            Item287 = value
        End Set
    End Property
#End Region

#Region "Item288_Control"
    ''' <summary>
    ''' TextBox Text is per instance; a caller that replaces Item288 and needs to keep the typed
    ''' text must read Item288_Control.Text before assigning.
    ''' </summary>
    Private WithEvents Item288 As TextBox
    Friend Property Item288_Control As TextBox
        Get
            Return Item288
        End Get
        Set(value As TextBox)
            Item288 = value
        End Set
    End Property
#End Region

#Region "Item289_Control"
    Private WithEvents Item289 As RadioButton
    Friend Property Item289_Control As RadioButton
        Get
            Return Item289
        End Get
        Set(value As RadioButton)
            Item289 = value
        End Set
    End Property
#End Region

#Region "Item290_Control"
    Private WithEvents Item290 As Label
    Friend Property Item290_Control As Label
        Get
            Return Item290
        End Get
        Set(value As Label)
            Item290 = value
        End Set
    End Property
#End Region

#Region "Item291_Control"
    ''' <summary>
    ''' TreeView nodes and the selected node belong to the instance, so SelectedNode read through
    ''' this property can be Nothing right after a new TreeView is assigned.
    ''' </summary>
    Private WithEvents Item291 As TreeView
    Friend Property Item291_Control As TreeView
        Get
            Return Item291
        End Get
        Set(value As TreeView)
            Item291 = value
        End Set
    End Property
#End Region

#Region "Item292_Control"
    Private WithEvents Item292 As TabControl
    Friend Property Item292_Control As TabControl
        Get
            Return Item292
        End Get
        Set(value As TabControl)
            Item292 = value
        End Set
    End Property
#End Region

#Region "Item293_Control"
    ''' <summary>
    ''' Same Decimal range rule as Item256: values outside Minimum to Maximum throw, so 0.5 is
    ''' stored as given only if the control's DecimalPlaces and range allow it.
    ''' </summary>
    Private WithEvents Item293 As NumericUpDown
    Friend Property Item293_Control As NumericUpDown
        Get
            Return Item293
        End Get
        Set(value As NumericUpDown)
            Item293 = value
        End Set
    End Property
#End Region

#Region "Item294_Control"
    Private WithEvents Item294 As MonthCalendar
    Friend Property Item294_Control As MonthCalendar
        Get
            Return Item294
        End Get
        Set(value As MonthCalendar)
            Item294 = value
        End Set
    End Property
#End Region

#Region "Item295_Control"
    Private WithEvents Item295 As ProgressBar
    Friend Property Item295_Control As ProgressBar
        Get
            Return Item295
        End Get
        Set(value As ProgressBar)
            Item295 = value
        End Set
    End Property
#End Region

#Region "Item296_Control"
    Private WithEvents Item296 As Label
    Friend Property Item296_Control As Label
        Get
            Return Item296
        End Get
        Set(value As Label)
            Item296 = value
        End Set
    End Property
#End Region

#Region "Item297_Control"
    Private WithEvents Item297 As ProgressBar
    Friend Property Item297_Control As ProgressBar
        Get
            Return Item297
        End Get
        Set(value As ProgressBar)
            Item297 = value
        End Set
    End Property
#End Region

#Region "Item298_Control"
    ''' <summary>
    ''' ListBox.SelectedIndex is -1 when nothing is selected, which is the state of any newly
    ''' assigned instance.
    ''' </summary>
    Private WithEvents Item298 As ListBox
    Friend Property Item298_Control As ListBox
        Get
            Return Item298
        End Get
        Set(value As ListBox)
            Item298 = value
        End Set
    End Property
#End Region

#Region "Item299_Control"
    ''' <summary>
    ''' CheckBox.Checked and CheckState are per instance, so state read through the old reference is
    ''' not carried over by the setter.
    ''' </summary>
    Private WithEvents Item299 As CheckBox
    Friend Property Item299_Control As CheckBox
        Get
            Return Item299
        End Get
        Set(value As CheckBox)
            Item299 = value
        End Set
    End Property
#End Region

#Region "Item300_Control"
    Private WithEvents Item300 As ComboBox
    Friend Property Item300_Control As ComboBox
        Get
            Return Item300
        End Get
        Set(value As ComboBox)
            Item300 = value
        End Set
    End Property
#End Region

#Region "Item301_Control"
    Private WithEvents Item301 As RadioButton
    Friend Property Item301_Control As RadioButton
        Get
            Return Item301
        End Get
        Set(value As RadioButton)
            Item301 = value
        End Set
    End Property
#End Region

#Region "Item302_Control"
    Private WithEvents Item302 As GroupBox
    Friend Property Item302_Control As GroupBox
        Get
            Return Item302
        End Get
        Set(value As GroupBox)
            Item302 = value
        End Set
    End Property
#End Region

#Region "Item303_Control"
    Private WithEvents Item303 As ListView
    Friend Property Item303_Control As ListView
        Get
            Return Item303
        End Get
        Set(value As ListView)
            Item303 = value
        End Set
    End Property
#End Region

#Region "Item304_Control"
    Private WithEvents Item304 As Label
    Friend Property Item304_Control As Label
        Get
            Return Item304
        End Get
        Set(value As Label)
            Item304 = value
        End Set
    End Property
#End Region

#Region "Item305_Control"
    Private WithEvents Item305 As TabControl
    Friend Property Item305_Control As TabControl
        Get
            Return Item305
        End Get
        Set(value As TabControl)
            Item305 = value
        End Set
    End Property
#End Region

#Region "Item306_Control"
    ''' <summary>
    ''' Same range rule as the other ProgressBar fields; each ProgressBar field is separate, so
    ''' setting one bar's Maximum does not affect the others.
    ''' </summary>
    Private WithEvents Item306 As ProgressBar
    Friend Property Item306_Control As ProgressBar
        Get
            Return Item306
        End Get
        Set(value As ProgressBar)
            Item306 = value
        End Set
    End Property
#End Region

#Region "Item307_Control"
    Private WithEvents Item307 As GroupBox
    Friend Property Item307_Control As GroupBox
        Get
            Return Item307
        End Get
        Set(value As GroupBox)
            Item307 = value
        End Set
    End Property
#End Region

#Region "Item308_Control"
    Private WithEvents Item308 As TextBox
    Friend Property Item308_Control As TextBox
        Get
            Return Item308
        End Get
        Set(value As TextBox)
            Item308 = value
        End Set
    End Property
#End Region

#Region "Item309_Control"
    Private WithEvents Item309 As ComboBox
    Friend Property Item309_Control As ComboBox
        Get
            Return Item309
        End Get
        Set(value As ComboBox)
            Item309 = value
        End Set
    End Property
#End Region

#Region "Item310_Control"
    ''' <summary>
    ''' PictureBox.Image is not disposed when the field is replaced, so the old image stays
    ''' referenced by the old control until that control is disposed.
    ''' </summary>
    Private WithEvents Item310 As PictureBox
    Friend Property Item310_Control As PictureBox
        Get
            Return Item310
        End Get
        Set(value As PictureBox)
            Item310 = value
        End Set
    End Property
#End Region

#Region "Item311_Control"
    Private WithEvents Item311 As PictureBox
    Friend Property Item311_Control As PictureBox
        Get
            Return Item311
        End Get
        Set(value As PictureBox)
            Item311 = value
        End Set
    End Property
#End Region

#Region "Item312_Control"
    ''' <summary>
    ''' This is the last pair inside the options region, which closes right after it, so a pair
    ''' added below this one stays inside that region.
    ''' </summary>
    Private WithEvents Item312 As Label
    Friend Property Item312_Control As Label
        Get
            Return Item312
        End Get
        Set(value As Label)
            ' As with every setter here, assigning Nothing leaves Item312_Control returning
            ' Nothing, so callers must check it before touching Label members such as Text.
            Item312 = value
        End Set
    End Property
#End Region

#End Region

End Class
End Namespace
