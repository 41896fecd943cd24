' Holds sixty Windows Forms control references for Form1, each in a private WithEvents field, and
' gives other code in the assembly access to them through Friend properties named with a
' "_Control" suffix. Each getter returns the field as it stands, and each setter only stores the
' new reference into the field. Because the fields are WithEvents, each assignment through a
' setter moves any Handles-clause event wiring from the old control to the new one. The properties
' add no checks and no layout logic, so a control's creation, parenting and disposal happen
' wherever its field is assigned.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Media

Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item1302_Control wraps Item1302 like the other properties do, so Item1302 has to be a field
    ''' of Form1 whose type can be assigned to and from NumericUpDown. The getter returns whatever
    ''' the field holds, and that is Nothing until something assigns it.
    ''' </summary>
    Friend Property Item1302_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1302
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            ' Assigning here has the same effect as assigning the field directly. Nothing else is
            ' updated: the control's parent, its position in a Controls collection and its
            ' disposal are left to the caller.
            Item1302 = value
        End Set
    End Property
    ''' <summary>
    ''' Because the field is WithEvents, assigning to it detaches every Handles-clause handler from
    ''' the old control before attaching them to the new one. Assigning the same instance again
    ''' detaches and reattaches, so each handler is still attached once. Assigning Nothing leaves
    ''' the handlers detached.
    ''' </summary>
    Private WithEvents Item1303 As System.Windows.Forms.Button

    ''' <summary>
    ''' Friend scope lets any code in the same assembly read or replace the button while the field
    ''' stays Private. The setter's parameter type means only a Button or Nothing can be stored.
    ''' </summary>
    Friend Property Item1303_Control As System.Windows.Forms.Button
        Get
            ' Controls are reference types, so callers get the live button and not a copy.
            ' Changing Text, Enabled or similar properties through this reference changes what the
            ' form shows.
            Return Item1303
        End Get
        Set(value As System.Windows.Forms.Button)
            ' Replacing the button does not remove the old one from its container, so it can stay
            ' visible on the form while its Handles-clause handlers are now attached to the new
            ' instance.
            Item1303 = value
        End Set
    End Property
    ''' <summary>
    ''' Every property in the class is an instance member, so each Form1 object has its own set of
    ''' these sixty controls and assigning on one form does not affect another.
    ''' </summary>
    Private WithEvents Item1304 As System.Windows.Forms.NumericUpDown

    Friend Property Item1304_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1304
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item1304 = value
        End Set
    End Property
    Private WithEvents Item1305 As System.Windows.Forms.LinkLabel

    Friend Property Item1305_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item1305
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item1305 = value
        End Set
    End Property
    ''' <summary>
    ''' The field and property names follow one numeric sequence, and the field comes first in each
    ''' pair. Declaring a number twice would not compile, because both the field and the property
    ''' names must be unique within Form1.
    ''' </summary>
    Private WithEvents Item1306 As System.Windows.Forms.ListBox

    Friend Property Item1306_Control As System.Windows.Forms.ListBox
        Get
            Return Item1306
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item1306 = value
        End Set
    End Property
    Private WithEvents Item1307 As System.Windows.Forms.TreeView

    Friend Property Item1307_Control As System.Windows.Forms.TreeView
        Get
            Return Item1307
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item1307 = value
        End Set
    End Property
    Private WithEvents Item1308 As System.Windows.Forms.PictureBox

    Friend Property Item1308_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1308
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1308 = value
        End Set
    End Property
    Private WithEvents Item1309 As System.Windows.Forms.CheckBox

    Friend Property Item1309_Control As System.Windows.Forms.CheckBox
        Get
            Return Item1309
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            ' Setting Nothing through a setter like this one also detaches the checkbox's
            ' Handles-clause handlers, and later reads return Nothing. Code that reads these
            ' properties after a reset should check for Nothing before using the control.
            Item1309 = value
        End Set
    End Property
    Private WithEvents Item1310 As System.Windows.Forms.ListBox

    Friend Property Item1310_Control As System.Windows.Forms.ListBox
        Get
            Return Item1310
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item1310 = value
        End Set
    End Property
    Private WithEvents Item1311 As System.Windows.Forms.ComboBox

    Friend Property Item1311_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1311
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1311 = value
        End Set
    End Property
    Private WithEvents Item1312 As System.Windows.Forms.ProgressBar

    Friend Property Item1312_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1312
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item1312 = value
        End Set
    End Property
    Private WithEvents Item1313 As System.Windows.Forms.ComboBox

    Friend Property Item1313_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1313
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1313 = value
        End Set
    End Property
    Private WithEvents Item1314 As System.Windows.Forms.ListView

    Friend Property Item1314_Control As System.Windows.Forms.ListView
        Get
            ' The getter adds no thread marshalling. The usual Windows Forms rule still applies:
            ' the returned list view should only be read or changed on the thread that created it,
            ' for example through Invoke from a worker thread.
            Return Item1314
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item1314 = value
        End Set
    End Property
    Private WithEvents Item1315 As System.Windows.Forms.ListBox

    Friend Property Item1315_Control As System.Windows.Forms.ListBox
        Get
            Return Item1315
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item1315 = value
        End Set
    End Property
    Private WithEvents Item1316 As System.Windows.Forms.TextBox

    Friend Property Item1316_Control As System.Windows.Forms.TextBox
        Get
            Return Item1316
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1316 = value
        End Set
    End Property
    Private WithEvents Item1317 As System.Windows.Forms.Panel

    Friend Property Item1317_Control As System.Windows.Forms.Panel
        Get
            Return Item1317
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item1317 = value
        End Set
    End Property
    Private WithEvents Item1318 As System.Windows.Forms.MonthCalendar

    Friend Property Item1318_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item1318
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            ' The stored calendar is used as given. Its date range, selection and other settings
            ' are not copied from the old instance, so a replacement has to be configured by the
            ' caller before or after it is assigned.
            Item1318 = value
        End Set
    End Property
    Private WithEvents Item1319 As System.Windows.Forms.ComboBox

    Friend Property Item1319_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1319
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1319 = value
        End Set
    End Property
    Private WithEvents Item1320 As System.Windows.Forms.ComboBox

    Friend Property Item1320_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1320
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1320 = value
        End Set
    End Property
    Private WithEvents Item1321 As System.Windows.Forms.PictureBox

    Friend Property Item1321_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1321
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1321 = value
        End Set
    End Property
    Private WithEvents Item1322 As System.Windows.Forms.ListBox

    Friend Property Item1322_Control As System.Windows.Forms.ListBox
        Get
            Return Item1322
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item1322 = value
        End Set
    End Property
    Private WithEvents Item1323 As System.Windows.Forms.NumericUpDown

    Friend Property Item1323_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1323
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            ' A NumericUpDown replaced here starts with its own Minimum, Maximum and Value. Any
            ' code that reads Value through this property afterwards sees the new control's
            ' numbers, not the old control's.
            Item1323 = value
        End Set
    End Property
    Private WithEvents Item1324 As System.Windows.Forms.ListBox

    Friend Property Item1324_Control As System.Windows.Forms.ListBox
        Get
            Return Item1324
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item1324 = value
        End Set
    End Property
    Private WithEvents Item1325 As System.Windows.Forms.ComboBox

    Friend Property Item1325_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1325
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1325 = value
        End Set
    End Property
    Private WithEvents Item1326 As System.Windows.Forms.RadioButton

    Friend Property Item1326_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1326
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            ' Radio buttons are grouped by the container they are placed in, and this setter does
            ' not place the control anywhere. A replacement therefore joins a group only once the
            ' caller adds it to a container's Controls.
            Item1326 = value
        End Set
    End Property
    Private WithEvents Item1327 As System.Windows.Forms.RadioButton

    Friend Property Item1327_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1327
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1327 = value
        End Set
    End Property
    Private WithEvents Item1328 As System.Windows.Forms.ComboBox

    Friend Property Item1328_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1328
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1328 = value
        End Set
    End Property
    Private WithEvents Item1329 As System.Windows.Forms.Button

    Friend Property Item1329_Control As System.Windows.Forms.Button
        Get
            Return Item1329
        End Get
        Set(value As System.Windows.Forms.Button)
            Item1329 = value
        End Set
    End Property
    Private WithEvents Item1330 As System.Windows.Forms.Label

    Friend Property Item1330_Control As System.Windows.Forms.Label
        Get
            Return Item1330
        End Get
        Set(value As System.Windows.Forms.Label)
            Item1330 = value
        End Set
    End Property
    Private WithEvents Item1331 As System.Windows.Forms.RadioButton

    Friend Property Item1331_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1331
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1331 = value
        End Set
    End Property
    Private WithEvents Item1332 As System.Windows.Forms.Panel

    Friend Property Item1332_Control As System.Windows.Forms.Panel
        Get
            Return Item1332
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item1332 = value
        End Set
    End Property
    Private WithEvents Item1333 As System.Windows.Forms.LinkLabel

    Friend Property Item1333_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item1333
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item1333 = value
        End Set
    End Property
    Private WithEvents Item1334 As System.Windows.Forms.RadioButton

    Friend Property Item1334_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1334
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1334 = value
        End Set
    End Property
    Private WithEvents Item1335 As System.Windows.Forms.PictureBox

    Friend Property Item1335_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1335
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1335 = value
        End Set
    End Property
    Private WithEvents Item1336 As System.Windows.Forms.TabControl

    Friend Property Item1336_Control As System.Windows.Forms.TabControl
        Get
            Return Item1336
        End Get
        Set(value As System.Windows.Forms.TabControl)
            ' Tab pages belong to the TabControl instance, so swapping the control here swaps
            ' every page and its selected index together. Code holding references to the old pages
            ' still points at controls inside the old TabControl.
            Item1336 = value
        End Set
    End Property
    Private WithEvents Item1337 As System.Windows.Forms.Button

    Friend Property Item1337_Control As System.Windows.Forms.Button
        Get
            Return Item1337
        End Get
        Set(value As System.Windows.Forms.Button)
            Item1337 = value
        End Set
    End Property
    Private WithEvents Item1338 As System.Windows.Forms.RichTextBox

    Friend Property Item1338_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item1338
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item1338 = value
        End Set
    End Property
    Private WithEvents Item1339 As System.Windows.Forms.Panel

    Friend Property Item1339_Control As System.Windows.Forms.Panel
        Get
            Return Item1339
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item1339 = value
        End Set
    End Property
    Private WithEvents Item1340 As System.Windows.Forms.PictureBox

    Friend Property Item1340_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1340
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1340 = value
        End Set
    End Property
    Private WithEvents Item1341 As System.Windows.Forms.TextBox

    Friend Property Item1341_Control As System.Windows.Forms.TextBox
        Get
            Return Item1341
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1341 = value
        End Set
    End Property
    Private WithEvents Item1342 As System.Windows.Forms.MonthCalendar

    Friend Property Item1342_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item1342
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            ' Like every setter in the class, this one leaves the old control alive. Disposing the
            ' previous calendar, if that is wanted, is up to the code doing the assignment.
            Item1342 = value
        End Set
    End Property
    Private WithEvents Item1343 As System.Windows.Forms.TabControl

    Friend Property Item1343_Control As System.Windows.Forms.TabControl
        Get
            Return Item1343
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1343 = value
        End Set
    End Property
    Private WithEvents Item1344 As System.Windows.Forms.TabControl

    Friend Property Item1344_Control As System.Windows.Forms.TabControl
        Get
            Return Item1344
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1344 = value
        End Set
    End Property
    Private WithEvents Item1345 As System.Windows.Forms.GroupBox

    Friend Property Item1345_Control As System.Windows.Forms.GroupBox
        Get
            Return Item1345
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item1345 = value
        End Set
    End Property
    Private WithEvents Item1346 As System.Windows.Forms.TabControl

    Friend Property Item1346_Control As System.Windows.Forms.TabControl
        Get
            Return Item1346
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1346 = value
        End Set
    End Property
    Private WithEvents Item1347 As System.Windows.Forms.ProgressBar

    Friend Property Item1347_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1347
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            ' A progress bar assigned here keeps its own Minimum, Maximum and Value. Code that
            ' updates progress through this property after a swap writes to the new bar, and the
            ' old bar keeps its last value.
            Item1347 = value
        End Set
    End Property
    Private WithEvents Item1348 As System.Windows.Forms.MonthCalendar

    Friend Property Item1348_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item1348
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item1348 = value
        End Set
    End Property
    Private WithEvents Item1349 As System.Windows.Forms.Button

    Friend Property Item1349_Control As System.Windows.Forms.Button
        Get
            Return Item1349
        End Get
        Set(value As System.Windows.Forms.Button)
            Item1349 = value
        End Set
    End Property
    Private WithEvents Item1350 As System.Windows.Forms.RadioButton

    Friend Property Item1350_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1350
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1350 = value
        End Set
    End Property
    Private WithEvents Item1351 As System.Windows.Forms.LinkLabel

    Friend Property Item1351_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item1351
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item1351 = value
        End Set
    End Property
    Private WithEvents Item1352 As System.Windows.Forms.GroupBox

    Friend Property Item1352_Control As System.Windows.Forms.GroupBox
        Get
            Return Item1352
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item1352 = value
        End Set
    End Property
    Private WithEvents Item1353 As System.Windows.Forms.TabControl

    Friend Property Item1353_Control As System.Windows.Forms.TabControl
        Get
            Return Item1353
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1353 = value
        End Set
    End Property
    Private WithEvents Item1354 As System.Windows.Forms.ProgressBar

    Friend Property Item1354_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1354
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            ' Reading the property twice returns the same reference unless a setter ran in
            ' between. Caching the result in a local is therefore only as current as the last
            ' assignment.
            Item1354 = value
        End Set
    End Property
    Private WithEvents Item1355 As System.Windows.Forms.CheckBox

    Friend Property Item1355_Control As System.Windows.Forms.CheckBox
        Get
            Return Item1355
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item1355 = value
        End Set
    End Property
    Private WithEvents Item1356 As System.Windows.Forms.GroupBox

    Friend Property Item1356_Control As System.Windows.Forms.GroupBox
        Get
            Return Item1356
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item1356 = value
        End Set
    End Property
    Private WithEvents Item1357 As System.Windows.Forms.ProgressBar

    Friend Property Item1357_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1357
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item1357 = value
        End Set
    End Property
    Private WithEvents Item1358 As System.Windows.Forms.NumericUpDown

    Friend Property Item1358_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1358
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            ' The field is written without any lock. If two callers assign at the same time, the
            ' last write wins and the handlers follow whichever instance ended up in the field.
            Item1358 = value
        End Set
    End Property
    Private WithEvents Item1359 As System.Windows.Forms.PictureBox

    Friend Property Item1359_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1359
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1359 = value
        End Set
    End Property
    Private WithEvents Item1360 As System.Windows.Forms.RichTextBox

    Friend Property Item1360_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item1360
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item1360 = value
        End Set
    End Property
    Private WithEvents Item1361 As System.Windows.Forms.LinkLabel

    Friend Property Item1361_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item1361
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            ' A link label stored here brings its own Links collection, so link areas and their
            ' LinkData set on the previous instance are not carried over to the new one.
            Item1361 = value
        End Set
    End Property
    Private WithEvents Item1362 As System.Windows.Forms.ListView

    Friend Property Item1362_Control As System.Windows.Forms.ListView
        Get
            Return Item1362
        End Get
        Set(value As System.Windows.Forms.ListView)
            ' The final pair follows the same pattern as all the others: the control is stored
            ' exactly as passed, Handles-clause handlers move with the assignment, and the caller
            ' is responsible for parenting and disposal.
            Item1362 = value
        End Set
    End Property
End Class
End Namespace
