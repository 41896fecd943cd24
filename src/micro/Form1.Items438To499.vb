' Declares a block of form controls, each as a Private WithEvents field paired with a Friend
' property whose getter returns the field and whose setter replaces it. Because the class is
' Partial, these members merge with every other Partial Form1 declaration into one Form subclass,
' so any part of Form1 can read or assign them directly. Code outside Form1 but in the same
' assembly reaches a control only through its _Control property. Each assignment goes straight to
' the WithEvents field, so Visual Basic detaches any Handles-bound handlers from the old control
' and attaches them to the new one. The properties hold no other state and need no call order, and
' a getter returns Nothing until a control has been assigned.
Imports System.Security
Imports System.Security.Cryptography
Imports System.Media
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Interaction

Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The setter stores whatever PictureBox it is given with no null check, so assigning Nothing
    ''' makes every later read of this property return Nothing until a new control is assigned.
    ''' </summary>
    Friend Property Item437_Control As System.Windows.Forms.PictureBox
        Get
            Return Item437
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item437 = value
        End Set
    End Property
    ''' <summary>
    ''' WithEvents lets methods bind with Handles Item438; a GroupBox draws a captioned border
    ''' around its child controls, and disabling or hiding it also disables or hides every child
    ''' inside it.
    ''' </summary>
    Private WithEvents Item438 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The setter only swaps the reference. It does not add the new GroupBox to a Controls
    ''' collection, remove the old one or dispose it, so a caller replacing a control must do those
    ''' steps for the change to show on screen.
    ''' </summary>
    Friend Property Item438_Control As System.Windows.Forms.GroupBox
        Get
            Return Item438
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item438 = value
        End Set
    End Property
    ''' <summary>
    ''' A Label takes no focus, so user input never lands on it; with AutoSize on, its width follows
    ''' its Text.
    ''' </summary>
    Private WithEvents Item439 As System.Windows.Forms.Label
    Friend Property Item439_Control As System.Windows.Forms.Label
        Get
            Return Item439
        End Get
        Set(value As System.Windows.Forms.Label)
            Item439 = value
        End Set
    End Property
    ''' <summary>
    ''' A PictureBox shows its Image scaled by SizeMode; with the default Normal mode, an image
    ''' larger than the box is clipped at the lower right.
    ''' </summary>
    Private WithEvents Item440 As System.Windows.Forms.PictureBox
    Friend Property Item440_Control As System.Windows.Forms.PictureBox
        Get
            Return Item440
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item440 = value
        End Set
    End Property
    ''' <summary>
    ''' Reading Text returns the content without formatting, while Rtf returns the same content with
    ''' its formatting codes, so code that must keep fonts or colours has to use Rtf.
    ''' </summary>
    Private WithEvents Item441 As System.Windows.Forms.RichTextBox
    Friend Property Item441_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item441
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item441 = value
        End Set
    End Property
    Private WithEvents Item442 As System.Windows.Forms.Label
    Friend Property Item442_Control As System.Windows.Forms.Label
        Get
            Return Item442
        End Get
        Set(value As System.Windows.Forms.Label)
            Item442 = value
        End Set
    End Property
    ''' <summary>
    ''' With AutoCheck on, which is the default, checking a RadioButton unchecks the other radio
    ''' buttons that share its parent. For example, if Item443 and a second radio button sit in one
    ''' Panel and the user picks the second, Item443.Checked becomes False.
    ''' </summary>
    Private WithEvents Item443 As System.Windows.Forms.RadioButton
    Friend Property Item443_Control As System.Windows.Forms.RadioButton
        Get
            Return Item443
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item443 = value
        End Set
    End Property
    ''' <summary>
    ''' SelectedIndex is -1 while TabPages is empty; with three pages, the valid indices run from 0
    ''' to 2.
    ''' </summary>
    Private WithEvents Item444 As System.Windows.Forms.TabControl
    Friend Property Item444_Control As System.Windows.Forms.TabControl
        Get
            Return Item444
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item444 = value
        End Set
    End Property
    ''' <summary>
    ''' SelectedNode is Nothing until a node is chosen, so handlers that read it must check for
    ''' Nothing. Nodes holds only the root level, and children live in each node's own Nodes
    ''' collection.
    ''' </summary>
    Private WithEvents Item445 As System.Windows.Forms.TreeView
    Friend Property Item445_Control As System.Windows.Forms.TreeView
        Get
            Return Item445
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item445 = value
        End Set
    End Property
    Private WithEvents Item446 As System.Windows.Forms.PictureBox
    Friend Property Item446_Control As System.Windows.Forms.PictureBox
        Get
            Return Item446
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item446 = value
        End Set
    End Property
    ''' <summary>
    ''' When ThreeState is True, CheckState can also be Indeterminate, and Checked then still reads
    ''' True, so code that must tell the third state apart has to read CheckState.
    ''' </summary>
    Private WithEvents Item447 As System.Windows.Forms.CheckBox
    Friend Property Item447_Control As System.Windows.Forms.CheckBox
        Get
            Return Item447
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item447 = value
        End Set
    End Property
    Private WithEvents Item448 As System.Windows.Forms.TabControl
    Friend Property Item448_Control As System.Windows.Forms.TabControl
        Get
            Return Item448
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item448 = value
        End Set
    End Property
    ''' <summary>
    ''' MaskCompleted stays False until every required mask position is filled. With mask 000-0000
    ''' and the default IncludeLiterals format, typing 5551234 gives Text 555-1234, while typing
    ''' only 555 leaves MaskCompleted False.
    ''' </summary>
    Private WithEvents Item449 As System.Windows.Forms.MaskedTextBox
    Friend Property Item449_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item449
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item449 = value
        End Set
    End Property
    ''' <summary>
    ''' A Panel groups child controls without a caption; with AutoScroll on, it shows scroll bars
    ''' once its children extend past its bounds.
    ''' </summary>
    Private WithEvents Item450 As System.Windows.Forms.Panel
    Friend Property Item450_Control As System.Windows.Forms.Panel
        Get
            Return Item450
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item450 = value
        End Set
    End Property
    ''' <summary>
    ''' As with Item441, formatting survives only through Rtf and is lost when content is read
    ''' through Text.
    ''' </summary>
    Private WithEvents Item451 As System.Windows.Forms.RichTextBox
    Friend Property Item451_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item451
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item451 = value
        End Set
    End Property
    ''' <summary>
    ''' Unless Multiline is True, this TextBox shows a single line of text.
    ''' </summary>
    Private WithEvents Item452 As System.Windows.Forms.TextBox
    Friend Property Item452_Control As System.Windows.Forms.TextBox
        Get
            Return Item452
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item452 = value
        End Set
    End Property
    ''' <summary>
    ''' This RadioButton is grouped only with the radio buttons that share its parent container.
    ''' </summary>
    Private WithEvents Item453 As System.Windows.Forms.RadioButton
    Friend Property Item453_Control As System.Windows.Forms.RadioButton
        Get
            Return Item453
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item453 = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing to Image leaves the PictureBox blank.
    ''' </summary>
    Private WithEvents Item454 As System.Windows.Forms.PictureBox
    Friend Property Item454_Control As System.Windows.Forms.PictureBox
        Get
            Return Item454
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item454 = value
        End Set
    End Property
    Private WithEvents Item455 As System.Windows.Forms.PictureBox
    Friend Property Item455_Control As System.Windows.Forms.PictureBox
        Get
            Return Item455
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item455 = value
        End Set
    End Property
    ''' <summary>
    ''' Moving or hiding this Panel carries all of its child controls with it.
    ''' </summary>
    Private WithEvents Item456 As System.Windows.Forms.Panel
    Friend Property Item456_Control As System.Windows.Forms.Panel
        Get
            Return Item456
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item456 = value
        End Set
    End Property
    ''' <summary>
    ''' Clicking a link raises LinkClicked and does nothing else by itself, so any action comes from
    ''' a handler bound to that event, for example through Handles Item457.LinkClicked.
    ''' </summary>
    Private WithEvents Item457 As System.Windows.Forms.LinkLabel
    Friend Property Item457_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item457
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item457 = value
        End Set
    End Property
    ''' <summary>
    ''' SelectedIndex is -1 while nothing is chosen. With DropDownStyle set to DropDown, the user
    ''' can type Text that matches no item, and SelectedIndex then stays at -1.
    ''' </summary>
    Private WithEvents Item458 As System.Windows.Forms.ComboBox
    Friend Property Item458_Control As System.Windows.Forms.ComboBox
        Get
            Return Item458
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item458 = value
        End Set
    End Property
    Private WithEvents Item459 As System.Windows.Forms.Label
    Friend Property Item459_Control As System.Windows.Forms.Label
        Get
            Return Item459
        End Get
        Set(value As System.Windows.Forms.Label)
            Item459 = value
        End Set
    End Property
    Private WithEvents Item460 As System.Windows.Forms.Panel
    Friend Property Item460_Control As System.Windows.Forms.Panel
        Get
            Return Item460
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item460 = value
        End Set
    End Property
    ''' <summary>
    ''' With SelectionMode set to MultiExtended, SelectedIndices can hold several entries while
    ''' SelectedIndex reports only the lowest one, so code that handles several choices must read
    ''' the collection.
    ''' </summary>
    Private WithEvents Item461 As System.Windows.Forms.ListBox
    Friend Property Item461_Control As System.Windows.Forms.ListBox
        Get
            Return Item461
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item461 = value
        End Set
    End Property
    Private WithEvents Item462 As System.Windows.Forms.TextBox
    Friend Property Item462_Control As System.Windows.Forms.TextBox
        Get
            Return Item462
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item462 = value
        End Set
    End Property
    ''' <summary>
    ''' Value is a Decimal kept between Minimum and Maximum, which default to 0 and 100. Assigning
    ''' 150 in code throws ArgumentOutOfRangeException, while a typed 150 is clamped, so Value ends
    ''' at 100.
    ''' </summary>
    Private WithEvents Item463 As System.Windows.Forms.NumericUpDown
    Friend Property Item463_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item463
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item463 = value
        End Set
    End Property
    ''' <summary>
    ''' Value must lie between Minimum and Maximum or an ArgumentOutOfRangeException is thrown. With
    ''' the default range of 0 to 100, a Value of 37 fills about 37 percent of the bar, and
    ''' PerformStep adds Step, which is 10 by default, stopping at Maximum.
    ''' </summary>
    Private WithEvents Item464 As System.Windows.Forms.ProgressBar
    Friend Property Item464_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item464
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item464 = value
        End Set
    End Property
    Private WithEvents Item465 As System.Windows.Forms.LinkLabel
    Friend Property Item465_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item465
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item465 = value
        End Set
    End Property
    ''' <summary>
    ''' Click is raised by a mouse click, by the keyboard while the button has focus, and by Enter
    ''' when the form's AcceptButton refers to this button.
    ''' </summary>
    Private WithEvents Item466 As System.Windows.Forms.Button
    Friend Property Item466_Control As System.Windows.Forms.Button
        Get
            Return Item466
        End Get
        Set(value As System.Windows.Forms.Button)
            Item466 = value
        End Set
    End Property
    ''' <summary>
    ''' Adding the first page to an empty TabControl moves SelectedIndex from -1 to 0.
    ''' </summary>
    Private WithEvents Item467 As System.Windows.Forms.TabControl
    Friend Property Item467_Control As System.Windows.Forms.TabControl
        Get
            Return Item467
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item467 = value
        End Set
    End Property
    Private WithEvents Item468 As System.Windows.Forms.ListBox
    Friend Property Item468_Control As System.Windows.Forms.ListBox
        Get
            Return Item468
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item468 = value
        End Set
    End Property
    ''' <summary>
    ''' The Lines property splits Text at line breaks, so an empty box gives an empty array and
    ''' never Nothing.
    ''' </summary>
    Private WithEvents Item469 As System.Windows.Forms.RichTextBox
    Friend Property Item469_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item469
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item469 = value
        End Set
    End Property
    Private WithEvents Item470 As System.Windows.Forms.Label
    Friend Property Item470_Control As System.Windows.Forms.Label
        Get
            Return Item470
        End Get
        Set(value As System.Windows.Forms.Label)
            Item470 = value
        End Set
    End Property
    Private WithEvents Item471 As System.Windows.Forms.RadioButton
    Friend Property Item471_Control As System.Windows.Forms.RadioButton
        Get
            Return Item471
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item471 = value
        End Set
    End Property
    Private WithEvents Item472 As System.Windows.Forms.GroupBox
    Friend Property Item472_Control As System.Windows.Forms.GroupBox
        Get
            Return Item472
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item472 = value
        End Set
    End Property
    ''' <summary>
    ''' Removing the selected page moves the selection to another page, or to -1 once no pages
    ''' remain.
    ''' </summary>
    Private WithEvents Item473 As System.Windows.Forms.TabControl
    Friend Property Item473_Control As System.Windows.Forms.TabControl
        Get
            Return Item473
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item473 = value
        End Set
    End Property
    Private WithEvents Item474 As System.Windows.Forms.TabControl
    Friend Property Item474_Control As System.Windows.Forms.TabControl
        Get
            Return Item474
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item474 = value
        End Set
    End Property
    ''' <summary>
    ''' Clearing Items also resets SelectedIndex to -1.
    ''' </summary>
    Private WithEvents Item475 As System.Windows.Forms.ListBox
    Friend Property Item475_Control As System.Windows.Forms.ListBox
        Get
            Return Item475
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item475 = value
        End Set
    End Property
    Private WithEvents Item476 As System.Windows.Forms.LinkLabel
    Friend Property Item476_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item476
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item476 = value
        End Set
    End Property
    Private WithEvents Item477 As System.Windows.Forms.RichTextBox
    Friend Property Item477_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item477
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item477 = value
        End Set
    End Property
    ''' <summary>
    ''' In Details view, items appear in columns only once Columns has entries, and each item's
    ''' SubItems fill the columns after the first.
    ''' </summary>
    Private WithEvents Item478 As System.Windows.Forms.ListView
    Friend Property Item478_Control As System.Windows.Forms.ListView
        Get
            Return Item478
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item478 = value
        End Set
    End Property
    Private WithEvents Item479 As System.Windows.Forms.TabControl
    Friend Property Item479_Control As System.Windows.Forms.TabControl
        Get
            Return Item479
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item479 = value
        End Set
    End Property
    Private WithEvents Item480 As System.Windows.Forms.GroupBox
    Friend Property Item480_Control As System.Windows.Forms.GroupBox
        Get
            Return Item480
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item480 = value
        End Set
    End Property
    Private WithEvents Item481 As System.Windows.Forms.LinkLabel
    Friend Property Item481_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item481
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item481 = value
        End Set
    End Property
    Private WithEvents Item482 As System.Windows.Forms.GroupBox
    Friend Property Item482_Control As System.Windows.Forms.GroupBox
        Get
            Return Item482
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item482 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting Dock to Fill makes this Panel take all of the space its parent has left over.
    ''' </summary>
    Private WithEvents Item483 As System.Windows.Forms.Panel
    Friend Property Item483_Control As System.Windows.Forms.Panel
        Get
            Return Item483
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item483 = value
        End Set
    End Property
    Private WithEvents Item484 As System.Windows.Forms.GroupBox
    Friend Property Item484_Control As System.Windows.Forms.GroupBox
        Get
            Return Item484
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item484 = value
        End Set
    End Property
    ''' <summary>
    ''' Calling ExpandAll opens every level of nodes, which can be slow for a deep tree.
    ''' </summary>
    Private WithEvents Item485 As System.Windows.Forms.TreeView
    Friend Property Item485_Control As System.Windows.Forms.TreeView
        Get
            Return Item485
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item485 = value
        End Set
    End Property
    Private WithEvents Item486 As System.Windows.Forms.LinkLabel
    Friend Property Item486_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item486
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item486 = value
        End Set
    End Property
    Private WithEvents Item487 As System.Windows.Forms.TextBox
    Friend Property Item487_Control As System.Windows.Forms.TextBox
        Get
            Return Item487
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item487 = value
        End Set
    End Property
    Private WithEvents Item488 As System.Windows.Forms.LinkLabel
    Friend Property Item488_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item488
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item488 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting Mask to an empty string turns off masking, so any text is then accepted.
    ''' </summary>
    Private WithEvents Item489 As System.Windows.Forms.MaskedTextBox
    Friend Property Item489_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item489
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item489 = value
        End Set
    End Property
    Private WithEvents Item490 As System.Windows.Forms.TreeView
    Friend Property Item490_Control As System.Windows.Forms.TreeView
        Get
            Return Item490
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item490 = value
        End Set
    End Property
    Private WithEvents Item491 As System.Windows.Forms.TreeView
    Friend Property Item491_Control As System.Windows.Forms.TreeView
        Get
            Return Item491
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item491 = value
        End Set
    End Property
    Private WithEvents Item492 As System.Windows.Forms.CheckBox
    Friend Property Item492_Control As System.Windows.Forms.CheckBox
        Get
            Return Item492
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item492 = value
        End Set
    End Property
    Private WithEvents Item493 As System.Windows.Forms.Button
    Friend Property Item493_Control As System.Windows.Forms.Button
        Get
            Return Item493
        End Get
        Set(value As System.Windows.Forms.Button)
            Item493 = value
        End Set
    End Property
    Private WithEvents Item494 As System.Windows.Forms.GroupBox
    Friend Property Item494_Control As System.Windows.Forms.GroupBox
        Get
            Return Item494
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item494 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting Style to Marquee animates the bar without regard to Value, for work whose length is
    ''' unknown.
    ''' </summary>
    Private WithEvents Item495 As System.Windows.Forms.ProgressBar
    Friend Property Item495_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item495
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item495 = value
        End Set
    End Property
    Private WithEvents Item496 As System.Windows.Forms.ListView
    Friend Property Item496_Control As System.Windows.Forms.ListView
        Get
            Return Item496
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item496 = value
        End Set
    End Property
    ''' <summary>
    ''' MaxSelectionCount defaults to 7, so dragging across 10 days selects only 7. SelectionStart
    ''' and SelectionEnd give the range that was actually chosen.
    ''' </summary>
    Private WithEvents Item497 As System.Windows.Forms.MonthCalendar
    Friend Property Item497_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item497
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item497 = value
        End Set
    End Property
    ''' <summary>
    ''' BeginUpdate and EndUpdate around bulk changes to Nodes stop the TreeView from redrawing
    ''' after each node is added.
    ''' </summary>
    Private WithEvents Item498 As System.Windows.Forms.TreeView
    Friend Property Item498_Control As System.Windows.Forms.TreeView
        Get
            Return Item498
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item498 = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Rtf that is not valid RTF throws ArgumentException, whereas assigning Text accepts
    ''' any string.
    ''' </summary>
    Private WithEvents Item499 As System.Windows.Forms.RichTextBox
    Friend Property Item499_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item499
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            ' As with every setter in this block, only the field changes here; WithEvents moves
            ' the bound handlers, and nothing is disposed.
            Item499 = value
        End Set
    End Property


#End Region

End Class
End Namespace
