Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' Friend exposes the control to the rest of the assembly only. The backing field stays
    ''' Private, so all outside access goes through this accessor.
    ''' </summary>
    Friend Property Item375_Control As TreeView
        Get
            ' The getter hands back the control instance itself, since controls are reference
            ' types. A change made through the returned object shows on the form directly.
            Return Item375
        End Get
        Set(value As TreeView)
            ' Assigning a WithEvents field makes VB detach every Handles-clause handler from the
            ' old control and attach it to the new one. Swapping the control here therefore moves
            ' the form's event wiring with it.
            Item375 = value
        End Set
    End Property
    ''' <summary>
    ''' Passing Nothing to the setter leaves this field empty and detaches its handlers, and the
    ''' getter then returns Nothing. Code that reads the accessor must allow for that.
    ''' </summary>
    Private WithEvents Item375 As TreeView
    Friend Property Item376_Control As GroupBox
        Get
            Return Item376
        End Get
        Set(value As GroupBox)
            ' The setter only replaces the field reference. It neither adds the new control to any
            ' Controls collection nor removes or disposes the old one, so a control assigned here
            ' shows on screen only if it already has a parent.
            Item376 = value
        End Set
    End Property
    ''' <summary>
    ''' A GroupBox places its children at coordinates relative to its own client area. Moving or
    ''' hiding this box therefore moves or hides everything inside it together.
    ''' </summary>
    Private WithEvents Item376 As GroupBox
    Friend Property Item377_Control As PictureBox
        Get
            Return Item377
        End Get
        Set(value As PictureBox)
            Item377 = value
        End Set
    End Property
    ''' <summary>
    ''' Ownership of each image assigned to this PictureBox stays with the code that assigned it.
    ''' Replacing Image does not dispose the earlier image.
    ''' </summary>
    Private WithEvents Item377 As PictureBox
    Friend Property Item378_Control As GroupBox
        Get
            Return Item378
        End Get
        Set(value As GroupBox)
            Item378 = value
        End Set
    End Property
    Private WithEvents Item378 As GroupBox
    Friend Property Item379_Control As ComboBox
        Get
            Return Item379
        End Get
        Set(value As ComboBox)
            Item379 = value
        End Set
    End Property
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is chosen, so with three items the possible values are -1,
    ''' 0, 1 and 2. SelectedIndexChanged is raised when code sets SelectedIndex, not only when the
    ''' user picks an item.
    ''' </summary>
    Private WithEvents Item379 As ComboBox
    Friend Property Item380_Control As RadioButton
        Get
            Return Item380
        End Get
        Set(value As RadioButton)
            Item380 = value
        End Set
    End Property
    ''' <summary>
    ''' With AutoCheck on, checking a RadioButton clears the other RadioButtons that share its
    ''' parent container. Which of the form's radio buttons exclude each other depends on the
    ''' control each one sits in, not on these fields.
    ''' </summary>
    Private WithEvents Item380 As RadioButton
    Friend Property Item381_Control As Button
        Get
            Return Item381
        End Get
        Set(value As Button)
            Item381 = value
        End Set
    End Property
    ''' <summary>
    ''' PerformClick raises the same Click event from code that a user click raises, so any Click
    ''' handler runs in both cases.
    ''' </summary>
    Private WithEvents Item381 As Button
    Friend Property Item382_Control As ListView
        Get
            Return Item382
        End Get
        Set(value As ListView)
            Item382 = value
        End Set
    End Property
    ''' <summary>
    ''' In Details view a ListView draws items only under defined Columns, so with no columns the
    ''' Items exist but nothing shows. Wrapping bulk adds in BeginUpdate and EndUpdate avoids a
    ''' repaint for each item.
    ''' </summary>
    Private WithEvents Item382 As ListView
    Friend Property Item383_Control As Panel
        Get
            Return Item383
        End Get
        Set(value As Panel)
            Item383 = value
        End Set
    End Property
    ''' <summary>
    ''' With AutoScroll set, a Panel shows scroll bars once a child reaches past its client area. A
    ''' child whose right edge lies at 500 in a panel 400 pixels wide produces a horizontal bar.
    ''' </summary>
    Private WithEvents Item383 As Panel
    Friend Property Item384_Control As MonthCalendar
        Get
            Return Item384
        End Get
        Set(value As MonthCalendar)
            Item384 = value
        End Set
    End Property
    ''' <summary>
    ''' MonthCalendar allows a selection of up to MaxSelectionCount days. SelectionRange returns a
    ''' start and an end date and not a single value.
    ''' </summary>
    Private WithEvents Item384 As MonthCalendar
    Friend Property Item385_Control As RichTextBox
        Get
            Return Item385
        End Get
        Set(value As RichTextBox)
            Item385 = value
        End Set
    End Property
    ''' <summary>
    ''' RichTextBox keeps formatting in Rtf, while Text returns only the plain characters. Assigning
    ''' Text replaces the content and drops all formatting, so styled content must be saved and
    ''' restored through Rtf.
    ''' </summary>
    Private WithEvents Item385 As RichTextBox
    Friend Property Item386_Control As ListView
        Get
            Return Item386
        End Get
        Set(value As ListView)
            Item386 = value
        End Set
    End Property
    Private WithEvents Item386 As ListView
    Friend Property Item387_Control As TreeView
        Get
            Return Item387
        End Get
        Set(value As TreeView)
            Item387 = value
        End Set
    End Property
    ''' <summary>
    ''' SelectedNode is Nothing until a node is selected. Nodes holds only the roots, and each child
    ''' sits in its parent's own Nodes, so finding a deep node takes a recursive walk or Find with
    ''' searchAllChildren set to True.
    ''' </summary>
    Private WithEvents Item387 As TreeView
    Friend Property Item388_Control As LinkLabel
        Get
            Return Item388
        End Get
        Set(value As LinkLabel)
            Item388 = value
        End Set
    End Property
    ''' <summary>
    ''' A LinkLabel only raises LinkClicked and opens nothing by itself. LinkVisited stays False
    ''' unless handler code sets it.
    ''' </summary>
    Private WithEvents Item388 As LinkLabel
    Friend Property Item389_Control As TreeView
        Get
            Return Item389
        End Get
        Set(value As TreeView)
            Item389 = value
        End Set
    End Property
    Private WithEvents Item389 As TreeView
    Friend Property Item390_Control As CheckBox
        Get
            Return Item390
        End Get
        Set(value As CheckBox)
            Item390 = value
        End Set
    End Property
    ''' <summary>
    ''' When ThreeState is on, Checked reads True for both the Checked and the Indeterminate state,
    ''' so code that must tell them apart reads CheckState instead.
    ''' </summary>
    Private WithEvents Item390 As CheckBox
    Friend Property Item391_Control As MaskedTextBox
        Get
            Return Item391
        End Get
        Set(value As MaskedTextBox)
            Item391 = value
        End Set
    End Property
    ''' <summary>
    ''' For MaskedTextBox, what Text returns depends on TextMaskFormat, so a mask change can alter
    ''' what the rest of the application reads back.
    ''' </summary>
    Private WithEvents Item391 As MaskedTextBox
    Friend Property Item392_Control As NumericUpDown
        Get
            Return Item392
        End Get
        Set(value As NumericUpDown)
            Item392 = value
        End Set
    End Property
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal. Setting it outside Minimum..Maximum throws
    ''' ArgumentOutOfRangeException, so Minimum and Maximum must be set before Value when all three
    ''' change.
    ''' </summary>
    Private WithEvents Item392 As NumericUpDown
    Friend Property Item393_Control As TextBox
        Get
            Return Item393
        End Get
        Set(value As TextBox)
            Item393 = value
        End Set
    End Property
    ''' <summary>
    ''' TextChanged fires for assignments from code as well as for typing. A handler that writes a
    ''' different value back to Text therefore re-enters itself unless it guards against that.
    ''' </summary>
    Private WithEvents Item393 As TextBox
    Friend Property Item394_Control As MonthCalendar
        Get
            Return Item394
        End Get
        Set(value As MonthCalendar)
            Item394 = value
        End Set
    End Property
    ''' <summary>
    ''' Dates outside MinDate..MaxDate cannot be selected on this calendar. The user cannot click
    ''' them, and SetDate with such a date throws ArgumentOutOfRangeException.
    ''' </summary>
    Private WithEvents Item394 As MonthCalendar
    Friend Property Item395_Control As PictureBox
        Get
            Return Item395
        End Get
        Set(value As PictureBox)
            Item395 = value
        End Set
    End Property
    Private WithEvents Item395 As PictureBox
    Friend Property Item396_Control As ListView
        Get
            Return Item396
        End Get
        Set(value As ListView)
            Item396 = value
        End Set
    End Property
    Private WithEvents Item396 As ListView
    Friend Property Item397_Control As ProgressBar
        Get
            Return Item397
        End Get
        Set(value As ProgressBar)
            Item397 = value
        End Set
    End Property
    ''' <summary>
    ''' ProgressBar.Value must lie within Minimum..Maximum or assignment throws. For example, with
    ''' Minimum 0 and Maximum 100, setting 101 fails instead of clamping.
    ''' </summary>
    Private WithEvents Item397 As ProgressBar
    Friend Property Item398_Control As PictureBox
        Get
            Return Item398
        End Get
        Set(value As PictureBox)
            Item398 = value
        End Set
    End Property
    Private WithEvents Item398 As PictureBox
    Friend Property Item399_Control As Button
        Get
            Return Item399
        End Get
        Set(value As Button)
            Item399 = value
        End Set
    End Property
    Private WithEvents Item399 As Button
    Friend Property Item400_Control As LinkLabel
        Get
            Return Item400
        End Get
        Set(value As LinkLabel)
            Item400 = value
        End Set
    End Property
    Private WithEvents Item400 As LinkLabel
    Friend Property Item401_Control As Button
        Get
            Return Item401
        End Get
        Set(value As Button)
            Item401 = value
        End Set
    End Property
    Private WithEvents Item401 As Button
    Friend Property Item402_Control As ListBox
        Get
            Return Item402
        End Get
        Set(value As ListBox)
            Item402 = value
        End Set
    End Property
    ''' <summary>
    ''' In the MultiSimple and MultiExtended selection modes, SelectedIndex reports only one
    ''' selected index, and SelectedIndices holds all of them. With SelectionMode None, setting
    ''' SelectedIndex throws.
    ''' </summary>
    Private WithEvents Item402 As ListBox
    Friend Property Item403_Control As CheckBox
        Get
            Return Item403
        End Get
        Set(value As CheckBox)
            Item403 = value
        End Set
    End Property
    Private WithEvents Item403 As CheckBox
    Friend Property Item404_Control As ListBox
        Get
            Return Item404
        End Get
        Set(value As ListBox)
            Item404 = value
        End Set
    End Property
    Private WithEvents Item404 As ListBox
    Friend Property Item405_Control As RadioButton
        Get
            Return Item405
        End Get
        Set(value As RadioButton)
            Item405 = value
        End Set
    End Property
    Private WithEvents Item405 As RadioButton
    Friend Property Item406_Control As LinkLabel
        Get
            Return Item406
        End Get
        Set(value As LinkLabel)
            Item406 = value
        End Set
    End Property
    Private WithEvents Item406 As LinkLabel
    Friend Property Item407_Control As MaskedTextBox
        Get
            Return Item407
        End Get
        Set(value As MaskedTextBox)
            Item407 = value
        End Set
    End Property
    ''' <summary>
    ''' MaskCompleted turns True only once every required mask position holds valid input. A partly
    ''' filled box reads False even though Text already has characters.
    ''' </summary>
    Private WithEvents Item407 As MaskedTextBox
    Friend Property Item408_Control As TreeView
        Get
            Return Item408
        End Get
        Set(value As TreeView)
            Item408 = value
        End Set
    End Property
    ''' <summary>
    ''' FullPath joins node texts with PathSeparator, a backslash by default. A node "B" under root
    ''' "A" therefore gives "A\B".
    ''' </summary>
    Private WithEvents Item408 As TreeView
    Friend Property Item409_Control As RadioButton
        Get
            Return Item409
        End Get
        Set(value As RadioButton)
            Item409 = value
        End Set
    End Property
    Private WithEvents Item409 As RadioButton
    Friend Property Item410_Control As LinkLabel
        Get
            Return Item410
        End Get
        Set(value As LinkLabel)
            Item410 = value
        End Set
    End Property
    Private WithEvents Item410 As LinkLabel
    Friend Property Item411_Control As Panel
        Get
            Return Item411
        End Get
        Set(value As Panel)
            Item411 = value
        End Set
    End Property
    Private WithEvents Item411 As Panel
    Friend Property Item412_Control As ProgressBar
        Get
            Return Item412
        End Get
        Set(value As ProgressBar)
            Item412 = value
        End Set
    End Property
    ''' <summary>
    ''' PerformStep and Increment clamp instead of throwing. With Maximum 100, Step 10 and Value 95,
    ''' PerformStep leaves Value at 100.
    ''' </summary>
    Private WithEvents Item412 As ProgressBar
    Friend Property Item413_Control As PictureBox
        Get
            Return Item413
        End Get
        Set(value As PictureBox)
            Item413 = value
        End Set
    End Property
    Private WithEvents Item413 As PictureBox
    Friend Property Item414_Control As RadioButton
        Get
            Return Item414
        End Get
        Set(value As RadioButton)
            Item414 = value
        End Set
    End Property
    Private WithEvents Item414 As RadioButton
    Friend Property Item415_Control As GroupBox
        Get
            Return Item415
        End Get
        Set(value As GroupBox)
            Item415 = value
        End Set
    End Property
    ''' <summary>
    ''' Enabled passes down to children. Disabling this GroupBox shows every control inside it as
    ''' disabled, whatever each child's own Enabled value is.
    ''' </summary>
    Private WithEvents Item415 As GroupBox
    Friend Property Item416_Control As Button
        Get
            Return Item416
        End Get
        Set(value As Button)
            Item416 = value
        End Set
    End Property
    Private WithEvents Item416 As Button
    Friend Property Item417_Control As CheckBox
        Get
            Return Item417
        End Get
        Set(value As CheckBox)
            Item417 = value
        End Set
    End Property
    ''' <summary>
    ''' Without ThreeState the user can only toggle between Checked and Unchecked, but code can
    ''' still set CheckState to Indeterminate.
    ''' </summary>
    Private WithEvents Item417 As CheckBox
    Friend Property Item418_Control As GroupBox
        Get
            Return Item418
        End Get
        Set(value As GroupBox)
            Item418 = value
        End Set
    End Property
    Private WithEvents Item418 As GroupBox
    Friend Property Item419_Control As NumericUpDown
        Get
            Return Item419
        End Get
        Set(value As NumericUpDown)
            Item419 = value
        End Set
    End Property
    ''' <summary>
    ''' The up arrow adds Increment and stops at Maximum. With Increment 0.25, Value 9.90 and
    ''' Maximum 10, one press gives 10, not 10.15. DecimalPlaces changes only how many digits are
    ''' displayed.
    ''' </summary>
    Private WithEvents Item419 As NumericUpDown
    Friend Property Item420_Control As Panel
        Get
            Return Item420
        End Get
        Set(value As Panel)
            Item420 = value
        End Set
    End Property
    Private WithEvents Item420 As Panel
    Friend Property Item421_Control As TextBox
        Get
            Return Item421
        End Get
        Set(value As TextBox)
            Item421 = value
        End Set
    End Property
    ''' <summary>
    ''' MaxLength limits only what the user types, with a default of 32767 characters. Text assigned
    ''' from code is not cut to that length.
    ''' </summary>
    Private WithEvents Item421 As TextBox
    Friend Property Item422_Control As PictureBox
        Get
            Return Item422
        End Get
        Set(value As PictureBox)
            Item422 = value
        End Set
    End Property
    Private WithEvents Item422 As PictureBox
    Friend Property Item423_Control As Button
        Get
            Return Item423
        End Get
        Set(value As Button)
            Item423 = value
        End Set
    End Property
    Private WithEvents Item423 As Button
    Friend Property Item424_Control As MonthCalendar
        Get
            Return Item424
        End Get
        Set(value As MonthCalendar)
            Item424 = value
        End Set
    End Property
    Private WithEvents Item424 As MonthCalendar
    Friend Property Item425_Control As LinkLabel
        Get
            Return Item425
        End Get
        Set(value As LinkLabel)
            Item425 = value
        End Set
    End Property
    ''' <summary>
    ''' LinkArea marks which characters form the link. With Start 6 and Length 4 on "Visit here",
    ''' only "here" is underlined and clickable.
    ''' </summary>
    Private WithEvents Item425 As LinkLabel
    Friend Property Item426_Control As TextBox
        Get
            Return Item426
        End Get
        Set(value As TextBox)
            Item426 = value
        End Set
    End Property
    Private WithEvents Item426 As TextBox
    Friend Property Item427_Control As ProgressBar
        Get
            Return Item427
        End Get
        Set(value As ProgressBar)
            Item427 = value
        End Set
    End Property
    ''' <summary>
    ''' In Marquee style the bar ignores Value and animates continuously, and MarqueeAnimationSpeed
    ''' sets the pace. Setting Value has no visible effect until Style returns to Blocks or
    ''' Continuous.
    ''' </summary>
    Private WithEvents Item427 As ProgressBar
    Friend Property Item428_Control As MaskedTextBox
        Get
            Return Item428
        End Get
        Set(value As MaskedTextBox)
            Item428 = value
        End Set
    End Property
    Private WithEvents Item428 As MaskedTextBox
    Friend Property Item429_Control As ListView
        Get
            Return Item429
        End Get
        Set(value As ListView)
            Item429 = value
        End Set
    End Property
    ''' <summary>
    ''' SelectedItems is empty when nothing is selected, so reading SelectedItems(0) without first
    ''' checking Count throws.
    ''' </summary>
    Private WithEvents Item429 As ListView
    Friend Property Item430_Control As ListBox
        Get
            Return Item430
        End Get
        Set(value As ListBox)
            Item430 = value
        End Set
    End Property
    ''' <summary>
    ''' Items holds objects, and each row shows DisplayMember's property if one is named, otherwise
    ''' the object's ToString result.
    ''' </summary>
    Private WithEvents Item430 As ListBox
    Friend Property Item431_Control As ListView
        Get
            Return Item431
        End Get
        Set(value As ListView)
            Item431 = value
        End Set
    End Property
    Private WithEvents Item431 As ListView
    Friend Property Item432_Control As Panel
        Get
            Return Item432
        End Get
        Set(value As Panel)
            Item432 = value
        End Set
    End Property
    ''' <summary>
    ''' BorderStyle defaults to None, so an empty Panel with the form's BackColor cannot be seen at
    ''' run time.
    ''' </summary>
    Private WithEvents Item432 As Panel
    Friend Property Item433_Control As MonthCalendar
        Get
            Return Item433
        End Get
        Set(value As MonthCalendar)
            Item433 = value
        End Set
    End Property
    Private WithEvents Item433 As MonthCalendar
    Friend Property Item434_Control As Label
        Get
            Return Item434
        End Get
        Set(value As Label)
            Item434 = value
        End Set
    End Property
    ''' <summary>
    ''' With UseMnemonic on, an ampersand marks an access key. Text "A&amp;B" shows "AB" with B
    ''' underlined, and "&amp;&amp;" shows one literal ampersand.
    ''' </summary>
    Private WithEvents Item434 As Label
    Friend Property Item435_Control As LinkLabel
        Get
            Return Item435
        End Get
        Set(value As LinkLabel)
            Item435 = value
        End Set
    End Property
    Private WithEvents Item435 As LinkLabel
    Friend Property Item436_Control As Panel
        Get
            Return Item436
        End Get
        Set(value As Panel)
            ' The Panel passed here replaces the field only. Child controls of the previous Panel
            ' stay inside that Panel and do not move to the new one.
            Item436 = value
        End Set
    End Property

    ''' <summary>
    ''' Item436 declares its field after a blank line, unlike the entries above. The
    ''' accessor-then-field pairing still holds for it.
    ''' </summary>
    Private WithEvents Item436 As Panel
    ''' <summary>
    ''' Item437 has no Friend accessor, so only code inside Form1 can reach this PictureBox. Being
    ''' WithEvents, it still connects any Handles clauses declared in this class.
    ''' </summary>
    Private WithEvents Item437 As PictureBox

#End Region

End Class
End Namespace
