Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SelectedIndexChanged is raised when code assigns SelectedIndex as well as when the user
    ''' picks an entry, so any handler attached to this ComboBox also runs during programmatic
    ''' updates.
    ''' </summary>
    Private WithEvents Item562 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Same get and set behaviour as the wrappers below. Setting it rebinds the Handles-clause
    ''' handlers on Item562 to the new ComboBox.
    ''' </summary>
    Friend Property Item562_Control As System.Windows.Forms.ComboBox
        Get
            ' The getter hands back whatever the field holds, which is Nothing until an assignment
            ' runs, so callers that read it early must check before using it.
            Return Item562
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            ' Reassigning the same ComboBox leaves each Handles-clause handler attached once,
            ' because the WithEvents assignment removes handlers from the old value before adding
            ' them to the new one.
            Item562 = value
        End Set
    End Property

    ''' <summary>
    ''' Being declared WithEvents, any method in this class with a Handles clause on this field
    ''' follows whatever object the field holds. The same applies to every WithEvents field below.
    ''' </summary>
    Private WithEvents Item563 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The setter only swaps the field. It does not add the new control to the form's Controls,
    ''' dispose the old one, or copy its settings. A replacement stays invisible until it is placed
    ''' in a container.
    ''' </summary>
    Friend Property Item563_Control As System.Windows.Forms.GroupBox
        Get
            ' A read never creates a control, so two reads return the same reference until the
            ' setter runs.
            Return Item563
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            ' This assignment moves the Handles-clause handlers from the old control to the new
            ' one. Assigning Nothing detaches them, and the getter then returns Nothing.
            Item563 = value
        End Set
    End Property

    ''' <summary>
    ''' Setting PictureBox.Image does not dispose the previous image. Whoever replaces it owns the
    ''' old one.
    ''' </summary>
    Private WithEvents Item564 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' SizeMode decides how the Image fits: Normal draws it from the top-left corner and clips what
    ''' extends past the box, while Zoom scales it to fit and keeps its aspect ratio.
    ''' </summary>
    Friend Property Item564_Control As System.Windows.Forms.PictureBox
        Get
            Return Item564
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            Item564 = value
        End Set
    End Property

    ''' <summary>
    ''' ProgressBar.Value must lie between Minimum and Maximum, otherwise
    ''' ArgumentOutOfRangeException is thrown. With the defaults 0 and 100, a value of 50 draws half
    ''' the bar.
    ''' </summary>
    Private WithEvents Item565 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' With Style set to Marquee, Value no longer drives the drawing and the bar animates
    ''' continuously instead.
    ''' </summary>
    Friend Property Item565_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item565
        End Get
        Set(ByVal value As System.Windows.Forms.ProgressBar)
            Item565 = value
        End Set
    End Property

    ''' <summary>
    ''' RadioButtons with AutoCheck in the same parent container uncheck each other. A replacement
    ''' assigned here joins a group only once it is added to that parent.
    ''' </summary>
    Private WithEvents Item566 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' CheckedChanged is raised on both the button that becomes checked and the one that becomes
    ''' unchecked, so a handler gets two calls per switch and should read Checked to tell them
    ''' apart.
    ''' </summary>
    Friend Property Item566_Control As System.Windows.Forms.RadioButton
        Get
            Return Item566
        End Get
        Set(ByVal value As System.Windows.Forms.RadioButton)
            Item566 = value
        End Set
    End Property

    ''' <summary>
    ''' A Panel only scrolls when AutoScroll is True, so without it children placed beyond its
    ''' bounds are clipped and cannot be reached.
    ''' </summary>
    Private WithEvents Item567 As System.Windows.Forms.Panel
    Friend Property Item567_Control As System.Windows.Forms.Panel
        Get
            Return Item567
        End Get
        Set(ByVal value As System.Windows.Forms.Panel)
            Item567 = value
        End Set
    End Property

    ''' <summary>
    ''' SelectedIndex is -1 while the TabControl has no pages. Read TabPages.Count before indexing
    ''' into it.
    ''' </summary>
    Private WithEvents Item568 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' SelectedTab follows SelectedIndex and is Nothing in the no-page case, and a Selecting
    ''' handler can cancel a switch before SelectedIndexChanged is raised.
    ''' </summary>
    Friend Property Item568_Control As System.Windows.Forms.TabControl
        Get
            Return Item568
        End Get
        Set(ByVal value As System.Windows.Forms.TabControl)
            Item568 = value
        End Set
    End Property

    ''' <summary>
    ''' When ThreeState is on, Checked reports True for both the Checked and Indeterminate states,
    ''' so read CheckState to tell them apart.
    ''' </summary>
    Private WithEvents Item569 As System.Windows.Forms.CheckBox
    Friend Property Item569_Control As System.Windows.Forms.CheckBox
        Get
            Return Item569
        End Get
        Set(ByVal value As System.Windows.Forms.CheckBox)
            Item569 = value
        End Set
    End Property

    ''' <summary>
    ''' An Image created with Image.FromFile keeps its file locked until the Image is disposed, so
    ''' replacing an image loaded that way needs the old one disposed to release the file.
    ''' </summary>
    Private WithEvents Item570 As System.Windows.Forms.PictureBox
    Friend Property Item570_Control As System.Windows.Forms.PictureBox
        Get
            Return Item570
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            Item570 = value
        End Set
    End Property

    ''' <summary>
    ''' Controls on a TabPage that is not selected still exist but are not visible, and their window
    ''' handles may not be created until that page is first shown.
    ''' </summary>
    Private WithEvents Item571 As System.Windows.Forms.TabControl
    Friend Property Item571_Control As System.Windows.Forms.TabControl
        Get
            Return Item571
        End Get
        Set(ByVal value As System.Windows.Forms.TabControl)
            Item571 = value
        End Set
    End Property

    ''' <summary>
    ''' BorderStyle defaults to None, so an empty Panel blends into its parent until it gets a
    ''' border, a distinct BackColor or children.
    ''' </summary>
    Private WithEvents Item572 As System.Windows.Forms.Panel
    Friend Property Item572_Control As System.Windows.Forms.Panel
        Get
            Return Item572
        End Get
        Set(ByVal value As System.Windows.Forms.Panel)
            Item572 = value
        End Set
    End Property

    ''' <summary>
    ''' LinkClicked is only raised for the link areas in Links. Changing Text can leave the default
    ''' link covering the whole new text.
    ''' </summary>
    Private WithEvents Item573 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' LinkVisited is not set by a click, so a LinkClicked handler has to set it before the link
    ''' takes the visited colour.
    ''' </summary>
    Friend Property Item573_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item573
        End Get
        Set(ByVal value As System.Windows.Forms.LinkLabel)
            Item573 = value
        End Set
    End Property

    ''' <summary>
    ''' What Text returns depends on TextMaskFormat, which can include or drop prompt and literal
    ''' characters. Read MaskCompleted before relying on the value.
    ''' </summary>
    Private WithEvents Item574 As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' Characters that do not fit the mask are rejected and reported through MaskInputRejected, and
    ''' the text does not change.
    ''' </summary>
    Friend Property Item574_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item574
        End Get
        Set(ByVal value As System.Windows.Forms.MaskedTextBox)
            Item574 = value
        End Set
    End Property

    ''' <summary>
    ''' SelectedItems is empty, not Nothing, when no row is selected. Check its Count before taking
    ''' element 0.
    ''' </summary>
    Private WithEvents Item575 As System.Windows.Forms.ListView
    ''' <summary>
    ''' With MultiSelect True several items can be selected at once, and FocusedItem tells which of
    ''' them holds the focus rectangle.
    ''' </summary>
    Friend Property Item575_Control As System.Windows.Forms.ListView
        Get
            Return Item575
        End Get
        Set(ByVal value As System.Windows.Forms.ListView)
            Item575 = value
        End Set
    End Property

    ''' <summary>
    ''' Increment and PerformStep clamp at Maximum instead of throwing, so with Step at its default
    ''' of 10, ten PerformStep calls from 0 reach 100 and further calls leave it there.
    ''' </summary>
    Private WithEvents Item576 As System.Windows.Forms.ProgressBar
    Friend Property Item576_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item576
        End Get
        Set(ByVal value As System.Windows.Forms.ProgressBar)
            Item576 = value
        End Set
    End Property

    ''' <summary>
    ''' NumericUpDown.Value outside Minimum..Maximum throws ArgumentOutOfRangeException. With the
    ''' defaults 0 and 100, callers must clamp before assigning something like 150.
    ''' </summary>
    Private WithEvents Item577 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Each up-arrow click adds Increment, 1 by default, and caps the result at Maximum, so from 99
    ''' one click gives 100 and the next leaves 100.
    ''' </summary>
    Friend Property Item577_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item577
        End Get
        Set(ByVal value As System.Windows.Forms.NumericUpDown)
            Item577 = value
        End Set
    End Property

    ''' <summary>
    ''' With ThreeState off, a click toggles only between Checked and Unchecked, and both
    ''' CheckedChanged and CheckStateChanged are raised for it.
    ''' </summary>
    Private WithEvents Item578 As System.Windows.Forms.CheckBox
    Friend Property Item578_Control As System.Windows.Forms.CheckBox
        Get
            Return Item578
        End Get
        Set(ByVal value As System.Windows.Forms.CheckBox)
            Item578 = value
        End Set
    End Property

    ''' <summary>
    ''' Dock and Anchor on this Panel's children are measured against its client area, not the
    ''' form's, so resizing the Panel repositions them.
    ''' </summary>
    Private WithEvents Item579 As System.Windows.Forms.Panel
    Friend Property Item579_Control As System.Windows.Forms.Panel
        Get
            Return Item579
        End Get
        Set(ByVal value As System.Windows.Forms.Panel)
            Item579 = value
        End Set
    End Property

    ''' <summary>
    ''' SelectedNode is Nothing when no node is selected.
    ''' </summary>
    Private WithEvents Item580 As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Nodes holds only the top-level nodes, and children sit in each TreeNode's own Nodes, so a
    ''' walk over the whole tree has to recurse.
    ''' </summary>
    Friend Property Item580_Control As System.Windows.Forms.TreeView
        Get
            Return Item580
        End Get
        Set(ByVal value As System.Windows.Forms.TreeView)
            Item580 = value
        End Set
    End Property

    ''' <summary>
    ''' RadioButtons inside this GroupBox form their own exclusive group, separate from those placed
    ''' directly on the form or in other containers.
    ''' </summary>
    Private WithEvents Item581 As System.Windows.Forms.GroupBox
    Friend Property Item581_Control As System.Windows.Forms.GroupBox
        Get
            Return Item581
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            Item581 = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a different Checked value from code raises CheckedChanged just as a click does, so
    ''' handlers also run when state is restored programmatically.
    ''' </summary>
    Private WithEvents Item582 As System.Windows.Forms.CheckBox
    Friend Property Item582_Control As System.Windows.Forms.CheckBox
        Get
            Return Item582
        End Get
        Set(ByVal value As System.Windows.Forms.CheckBox)
            Item582 = value
        End Set
    End Property

    ''' <summary>
    ''' PromptChar, an underscore by default, marks positions still to be filled, and an empty Mask
    ''' makes the control accept free text.
    ''' </summary>
    Private WithEvents Item583 As System.Windows.Forms.MaskedTextBox
    Friend Property Item583_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item583
        End Get
        Set(ByVal value As System.Windows.Forms.MaskedTextBox)
            Item583 = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Minimum above Maximum raises Maximum to match and moves Value into the new range, so
    ''' with 0 to 100, Minimum 150 leaves Maximum and Value at 150.
    ''' </summary>
    Private WithEvents Item584 As System.Windows.Forms.NumericUpDown
    Friend Property Item584_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item584
        End Get
        Set(ByVal value As System.Windows.Forms.NumericUpDown)
            Item584 = value
        End Set
    End Property

    ''' <summary>
    ''' Setting DialogResult to anything but None makes a click close a form shown with ShowDialog
    ''' and return that value to the caller.
    ''' </summary>
    Private WithEvents Item585 As System.Windows.Forms.Button
    Friend Property Item585_Control As System.Windows.Forms.Button
        Get
            Return Item585
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            Item585 = value
        End Set
    End Property

    ''' <summary>
    ''' A PictureBox does not take focus or keyboard input, so Click and the mouse events are its
    ''' only interactive events.
    ''' </summary>
    Private WithEvents Item586 As System.Windows.Forms.PictureBox
    Friend Property Item586_Control As System.Windows.Forms.PictureBox
        Get
            Return Item586
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            Item586 = value
        End Set
    End Property

    ''' <summary>
    ''' Value and the other members of this control must be set on the UI thread, so work running on
    ''' a background thread has to go through Invoke or BeginInvoke.
    ''' </summary>
    Private WithEvents Item587 As System.Windows.Forms.ProgressBar
    Friend Property Item587_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item587
        End Get
        Set(ByVal value As System.Windows.Forms.ProgressBar)
            Item587 = value
        End Set
    End Property

    ''' <summary>
    ''' With AutoCheck on, setting Checked to True from code also unchecks the other radio buttons
    ''' in the same container, as a click would.
    ''' </summary>
    Private WithEvents Item588 As System.Windows.Forms.RadioButton
    Friend Property Item588_Control As System.Windows.Forms.RadioButton
        Get
            Return Item588
        End Get
        Set(ByVal value As System.Windows.Forms.RadioButton)
            Item588 = value
        End Set
    End Property

    ''' <summary>
    ''' Nodes added one at a time cause a redraw after each, so wrapping a large batch in
    ''' BeginUpdate and EndUpdate draws the tree once at the end.
    ''' </summary>
    Private WithEvents Item589 As System.Windows.Forms.TreeView
    Friend Property Item589_Control As System.Windows.Forms.TreeView
        Get
            Return Item589
        End Get
        Set(ByVal value As System.Windows.Forms.TreeView)
            Item589 = value
        End Set
    End Property

    ''' <summary>
    ''' With Hexadecimal True the number is shown in base 16, so a Value of 255 appears as FF while
    ''' Value itself stays the Decimal 255.
    ''' </summary>
    Private WithEvents Item590 As System.Windows.Forms.NumericUpDown
    Friend Property Item590_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item590
        End Get
        Set(ByVal value As System.Windows.Forms.NumericUpDown)
            Item590 = value
        End Set
    End Property

    ''' <summary>
    ''' With SizeMode set to AutoSize, the control resizes itself to the image, which overrides any
    ''' Size assigned in code.
    ''' </summary>
    Private WithEvents Item591 As System.Windows.Forms.PictureBox
    Friend Property Item591_Control As System.Windows.Forms.PictureBox
        Get
            Return Item591
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            Item591 = value
        End Set
    End Property

    ''' <summary>
    ''' Minimum and Maximum set the scale, so with Minimum 20 and Maximum 120, a Value of 70 fills
    ''' half the bar because (70 - 20) / (120 - 20) is 0.5.
    ''' </summary>
    Private WithEvents Item592 As System.Windows.Forms.ProgressBar
    Friend Property Item592_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item592
        End Get
        Set(ByVal value As System.Windows.Forms.ProgressBar)
            Item592 = value
        End Set
    End Property

    ''' <summary>
    ''' When AutoSize is True, the width follows Text and long text stays on one line unless
    ''' MaximumSize limits the width.
    ''' </summary>
    Private WithEvents Item593 As System.Windows.Forms.Label
    Friend Property Item593_Control As System.Windows.Forms.Label
        Get
            Return Item593
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            Item593 = value
        End Set
    End Property

    ''' <summary>
    ''' With Appearance set to Button, it draws as a toggle button but keeps the same exclusive
    ''' checking within its container.
    ''' </summary>
    Private WithEvents Item594 As System.Windows.Forms.RadioButton
    Friend Property Item594_Control As System.Windows.Forms.RadioButton
        Get
            Return Item594
        End Get
        Set(ByVal value As System.Windows.Forms.RadioButton)
            Item594 = value
        End Set
    End Property

    ''' <summary>
    ''' SelectionRange spans at most MaxSelectionCount days, 7 by default. SelectionStart equals
    ''' SelectionEnd for a single-day pick.
    ''' </summary>
    Private WithEvents Item595 As System.Windows.Forms.MonthCalendar
    ''' <summary>
    ''' DateChanged is raised while the user navigates with mouse or keyboard, but DateSelected only
    ''' on an explicit mouse selection, so code wanting the final pick listens to DateSelected.
    ''' </summary>
    Friend Property Item595_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item595
        End Get
        Set(ByVal value As System.Windows.Forms.MonthCalendar)
            Item595 = value
        End Set
    End Property

    ''' <summary>
    ''' With UseMnemonic on, an ampersand in Text marks an access key that moves focus to the next
    ''' control in tab order, so a literal ampersand has to be doubled.
    ''' </summary>
    Private WithEvents Item596 As System.Windows.Forms.Label
    Friend Property Item596_Control As System.Windows.Forms.Label
        Get
            Return Item596
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            Item596 = value
        End Set
    End Property

    ''' <summary>
    ''' Registered as the form's AcceptButton, this Button is clicked by Enter, and as CancelButton
    ''' by Escape, and PerformClick raises Click from code.
    ''' </summary>
    Private WithEvents Item597 As System.Windows.Forms.Button
    Friend Property Item597_Control As System.Windows.Forms.Button
        Get
            Return Item597
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            Item597 = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Maximum below the current Value lowers Value to match instead of throwing.
    ''' </summary>
    Private WithEvents Item598 As System.Windows.Forms.ProgressBar
    Friend Property Item598_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item598
        End Get
        Set(ByVal value As System.Windows.Forms.ProgressBar)
            Item598 = value
        End Set
    End Property

    ''' <summary>
    ''' In a mask, 0 requires a digit and 9 allows an optional digit or space, so a mask of 000-0000
    ''' is complete only after seven digits.
    ''' </summary>
    Private WithEvents Item599 As System.Windows.Forms.MaskedTextBox
    Friend Property Item599_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item599
        End Get
        Set(ByVal value As System.Windows.Forms.MaskedTextBox)
            Item599 = value
        End Set
    End Property

    ''' <summary>
    ''' Columns appear only in Details view, and in the other views SubItems stay stored but are not
    ''' displayed.
    ''' </summary>
    Private WithEvents Item600 As System.Windows.Forms.ListView
    Friend Property Item600_Control As System.Windows.Forms.ListView
        Get
            Return Item600
        End Get
        Set(ByVal value As System.Windows.Forms.ListView)
            Item600 = value
        End Set
    End Property

    ''' <summary>
    ''' A container can have no radio button checked at all until the user or code checks one, so
    ''' code reading the choice has to allow for none.
    ''' </summary>
    Private WithEvents Item601 As System.Windows.Forms.RadioButton
    Friend Property Item601_Control As System.Windows.Forms.RadioButton
        Get
            Return Item601
        End Get
        Set(ByVal value As System.Windows.Forms.RadioButton)
            Item601 = value
        End Set
    End Property

    ''' <summary>
    ''' When ValidatingType is set, the text is parsed as that type on leave and the outcome arrives
    ''' in TypeValidationCompleted.
    ''' </summary>
    Private WithEvents Item602 As System.Windows.Forms.MaskedTextBox
    Friend Property Item602_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item602
        End Get
        Set(ByVal value As System.Windows.Forms.MaskedTextBox)
            Item602 = value
        End Set
    End Property

    ''' <summary>
    ''' SelectionStart and SelectionEnd carry dates at midnight, so comparing them with DateTime.Now
    ''' needs its Date part rather than the full timestamp.
    ''' </summary>
    Private WithEvents Item603 As System.Windows.Forms.MonthCalendar
    Friend Property Item603_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item603
        End Get
        Set(ByVal value As System.Windows.Forms.MonthCalendar)
            Item603 = value
        End Set
    End Property

    ''' <summary>
    ''' While Sorting is Ascending or Descending, added items are placed by their Text, so an index
    ''' taken before an Add can point at a different item afterwards.
    ''' </summary>
    Private WithEvents Item604 As System.Windows.Forms.ListView
    Friend Property Item604_Control As System.Windows.Forms.ListView
        Get
            Return Item604
        End Get
        Set(ByVal value As System.Windows.Forms.ListView)
            Item604 = value
        End Set
    End Property

    Private WithEvents Item605 As System.Windows.Forms.Label
    Friend Property Item605_Control As System.Windows.Forms.Label
        Get
            Return Item605
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            Item605 = value
        End Set
    End Property

    ''' <summary>
    ''' BeepOnError is False by default, so rejected characters make no sound, though
    ''' MaskInputRejected still reports them.
    ''' </summary>
    Private WithEvents Item606 As System.Windows.Forms.MaskedTextBox
    Friend Property Item606_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item606
        End Get
        Set(ByVal value As System.Windows.Forms.MaskedTextBox)
            Item606 = value
        End Set
    End Property

    ''' <summary>
    ''' When this Button has focus, the space bar also raises Click, so keyboard users reach the
    ''' same handler as mouse users.
    ''' </summary>
    Private WithEvents Item607 As System.Windows.Forms.Button
    Friend Property Item607_Control As System.Windows.Forms.Button
        Get
            Return Item607
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            Item607 = value
        End Set
    End Property

    ''' <summary>
    ''' With PasswordChar or UseSystemPasswordChar set, the screen shows masking characters while
    ''' Text still returns what was typed.
    ''' </summary>
    Private WithEvents Item608 As System.Windows.Forms.MaskedTextBox
    Friend Property Item608_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item608
        End Get
        Set(ByVal value As System.Windows.Forms.MaskedTextBox)
            Item608 = value
        End Set
    End Property

    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing when no entry is selected.
    ''' </summary>
    Private WithEvents Item609 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' In multi-select modes, SelectedIndices and SelectedItems list each selected entry, while
    ''' SelectedIndex gives only the first of them.
    ''' </summary>
    Friend Property Item609_Control As System.Windows.Forms.ListBox
        Get
            Return Item609
        End Get
        Set(ByVal value As System.Windows.Forms.ListBox)
            Item609 = value
        End Set
    End Property

    Private WithEvents Item610 As System.Windows.Forms.ListView
    ''' <summary>
    ''' Without FullRowSelect in Details view, a row is selected only by clicking within its first
    ''' column.
    ''' </summary>
    Friend Property Item610_Control As System.Windows.Forms.ListView
        Get
            Return Item610
        End Get
        Set(ByVal value As System.Windows.Forms.ListView)
            Item610 = value
        End Set
    End Property

    Private WithEvents Item611 As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting Enabled to False greys the Button and stops the user from clicking it.
    ''' </summary>
    Friend Property Item611_Control As System.Windows.Forms.Button
        Get
            Return Item611
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            Item611 = value
        End Set
    End Property

    Private WithEvents Item612 As System.Windows.Forms.RadioButton
    Friend Property Item612_Control As System.Windows.Forms.RadioButton
        Get
            Return Item612
        End Get
        Set(ByVal value As System.Windows.Forms.RadioButton)
            Item612 = value
        End Set
    End Property

    Private WithEvents Item613 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Typed text outside the range is clamped when committed, so typing 250 with Maximum 100
    ''' leaves Value at 100.
    ''' </summary>
    Friend Property Item613_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item613
        End Get
        Set(ByVal value As System.Windows.Forms.NumericUpDown)
            Item613 = value
        End Set
    End Property

    Private WithEvents Item614 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' MaxLength, 32767 by default, limits what the user types or pastes but not Text assigned from
    ''' code.
    ''' </summary>
    Friend Property Item614_Control As System.Windows.Forms.TextBox
        Get
            Return Item614
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            Item614 = value
        End Set
    End Property

    Private WithEvents Item615 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Lines returns Text split at its line breaks, one string per line, regardless of how word
    ''' wrap lays the text out.
    ''' </summary>
    Friend Property Item615_Control As System.Windows.Forms.TextBox
        Get
            Return Item615
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            Item615 = value
        End Set
    End Property

    Private WithEvents Item616 As System.Windows.Forms.MaskedTextBox
    Friend Property Item616_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item616
        End Get
        Set(ByVal value As System.Windows.Forms.MaskedTextBox)
            Item616 = value
        End Set
    End Property

    ''' <summary>
    ''' With the DropDown style, Text can hold typed input that matches no item, while SelectedIndex
    ''' stays -1.
    ''' </summary>
    Private WithEvents Item617 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' With the DropDownList style instead, Text can only be one of the items, and typing selects
    ''' an item by its leading characters.
    ''' </summary>
    Friend Property Item617_Control As System.Windows.Forms.ComboBox
        Get
            Return Item617
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            Item617 = value
        End Set
    End Property

    Private WithEvents Item618 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' With Multiline True the tabs wrap onto extra rows, while otherwise scroll arrows appear when
    ''' the tabs do not fit.
    ''' </summary>
    Friend Property Item618_Control As System.Windows.Forms.TabControl
        Get
            Return Item618
        End Get
        Set(ByVal value As System.Windows.Forms.TabControl)
            Item618 = value
        End Set
    End Property

    Private WithEvents Item619 As System.Windows.Forms.Button
    Friend Property Item619_Control As System.Windows.Forms.Button
        Get
            Return Item619
        End Get
        Set(ByVal value As System.Windows.Forms.Button)
            Item619 = value
        End Set
    End Property

    Private WithEvents Item620 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Links.Add(start, length) makes only that slice clickable, so for a 12-character Text, Add(6,
    ''' 6) links the last six characters.
    ''' </summary>
    Friend Property Item620_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item620
        End Get
        Set(ByVal value As System.Windows.Forms.LinkLabel)
            Item620 = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other TabControls, SelectedIndex here is -1 when no pages are present.
    ''' </summary>
    Private WithEvents Item621 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Setting a TabPage's Visible to False does not remove its tab, so hiding a tab means removing
    ''' the page from TabPages and adding it back later.
    ''' </summary>
    Friend Property Item621_Control As System.Windows.Forms.TabControl
        Get
            Return Item621
        End Get
        Set(ByVal value As System.Windows.Forms.TabControl)
            Item621 = value
        End Set
    End Property

    Private WithEvents Item622 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextChanged is raised on every keystroke and on each assignment that changes Text, so heavy
    ''' work in its handler runs often.
    ''' </summary>
    Friend Property Item622_Control As System.Windows.Forms.TextBox
        Get
            Return Item622
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            Item622 = value
        End Set
    End Property

    Private WithEvents Item623 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ErrorImage is shown when loading from ImageLocation fails, and InitialImage is shown while
    ''' an asynchronous load is running.
    ''' </summary>
    Friend Property Item623_Control As System.Windows.Forms.PictureBox
        Get
            Return Item623
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            Item623 = value
        End Set
    End Property

    Private WithEvents Item624 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A GroupBox does not scroll, so children placed outside its client area are clipped, and its
    ''' Text is drawn into the top border above that area.
    ''' </summary>
    Friend Property Item624_Control As System.Windows.Forms.GroupBox
        Get
            Return Item624
        End Get
        Set(ByVal value As System.Windows.Forms.GroupBox)
            Item624 = value
        End Set
    End Property

End Class
End Namespace
