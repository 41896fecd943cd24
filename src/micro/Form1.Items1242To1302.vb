Namespace micro
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring the field WithEvents means that each time a new control is assigned, any handler
    ''' bound with a Handles clause on this field is detached from the old control and attached to
    ''' the new one. Until the first assignment the field holds Nothing, and reading members through
    ''' it throws NullReferenceException.
    ''' </summary>
    Private WithEvents Item1242 As TextBox
    ''' <summary>
    ''' The Friend property gives code elsewhere in the assembly read and write access to the
    ''' private field. The same getter and setter shape repeats for every control below. Swapping
    ''' the reference here does not add the control to the form's Controls collection, does not
    ''' remove the old one, and does not dispose either of them.
    ''' </summary>
    Friend Property Item1242_Control As TextBox
        Get
            ' A control is a reference type, so the getter returns the live instance on the form.
            ' Changes a caller makes through it show on screen at once.
            Return Item1242
        End Get
        Set(value As TextBox)
            ' The value is stored through the WithEvents field, so this assignment is the step
            ' that moves Handles-bound handlers. Assigning Nothing leaves the old control without
            ' those handlers and makes the getter return Nothing.
            Item1242 = value
        End Set
    End Property

    ''' <summary>
    ''' A ListView in Details view shows item text under its Columns. Subitems beyond the defined
    ''' columns are not displayed.
    ''' </summary>
    Private WithEvents Item1243 As ListView
    Friend Property Item1243_Control As ListView
        Get
            Return Item1243
        End Get
        Set(value As ListView)
            Item1243 = value
        End Set
    End Property

    ''' <summary>
    ''' A ComboBox reports SelectedIndex as -1 when nothing is selected. Code that reads
    ''' SelectedItem must allow for Nothing.
    ''' </summary>
    Private WithEvents Item1244 As ComboBox
    Friend Property Item1244_Control As ComboBox
        Get
            Return Item1244
        End Get
        Set(value As ComboBox)
            Item1244 = value
        End Set
    End Property

    ''' <summary>
    ''' A LinkLabel only raises LinkClicked. Any navigation or action happens in the handler, not in
    ''' the control itself.
    ''' </summary>
    Private WithEvents Item1245 As LinkLabel
    Friend Property Item1245_Control As LinkLabel
        Get
            Return Item1245
        End Get
        Set(value As LinkLabel)
            Item1245 = value
        End Set
    End Property

    ''' <summary>
    ''' A GroupBox is a container. Disposing it also disposes the child controls it holds.
    ''' </summary>
    Private WithEvents Item1246 As GroupBox
    Friend Property Item1246_Control As GroupBox
        Get
            Return Item1246
        End Get
        Set(value As GroupBox)
            Item1246 = value
        End Set
    End Property

    Private WithEvents Item1247 As GroupBox
    Friend Property Item1247_Control As GroupBox
        Get
            Return Item1247
        End Get
        Set(value As GroupBox)
            Item1247 = value
        End Set
    End Property

    ''' <summary>
    ''' The Value of a NumericUpDown is a Decimal that must lie between Minimum and Maximum.
    ''' Assigning a value outside that range in code throws ArgumentOutOfRangeException rather than
    ''' clamping it.
    ''' </summary>
    Private WithEvents Item1248 As NumericUpDown
    Friend Property Item1248_Control As NumericUpDown
        Get
            Return Item1248
        End Get
        Set(value As NumericUpDown)
            Item1248 = value
        End Set
    End Property

    ''' <summary>
    ''' For a Button, Click is the usual event a Handles clause on this field binds. Reassigning the
    ''' field rebinds it, as described above.
    ''' </summary>
    Private WithEvents Item1249 As Button
    Friend Property Item1249_Control As Button
        Get
            Return Item1249
        End Get
        Set(value As Button)
            Item1249 = value
        End Set
    End Property

    Private WithEvents Item1250 As LinkLabel
    Friend Property Item1250_Control As LinkLabel
        Get
            Return Item1250
        End Get
        Set(value As LinkLabel)
            Item1250 = value
        End Set
    End Property

    Private WithEvents Item1251 As TextBox
    Friend Property Item1251_Control As TextBox
        Get
            Return Item1251
        End Get
        Set(value As TextBox)
            Item1251 = value
        End Set
    End Property

    ''' <summary>
    ''' A RichTextBox exposes both Text and Rtf. Writing Text replaces the content and drops
    ''' existing formatting.
    ''' </summary>
    Private WithEvents Item1252 As RichTextBox
    Friend Property Item1252_Control As RichTextBox
        Get
            Return Item1252
        End Get
        Set(value As RichTextBox)
            Item1252 = value
        End Set
    End Property

    ''' <summary>
    ''' A ListBox reports SelectedIndex -1 when empty or unselected. In multi-select modes,
    ''' SelectedIndices holds every chosen row.
    ''' </summary>
    Private WithEvents Item1253 As ListBox
    Friend Property Item1253_Control As ListBox
        Get
            Return Item1253
        End Get
        Set(value As ListBox)
            Item1253 = value
        End Set
    End Property

    Private WithEvents Item1254 As RichTextBox
    Friend Property Item1254_Control As RichTextBox
        Get
            Return Item1254
        End Get
        Set(value As RichTextBox)
            Item1254 = value
        End Set
    End Property

    ''' <summary>
    ''' A TabControl's SelectedIndex is -1 when it has no pages. Setting an index outside the
    ''' TabPages range throws.
    ''' </summary>
    Private WithEvents Item1255 As TabControl
    Friend Property Item1255_Control As TabControl
        Get
            Return Item1255
        End Get
        Set(value As TabControl)
            Item1255 = value
        End Set
    End Property

    ''' <summary>
    ''' A Panel positions its children relative to itself, so moving or hiding it carries every
    ''' child with it.
    ''' </summary>
    Private WithEvents Item1256 As Panel
    Friend Property Item1256_Control As Panel
        Get
            Return Item1256
        End Get
        Set(value As Panel)
            Item1256 = value
        End Set
    End Property

    ''' <summary>
    ''' Radio buttons with AutoCheck on are mutually exclusive only among siblings in the same
    ''' parent container. Moving one to another panel changes which group it belongs to.
    ''' </summary>
    Private WithEvents Item1257 As RadioButton
    Friend Property Item1257_Control As RadioButton
        Get
            Return Item1257
        End Get
        Set(value As RadioButton)
            Item1257 = value
        End Set
    End Property

    Private WithEvents Item1258 As RichTextBox
    Friend Property Item1258_Control As RichTextBox
        Get
            Return Item1258
        End Get
        Set(value As RichTextBox)
            Item1258 = value
        End Set
    End Property

    ''' <summary>
    ''' SelectedNode on a TreeView is Nothing until a node is chosen. Nodes holds only the top
    ''' level, with children reached through each node's own Nodes.
    ''' </summary>
    Private WithEvents Item1259 As TreeView
    Friend Property Item1259_Control As TreeView
        Get
            Return Item1259
        End Get
        Set(value As TreeView)
            Item1259 = value
        End Set
    End Property

    Private WithEvents Item1260 As TabControl
    Friend Property Item1260_Control As TabControl
        Get
            Return Item1260
        End Get
        Set(value As TabControl)
            Item1260 = value
        End Set
    End Property

    Private WithEvents Item1261 As LinkLabel
    Friend Property Item1261_Control As LinkLabel
        Get
            Return Item1261
        End Get
        Set(value As LinkLabel)
            Item1261 = value
        End Set
    End Property

    Private WithEvents Item1262 As ComboBox
    Friend Property Item1262_Control As ComboBox
        Get
            Return Item1262
        End Get
        Set(value As ComboBox)
            Item1262 = value
        End Set
    End Property

    Private WithEvents Item1263 As ListView
    Friend Property Item1263_Control As ListView
        Get
            Return Item1263
        End Get
        Set(value As ListView)
            Item1263 = value
        End Set
    End Property

    Private WithEvents Item1264 As Panel
    Friend Property Item1264_Control As Panel
        Get
            Return Item1264
        End Get
        Set(value As Panel)
            Item1264 = value
        End Set
    End Property

    Private WithEvents Item1265 As ListBox
    Friend Property Item1265_Control As ListBox
        Get
            Return Item1265
        End Get
        Set(value As ListBox)
            Item1265 = value
        End Set
    End Property

    Private WithEvents Item1266 As ListView
    Friend Property Item1266_Control As ListView
        Get
            Return Item1266
        End Get
        Set(value As ListView)
            Item1266 = value
        End Set
    End Property

    Private WithEvents Item1267 As ComboBox
    Friend Property Item1267_Control As ComboBox
        Get
            Return Item1267
        End Get
        Set(value As ComboBox)
            Item1267 = value
        End Set
    End Property

    Private WithEvents Item1268 As LinkLabel
    Friend Property Item1268_Control As LinkLabel
        Get
            Return Item1268
        End Get
        Set(value As LinkLabel)
            Item1268 = value
        End Set
    End Property

    Private WithEvents Item1269 As GroupBox
    Friend Property Item1269_Control As GroupBox
        Get
            Return Item1269
        End Get
        Set(value As GroupBox)
            Item1269 = value
        End Set
    End Property

    ''' <summary>
    ''' A CheckBox with ThreeState enabled can report CheckState.Indeterminate, while Checked is
    ''' True for both Checked and Indeterminate.
    ''' </summary>
    Private WithEvents Item1270 As CheckBox
    Friend Property Item1270_Control As CheckBox
        Get
            Return Item1270
        End Get
        Set(value As CheckBox)
            Item1270 = value
        End Set
    End Property

    Private WithEvents Item1271 As TreeView
    Friend Property Item1271_Control As TreeView
        Get
            Return Item1271
        End Get
        Set(value As TreeView)
            Item1271 = value
        End Set
    End Property

    Private WithEvents Item1272 As RichTextBox
    Friend Property Item1272_Control As RichTextBox
        Get
            Return Item1272
        End Get
        Set(value As RichTextBox)
            Item1272 = value
        End Set
    End Property

    ''' <summary>
    ''' A MonthCalendar keeps its selection in SelectionStart and SelectionEnd. The span between
    ''' them is limited by MaxSelectionCount, and dates outside MinDate to MaxDate are rejected with
    ''' an exception.
    ''' </summary>
    Private WithEvents Item1273 As MonthCalendar
    Friend Property Item1273_Control As MonthCalendar
        Get
            Return Item1273
        End Get
        Set(value As MonthCalendar)
            Item1273 = value
        End Set
    End Property

    Private WithEvents Item1274 As Panel
    Friend Property Item1274_Control As Panel
        Get
            Return Item1274
        End Get
        Set(value As Panel)
            Item1274 = value
        End Set
    End Property

    Private WithEvents Item1275 As Button
    Friend Property Item1275_Control As Button
        Get
            Return Item1275
        End Get
        Set(value As Button)
            Item1275 = value
        End Set
    End Property

    Private WithEvents Item1276 As MonthCalendar
    Friend Property Item1276_Control As MonthCalendar
        Get
            Return Item1276
        End Get
        Set(value As MonthCalendar)
            Item1276 = value
        End Set
    End Property

    Private WithEvents Item1277 As LinkLabel
    Friend Property Item1277_Control As LinkLabel
        Get
            Return Item1277
        End Get
        Set(value As LinkLabel)
            Item1277 = value
        End Set
    End Property

    Private WithEvents Item1278 As GroupBox
    Friend Property Item1278_Control As GroupBox
        Get
            Return Item1278
        End Get
        Set(value As GroupBox)
            Item1278 = value
        End Set
    End Property

    Private WithEvents Item1279 As LinkLabel
    Friend Property Item1279_Control As LinkLabel
        Get
            Return Item1279
        End Get
        Set(value As LinkLabel)
            Item1279 = value
        End Set
    End Property

    Private WithEvents Item1280 As GroupBox
    Friend Property Item1280_Control As GroupBox
        Get
            Return Item1280
        End Get
        Set(value As GroupBox)
            Item1280 = value
        End Set
    End Property

    Private WithEvents Item1281 As ListBox
    Friend Property Item1281_Control As ListBox
        Get
            Return Item1281
        End Get
        Set(value As ListBox)
            Item1281 = value
        End Set
    End Property

    Private WithEvents Item1282 As ComboBox
    Friend Property Item1282_Control As ComboBox
        Get
            Return Item1282
        End Get
        Set(value As ComboBox)
            Item1282 = value
        End Set
    End Property

    Private WithEvents Item1283 As TabControl
    Friend Property Item1283_Control As TabControl
        Get
            Return Item1283
        End Get
        Set(value As TabControl)
            Item1283 = value
        End Set
    End Property

    Private WithEvents Item1284 As ComboBox
    Friend Property Item1284_Control As ComboBox
        Get
            Return Item1284
        End Get
        Set(value As ComboBox)
            Item1284 = value
        End Set
    End Property

    ''' <summary>
    ''' What a MaskedTextBox returns from Text depends on TextMaskFormat. It may include prompt and
    ''' literal characters, so check MaskCompleted before trusting the input.
    ''' </summary>
    Private WithEvents Item1285 As MaskedTextBox
    Friend Property Item1285_Control As MaskedTextBox
        Get
            Return Item1285
        End Get
        Set(value As MaskedTextBox)
            Item1285 = value
        End Set
    End Property

    Private WithEvents Item1286 As MonthCalendar
    Friend Property Item1286_Control As MonthCalendar
        Get
            Return Item1286
        End Get
        Set(value As MonthCalendar)
            Item1286 = value
        End Set
    End Property

    Private WithEvents Item1287 As TabControl
    Friend Property Item1287_Control As TabControl
        Get
            Return Item1287
        End Get
        Set(value As TabControl)
            Item1287 = value
        End Set
    End Property

    Private WithEvents Item1288 As MaskedTextBox
    Friend Property Item1288_Control As MaskedTextBox
        Get
            Return Item1288
        End Get
        Set(value As MaskedTextBox)
            Item1288 = value
        End Set
    End Property

    Private WithEvents Item1289 As LinkLabel
    Friend Property Item1289_Control As LinkLabel
        Get
            Return Item1289
        End Get
        Set(value As LinkLabel)
            Item1289 = value
        End Set
    End Property

    Private WithEvents Item1290 As ComboBox
    Friend Property Item1290_Control As ComboBox
        Get
            Return Item1290
        End Get
        Set(value As ComboBox)
            Item1290 = value
        End Set
    End Property

    Private WithEvents Item1291 As TabControl
    Friend Property Item1291_Control As TabControl
        Get
            Return Item1291
        End Get
        Set(value As TabControl)
            Item1291 = value
        End Set
    End Property

    ''' <summary>
    ''' This is another NumericUpDown, bound by the same Minimum to Maximum rule as the one above. A
    ''' handler on ValueChanged fires for changes made in code as well as by the user.
    ''' </summary>
    Private WithEvents Item1292 As NumericUpDown
    Friend Property Item1292_Control As NumericUpDown
        Get
            Return Item1292
        End Get
        Set(value As NumericUpDown)
            Item1292 = value
        End Set
    End Property

    ''' <summary>
    ''' A ProgressBar's Value must stay within Minimum and Maximum. Assigning outside that range
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Private WithEvents Item1293 As ProgressBar
    Friend Property Item1293_Control As ProgressBar
        Get
            Return Item1293
        End Get
        Set(value As ProgressBar)
            Item1293 = value
        End Set
    End Property

    Private WithEvents Item1294 As LinkLabel
    Friend Property Item1294_Control As LinkLabel
        Get
            Return Item1294
        End Get
        Set(value As LinkLabel)
            Item1294 = value
        End Set
    End Property

    Private WithEvents Item1295 As ListBox
    Friend Property Item1295_Control As ListBox
        Get
            Return Item1295
        End Get
        Set(value As ListBox)
            Item1295 = value
        End Set
    End Property

    Private WithEvents Item1296 As RadioButton
    Friend Property Item1296_Control As RadioButton
        Get
            Return Item1296
        End Get
        Set(value As RadioButton)
            Item1296 = value
        End Set
    End Property

    ''' <summary>
    ''' A PictureBox shows whatever Image is assigned. How that image is drawn and scaled is
    ''' governed by SizeMode.
    ''' </summary>
    Private WithEvents Item1297 As PictureBox
    Friend Property Item1297_Control As PictureBox
        Get
            Return Item1297
        End Get
        Set(value As PictureBox)
            Item1297 = value
        End Set
    End Property

    Private WithEvents Item1298 As TreeView
    Friend Property Item1298_Control As TreeView
        Get
            Return Item1298
        End Get
        Set(value As TreeView)
            Item1298 = value
        End Set
    End Property

    Private WithEvents Item1299 As RadioButton
    Friend Property Item1299_Control As RadioButton
        Get
            Return Item1299
        End Get
        Set(value As RadioButton)
            Item1299 = value
        End Set
    End Property

    Private WithEvents Item1300 As TextBox
    Friend Property Item1300_Control As TextBox
        Get
            Return Item1300
        End Get
        Set(value As TextBox)
            Item1300 = value
        End Set
    End Property

    ''' <summary>
    ''' This ListBox follows the same SelectedIndex rule as the earlier ones, so code reading it
    ''' should handle -1.
    ''' </summary>
    Private WithEvents Item1301 As ListBox
    Friend Property Item1301_Control As ListBox
        Get
            Return Item1301
        End Get
        Set(value As ListBox)
            Item1301 = value
        End Set
    End Property

    ''' <summary>
    ''' The field is Private and WithEvents, so code in Form1 can bind ValueChanged or other events
    ''' with Handles. Those handlers follow whatever instance is later stored here.
    ''' </summary>
    Private WithEvents Item1302 As NumericUpDown
End Class
End Namespace
