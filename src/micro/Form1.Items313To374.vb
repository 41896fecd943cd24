Imports Microsoft.VisualBasic.ApplicationServices
Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Declared WithEvents, so any handler bound to this field with a Handles clause follows
    ''' whatever object the field holds. Each assignment detaches such handlers from the previous
    ''' control and attaches them to the new one.
    ''' </summary>
    Private WithEvents Item313 As TreeView
    ''' <summary>
    ''' Each ItemNNN_Control property below follows the same pattern: a Friend accessor, visible
    ''' only inside this assembly, over a Private WithEvents field. Callers elsewhere in the
    ''' application reach the control only through it. Until the field is assigned, the getter
    ''' returns Nothing.
    ''' </summary>
    Friend Property Item313_Control As TreeView
        Get
            ' The getter returns the live reference held in the field rather than a copy, so
            ' anything done through it, such as adding nodes or changing the selection, acts on
            ' the same TreeView the form shows once that instance has been placed on it.
            Return Item313
        End Get
        Set(value As TreeView)
            ' The setter only swaps the reference. It does not add the new control to the form's
            ' Controls collection or to any container, and it does not remove, hide or dispose the
            ' old one. A replaced control therefore stays where it was with its previous state,
            ' and the new one is not shown until a caller places it.
            Item313 = value
        End Set
    End Property
    Private WithEvents Item314 As Panel
    Friend Property Item314_Control As Panel
        Get
            ' Reading the property gives the reference held at that moment. A caller that stores
            ' the result keeps the old Panel after a later set, because nothing notifies holders
            ' of a previous value.
            Return Item314
        End Get
        Set(value As Panel)
            ' Replacing a container this way moves none of its children. They stay inside the old
            ' Panel, and the new one starts with whatever children it already has.
            Item314 = value
        End Set
    End Property
    ''' <summary>
    ''' Any handler bound to this field with Handles, such as one for Click, runs only for the
    ''' Button currently assigned here. Clicking a different Button that was never assigned to this
    ''' field does not reach it.
    ''' </summary>
    Private WithEvents Item315 As Button
    Friend Property Item315_Control As Button
        Get
            ' The getter makes no thread check and does no Invoke. As WinForms requires, a caller
            ' on a thread other than the one that created the Button must marshal its calls
            ' through the control itself.
            Return Item315
        End Get
        Set(value As Button)
            Item315 = value
        End Set
    End Property
    ''' <summary>
    ''' Item316, Item322, Item339 and Item345 are four separate ListBox fields. Handlers bound to
    ''' one of them do not fire for events of another unless the same instance is assigned to more
    ''' than one.
    ''' </summary>
    Private WithEvents Item316 As ListBox
    Friend Property Item316_Control As ListBox
        Get
            Return Item316
        End Get
        Set(value As ListBox)
            ' Items and SelectedIndex belong to each ListBox instance. Right after a swap the
            ' property reports the new box's list, and a fresh ListBox with no selection reads
            ' SelectedIndex as -1.
            Item316 = value
        End Set
    End Property
    ''' <summary>
    ''' The Mask is set per MaskedTextBox instance, and this setter copies none of it. A replacement
    ''' keeps whatever Mask it already has, so the input rules in force can change with the swap.
    ''' </summary>
    Private WithEvents Item317 As MaskedTextBox
    Friend Property Item317_Control As MaskedTextBox
        Get
            Return Item317
        End Get
        Set(value As MaskedTextBox)
            Item317 = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing stops the same control instance from being assigned through two of these accessors.
    ''' Handlers bound with Handles on both fields would then both run for a single event.
    ''' </summary>
    Private WithEvents Item318 As TextBox
    Friend Property Item318_Control As TextBox
        Get
            Return Item318
        End Get
        Set(value As TextBox)
            ' Text typed into the old TextBox is not copied across. The getter reports the new
            ' box's Text at once, which for a fresh TextBox holds no characters.
            Item318 = value
        End Set
    End Property
    ''' <summary>
    ''' Item317 and Item319 are separate MaskedTextBox fields, so setting one leaves the other, with
    ''' its Mask and text, untouched.
    ''' </summary>
    Private WithEvents Item319 As MaskedTextBox
    Friend Property Item319_Control As MaskedTextBox
        Get
            Return Item319
        End Get
        Set(value As MaskedTextBox)
            Item319 = value
        End Set
    End Property
    ''' <summary>
    ''' RadioButtons with AutoCheck are made mutually exclusive by their parent container. A
    ''' replacement assigned here only joins that group once a caller adds it to the same parent.
    ''' </summary>
    Private WithEvents Item320 As RadioButton
    Friend Property Item320_Control As RadioButton
        Get
            ' Because the field can hold Nothing, callers that dereference the result without a
            ' check get a NullReferenceException whenever no RadioButton is assigned.
            Return Item320
        End Get
        Set(value As RadioButton)
            ' Assigning Nothing is accepted. Later reads then return Nothing, and handlers bound
            ' through Handles stay detached until another control is assigned.
            Item320 = value
        End Set
    End Property
    ''' <summary>
    ''' The Image shown by a PictureBox belongs to the instance. The setter neither moves that Image
    ''' to the replacement nor disposes it, so the new box displays its own Image, if it has one.
    ''' </summary>
    Private WithEvents Item321 As PictureBox
    Friend Property Item321_Control As PictureBox
        Get
            Return Item321
        End Get
        Set(value As PictureBox)
            Item321 = value
        End Set
    End Property
    Private WithEvents Item322 As ListBox
    Friend Property Item322_Control As ListBox
        Get
            Return Item322
        End Get
        Set(value As ListBox)
            Item322 = value
        End Set
    End Property
    Private WithEvents Item323 As Label
    Friend Property Item323_Control As Label
        Get
            Return Item323
        End Get
        Set(value As Label)
            Item323 = value
        End Set
    End Property
    ''' <summary>
    ''' As with the panels, this setter leaves all child controls inside the old GroupBox instance.
    ''' </summary>
    Private WithEvents Item324 As GroupBox
    Friend Property Item324_Control As GroupBox
        Get
            Return Item324
        End Get
        Set(value As GroupBox)
            Item324 = value
        End Set
    End Property
    ''' <summary>
    ''' Checked and CheckState live in each CheckBox. Reading Item325_Control.Checked right after a
    ''' swap reflects the new box, which is False for a fresh CheckBox, not the state the user left
    ''' on the old one.
    ''' </summary>
    Private WithEvents Item325 As CheckBox
    Friend Property Item325_Control As CheckBox
        Get
            Return Item325
        End Get
        Set(value As CheckBox)
            Item325 = value
        End Set
    End Property
    ''' <summary>
    ''' Item323, Item326, Item327, Item353 and Item359 hold separate Labels, so setting Text through
    ''' one accessor changes only the instance held by that field.
    ''' </summary>
    Private WithEvents Item326 As Label
    Friend Property Item326_Control As Label
        Get
            Return Item326
        End Get
        Set(value As Label)
            Item326 = value
        End Set
    End Property
    Private WithEvents Item327 As Label
    Friend Property Item327_Control As Label
        Get
            Return Item327
        End Get
        Set(value As Label)
            Item327 = value
        End Set
    End Property
    Private WithEvents Item328 As GroupBox
    Friend Property Item328_Control As GroupBox
        Get
            Return Item328
        End Get
        Set(value As GroupBox)
            Item328 = value
        End Set
    End Property
    Private WithEvents Item329 As TextBox
    Friend Property Item329_Control As TextBox
        Get
            Return Item329
        End Get
        Set(value As TextBox)
            Item329 = value
        End Set
    End Property
    ''' <summary>
    ''' A LinkLabel's Links collection and LinkVisited flag belong to the instance. A replacement
    ''' starts with its own link areas, and any LinkClicked handler bound with Handles then receives
    ''' links from the new control only.
    ''' </summary>
    Private WithEvents Item330 As LinkLabel
    Friend Property Item330_Control As LinkLabel
        Get
            Return Item330
        End Get
        Set(value As LinkLabel)
            Item330 = value
        End Set
    End Property
    Private WithEvents Item331 As GroupBox
    Friend Property Item331_Control As GroupBox
        Get
            Return Item331
        End Get
        Set(value As GroupBox)
            Item331 = value
        End Set
    End Property
    Private WithEvents Item332 As TextBox
    Friend Property Item332_Control As TextBox
        Get
            Return Item332
        End Get
        Set(value As TextBox)
            Item332 = value
        End Set
    End Property
    ''' <summary>
    ''' Nodes and SelectedNode stay with the old TreeView. A TreeNode can belong to only one tree at
    ''' a time, so moving nodes to a replacement needs them removed from the old tree first, or
    ''' adding them raises an exception.
    ''' </summary>
    Private WithEvents Item333 As TreeView
    Friend Property Item333_Control As TreeView
        Get
            Return Item333
        End Get
        Set(value As TreeView)
            Item333 = value
        End Set
    End Property
    ''' <summary>
    ''' Items, DataSource and SelectedIndex are kept by each ComboBox. A replacement with no
    ''' selection reads SelectedIndex as -1 and Text from its own edit box, whatever was picked in
    ''' the old one.
    ''' </summary>
    Private WithEvents Item334 As ComboBox
    Friend Property Item334_Control As ComboBox
        Get
            Return Item334
        End Get
        Set(value As ComboBox)
            Item334 = value
        End Set
    End Property
    Private WithEvents Item335 As RadioButton
    Friend Property Item335_Control As RadioButton
        Get
            Return Item335
        End Get
        Set(value As RadioButton)
            Item335 = value
        End Set
    End Property
    Private WithEvents Item336 As LinkLabel
    Friend Property Item336_Control As LinkLabel
        Get
            Return Item336
        End Get
        Set(value As LinkLabel)
            Item336 = value
        End Set
    End Property
    ''' <summary>
    ''' Items, Columns and View belong to each ListView. A ListViewItem can sit in only one
    ''' ListView, so items must be removed from the old control before being added to the
    ''' replacement, or an exception is raised.
    ''' </summary>
    Private WithEvents Item337 As ListView
    Friend Property Item337_Control As ListView
        Get
            Return Item337
        End Get
        Set(value As ListView)
            Item337 = value
        End Set
    End Property
    ''' <summary>
    ''' SelectionStart and SelectionEnd come from whichever MonthCalendar is assigned. A fresh
    ''' MonthCalendar selects today's date, so reading the selection just after a swap can differ
    ''' from the range chosen on the old one.
    ''' </summary>
    Private WithEvents Item338 As MonthCalendar
    Friend Property Item338_Control As MonthCalendar
        Get
            Return Item338
        End Get
        Set(value As MonthCalendar)
            Item338 = value
        End Set
    End Property
    Private WithEvents Item339 As ListBox
    Friend Property Item339_Control As ListBox
        Get
            Return Item339
        End Get
        Set(value As ListBox)
            Item339 = value
        End Set
    End Property
    Private WithEvents Item340 As ComboBox
    Friend Property Item340_Control As ComboBox
        Get
            Return Item340
        End Get
        Set(value As ComboBox)
            Item340 = value
        End Set
    End Property
    Private WithEvents Item341 As RadioButton
    Friend Property Item341_Control As RadioButton
        Get
            Return Item341
        End Get
        Set(value As RadioButton)
            Item341 = value
        End Set
    End Property
    Private WithEvents Item342 As GroupBox
    Friend Property Item342_Control As GroupBox
        Get
            Return Item342
        End Get
        Set(value As GroupBox)
            Item342 = value
        End Set
    End Property
    ''' <summary>
    ''' Text and its formatting, reachable through Rtf, belong to each RichTextBox. Carrying content
    ''' over to a replacement needs an explicit copy of Rtf, which this setter does not make.
    ''' </summary>
    Private WithEvents Item343 As RichTextBox
    Friend Property Item343_Control As RichTextBox
        Get
            Return Item343
        End Get
        Set(value As RichTextBox)
            Item343 = value
        End Set
    End Property
    Private WithEvents Item344 As RadioButton
    Friend Property Item344_Control As RadioButton
        Get
            Return Item344
        End Get
        Set(value As RadioButton)
            Item344 = value
        End Set
    End Property
    Private WithEvents Item345 As ListBox
    Friend Property Item345_Control As ListBox
        Get
            Return Item345
        End Get
        Set(value As ListBox)
            Item345 = value
        End Set
    End Property
    Private WithEvents Item346 As GroupBox
    Friend Property Item346_Control As GroupBox
        Get
            Return Item346
        End Get
        Set(value As GroupBox)
            Item346 = value
        End Set
    End Property
    Private WithEvents Item347 As RadioButton
    Friend Property Item347_Control As RadioButton
        Get
            Return Item347
        End Get
        Set(value As RadioButton)
            Item347 = value
        End Set
    End Property
    Private WithEvents Item348 As CheckBox
    Friend Property Item348_Control As CheckBox
        Get
            Return Item348
        End Get
        Set(value As CheckBox)
            Item348 = value
        End Set
    End Property
    Private WithEvents Item349 As GroupBox
    Friend Property Item349_Control As GroupBox
        Get
            Return Item349
        End Get
        Set(value As GroupBox)
            Item349 = value
        End Set
    End Property
    Private WithEvents Item350 As RichTextBox
    Friend Property Item350_Control As RichTextBox
        Get
            Return Item350
        End Get
        Set(value As RichTextBox)
            Item350 = value
        End Set
    End Property
    ''' <summary>
    ''' Item314 and Item351 are two separate Panel fields, so children added to the Panel in one do
    ''' not appear in the other unless both hold the same instance.
    ''' </summary>
    Private WithEvents Item351 As Panel
    Friend Property Item351_Control As Panel
        Get
            Return Item351
        End Get
        Set(value As Panel)
            Item351 = value
        End Set
    End Property
    Private WithEvents Item352 As LinkLabel
    Friend Property Item352_Control As LinkLabel
        Get
            Return Item352
        End Get
        Set(value As LinkLabel)
            Item352 = value
        End Set
    End Property
    Private WithEvents Item353 As Label
    Friend Property Item353_Control As Label
        Get
            Return Item353
        End Get
        Set(value As Label)
            Item353 = value
        End Set
    End Property
    Private WithEvents Item354 As LinkLabel
    Friend Property Item354_Control As LinkLabel
        Get
            Return Item354
        End Get
        Set(value As LinkLabel)
            Item354 = value
        End Set
    End Property
    Private WithEvents Item355 As LinkLabel
    Friend Property Item355_Control As LinkLabel
        Get
            Return Item355
        End Get
        Set(value As LinkLabel)
            Item355 = value
        End Set
    End Property
    Private WithEvents Item356 As MonthCalendar
    Friend Property Item356_Control As MonthCalendar
        Get
            Return Item356
        End Get
        Set(value As MonthCalendar)
            Item356 = value
        End Set
    End Property
    ''' <summary>
    ''' Minimum, Maximum and Value belong to each bar. A fresh ProgressBar runs from 0 to 100 with
    ''' Value 0, and setting Value outside the range in force, for example 150 on a fresh bar,
    ''' raises ArgumentOutOfRangeException.
    ''' </summary>
    Private WithEvents Item357 As ProgressBar
    Friend Property Item357_Control As ProgressBar
        Get
            Return Item357
        End Get
        Set(value As ProgressBar)
            Item357 = value
        End Set
    End Property
    Private WithEvents Item358 As MonthCalendar
    Friend Property Item358_Control As MonthCalendar
        Get
            Return Item358
        End Get
        Set(value As MonthCalendar)
            Item358 = value
        End Set
    End Property
    Private WithEvents Item359 As Label
    Friend Property Item359_Control As Label
        Get
            Return Item359
        End Get
        Set(value As Label)
            Item359 = value
        End Set
    End Property
    Private WithEvents Item360 As ListView
    Friend Property Item360_Control As ListView
        Get
            Return Item360
        End Get
        Set(value As ListView)
            Item360 = value
        End Set
    End Property
    Private WithEvents Item361 As GroupBox
    Friend Property Item361_Control As GroupBox
        Get
            Return Item361
        End Get
        Set(value As GroupBox)
            Item361 = value
        End Set
    End Property
    ''' <summary>
    ''' Item315 and Item362 are the only Button fields here. A handler bound with Handles to one
    ''' does not run for the other's Click, even when both buttons sit in the same container.
    ''' </summary>
    Private WithEvents Item362 As Button
    Friend Property Item362_Control As Button
        Get
            Return Item362
        End Get
        Set(value As Button)
            Item362 = value
        End Set
    End Property
    ''' <summary>
    ''' Item338, Item356, Item358, Item363 and Item367 are five separate MonthCalendar fields, so a
    ''' selection made on one is not mirrored in the others.
    ''' </summary>
    Private WithEvents Item363 As MonthCalendar
    Friend Property Item363_Control As MonthCalendar
        Get
            Return Item363
        End Get
        Set(value As MonthCalendar)
            Item363 = value
        End Set
    End Property
    Private WithEvents Item364 As TextBox
    Friend Property Item364_Control As TextBox
        Get
            Return Item364
        End Get
        Set(value As TextBox)
            Item364 = value
        End Set
    End Property
    Private WithEvents Item365 As LinkLabel
    Friend Property Item365_Control As LinkLabel
        Get
            Return Item365
        End Get
        Set(value As LinkLabel)
            Item365 = value
        End Set
    End Property
    Private WithEvents Item366 As RichTextBox
    Friend Property Item366_Control As RichTextBox
        Get
            Return Item366
        End Get
        Set(value As RichTextBox)
            Item366 = value
        End Set
    End Property
    Private WithEvents Item367 As MonthCalendar
    Friend Property Item367_Control As MonthCalendar
        Get
            Return Item367
        End Get
        Set(value As MonthCalendar)
            Item367 = value
        End Set
    End Property
    ''' <summary>
    ''' Item313, Item333, Item368 and Item373 each hold their own TreeView, and a given node can
    ''' live in only one of them at a time.
    ''' </summary>
    Private WithEvents Item368 As TreeView
    Friend Property Item368_Control As TreeView
        Get
            Return Item368
        End Get
        Set(value As TreeView)
            Item368 = value
        End Set
    End Property
    Private WithEvents Item369 As GroupBox
    Friend Property Item369_Control As GroupBox
        Get
            Return Item369
        End Get
        Set(value As GroupBox)
            Item369 = value
        End Set
    End Property
    Private WithEvents Item370 As LinkLabel
    Friend Property Item370_Control As LinkLabel
        Get
            Return Item370
        End Get
        Set(value As LinkLabel)
            Item370 = value
        End Set
    End Property
    ''' <summary>
    ''' Item357 and Item371 are separate ProgressBar fields, so stepping one leaves the other's
    ''' Value unchanged unless both hold the same bar.
    ''' </summary>
    Private WithEvents Item371 As ProgressBar
    Friend Property Item371_Control As ProgressBar
        Get
            Return Item371
        End Get
        Set(value As ProgressBar)
            Item371 = value
        End Set
    End Property
    Private WithEvents Item372 As LinkLabel
    Friend Property Item372_Control As LinkLabel
        Get
            Return Item372
        End Get
        Set(value As LinkLabel)
            Item372 = value
        End Set
    End Property
    Private WithEvents Item373 As TreeView
    Friend Property Item373_Control As TreeView
        Get
            Return Item373
        End Get
        Set(value As TreeView)
            Item373 = value
        End Set
    End Property
    Private WithEvents Item374 As GroupBox
    Friend Property Item374_Control As GroupBox
        Get
            Return Item374
        End Get
        Set(value As GroupBox)
            ' No accessor here reads another field, so these properties can be set in any order.
            ' Which control appears where, and what nests inside what, comes only from where
            ' callers add the controls.
            Item374 = value
        End Set
    End Property

End Class
End Namespace
