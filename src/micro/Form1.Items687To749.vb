' Holds part of Form1's control references: each entry pairs a Private WithEvents field, typed as
' a Windows Forms control, with a Friend property of the same name plus "_Control" that only reads
' or writes that field. Code elsewhere in the assembly goes through the property, while Handles
' clauses inside Form1 bind to the field. Because the fields are WithEvents, each assignment
' through a setter moves Form1's Handles-based event handlers from the previous control to the new
' one. The setters only store a reference and never add, remove, position or dispose a control.
Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Like every field below, this starts as Nothing until some code assigns it. Reading
    ''' Item687_Control before then yields Nothing, so callers must assign it before touching its
    ''' tab pages.
    ''' </summary>
    Private WithEvents Item687 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Friend limits this accessor to code in the same assembly. The setter does no checks, so
    ''' Nothing is accepted and simply leaves the field empty. Each property that follows repeats
    ''' this pass-through pattern.
    ''' </summary>
    Friend Property Item687_Control As System.Windows.Forms.TabControl
        Get
            Return Item687
        End Get
        Set(value As System.Windows.Forms.TabControl)
            ' Assigning a WithEvents field makes Visual Basic unhook any Form1 handlers declared
            ' with Handles Item687 from the old TabControl and hook them to the new value. Writing
            ' Nothing leaves those handlers attached to no control. The old control stays wherever
            ' it was, because only the reference changes.
            Item687 = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the panel through Item688_Control does not carry child controls across. They
    ''' remain in the old panel's Controls collection.
    ''' </summary>
    Private WithEvents Item688 As System.Windows.Forms.Panel
    Friend Property Item688_Control As System.Windows.Forms.Panel
        Get
            Return Item688
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item688 = value
        End Set
    End Property

    ''' <summary>
    ''' The setter of Item689_Control takes only a ProgressBar or a derived class. A value typed as
    ''' plain Control compiles only with Option Strict Off, and then throws InvalidCastException at
    ''' run time if the object is not a ProgressBar.
    ''' </summary>
    Private WithEvents Item689 As System.Windows.Forms.ProgressBar
    Friend Property Item689_Control As System.Windows.Forms.ProgressBar
        Get
            ' The getter returns the reference itself, not a copy. Setting Value or Maximum
            ' through it acts directly on the object held in Item689.
            Return Item689
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item689 = value
        End Set
    End Property

    ''' <summary>
    ''' Item690, Item728, Item732 and Item736 share the MonthCalendar type but are separate fields.
    ''' A Handles clause written for one does not follow assignments made to the others.
    ''' </summary>
    Private WithEvents Item690 As System.Windows.Forms.MonthCalendar
    Friend Property Item690_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item690
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item690 = value
        End Set
    End Property

    Private WithEvents Item691 As System.Windows.Forms.ProgressBar
    Friend Property Item691_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item691
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item691 = value
        End Set
    End Property

    Private WithEvents Item692 As System.Windows.Forms.ProgressBar
    Friend Property Item692_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item692
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item692 = value
        End Set
    End Property

    ''' <summary>
    ''' The list's items belong to the ListBox object, not to this field. Pointing Item693 at
    ''' another ListBox makes later reads see that control's items instead.
    ''' </summary>
    Private WithEvents Item693 As System.Windows.Forms.ListBox
    Friend Property Item693_Control As System.Windows.Forms.ListBox
        Get
            Return Item693
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item693 = value
        End Set
    End Property

    Private WithEvents Item694 As System.Windows.Forms.LinkLabel
    Friend Property Item694_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item694
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item694 = value
        End Set
    End Property

    Private WithEvents Item695 As System.Windows.Forms.CheckBox
    Friend Property Item695_Control As System.Windows.Forms.CheckBox
        Get
            Return Item695
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item695 = value
        End Set
    End Property

    ''' <summary>
    ''' Swapping the PictureBox through the setter does not dispose the previous one. That control
    ''' and any image it holds stay alive while anything else still references them.
    ''' </summary>
    Private WithEvents Item696 As System.Windows.Forms.PictureBox
    Friend Property Item696_Control As System.Windows.Forms.PictureBox
        Get
            Return Item696
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item696 = value
        End Set
    End Property

    ''' <summary>
    ''' TextBox is the exact type here, so a MaskedTextBox or RichTextBox cannot be assigned. Both
    ''' of those derive from TextBoxBase, not from TextBox.
    ''' </summary>
    Private WithEvents Item697 As System.Windows.Forms.TextBox
    Friend Property Item697_Control As System.Windows.Forms.TextBox
        Get
            Return Item697
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item697 = value
        End Set
    End Property

    Private WithEvents Item698 As System.Windows.Forms.Panel
    Friend Property Item698_Control As System.Windows.Forms.Panel
        Get
            Return Item698
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item698 = value
        End Set
    End Property

    ''' <summary>
    ''' Nodes belong to the TreeView object, so reassigning Item699 makes later reads through the
    ''' getter see the new control's nodes, not the old ones.
    ''' </summary>
    Private WithEvents Item699 As System.Windows.Forms.TreeView
    Friend Property Item699_Control As System.Windows.Forms.TreeView
        Get
            Return Item699
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item699 = value
        End Set
    End Property

    ''' <summary>
    ''' Item700 is independent of Item687 even though both are TabControls. Neither property keeps
    ''' the two in step.
    ''' </summary>
    Private WithEvents Item700 As System.Windows.Forms.TabControl
    Friend Property Item700_Control As System.Windows.Forms.TabControl
        Get
            Return Item700
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item700 = value
        End Set
    End Property

    Private WithEvents Item701 As System.Windows.Forms.TreeView
    Friend Property Item701_Control As System.Windows.Forms.TreeView
        Get
            Return Item701
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item701 = value
        End Set
    End Property

    Private WithEvents Item702 As System.Windows.Forms.Panel
    Friend Property Item702_Control As System.Windows.Forms.Panel
        Get
            Return Item702
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item702 = value
        End Set
    End Property

    ''' <summary>
    ''' Only a MaskedTextBox or a derived class is accepted here, because MaskedTextBox derives from
    ''' TextBoxBase rather than from TextBox.
    ''' </summary>
    Private WithEvents Item703 As System.Windows.Forms.MaskedTextBox
    Friend Property Item703_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item703
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item703 = value
        End Set
    End Property

    Private WithEvents Item704 As System.Windows.Forms.ProgressBar
    Friend Property Item704_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item704
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item704 = value
        End Set
    End Property

    Private WithEvents Item705 As System.Windows.Forms.GroupBox
    Friend Property Item705_Control As System.Windows.Forms.GroupBox
        Get
            Return Item705
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item705 = value
        End Set
    End Property

    ''' <summary>
    ''' The selection lives on the ComboBox object. A freshly created ComboBox with nothing selected
    ''' reports SelectedIndex as -1, so code reading it through Item706_Control right after a swap
    ''' should expect -1.
    ''' </summary>
    Private WithEvents Item706 As System.Windows.Forms.ComboBox
    Friend Property Item706_Control As System.Windows.Forms.ComboBox
        Get
            Return Item706
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item706 = value
        End Set
    End Property

    Private WithEvents Item707 As System.Windows.Forms.ProgressBar
    Friend Property Item707_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item707
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item707 = value
        End Set
    End Property

    Private WithEvents Item708 As System.Windows.Forms.PictureBox
    Friend Property Item708_Control As System.Windows.Forms.PictureBox
        Get
            Return Item708
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item708 = value
        End Set
    End Property

    ''' <summary>
    ''' If a Sub in Form1 is declared with Handles Item709.Click, it is bound through this field.
    ''' After the setter runs, clicks on the newly assigned Button reach that Sub, and clicks on the
    ''' old one no longer do.
    ''' </summary>
    Private WithEvents Item709 As System.Windows.Forms.Button
    Friend Property Item709_Control As System.Windows.Forms.Button
        Get
            Return Item709
        End Get
        Set(value As System.Windows.Forms.Button)
            Item709 = value
        End Set
    End Property

    ''' <summary>
    ''' With AutoCheck on, RadioButtons form a group by their shared parent container, not by these
    ''' fields. Item710 and Item730 act as one group only if they share a parent.
    ''' </summary>
    Private WithEvents Item710 As System.Windows.Forms.RadioButton
    Friend Property Item710_Control As System.Windows.Forms.RadioButton
        Get
            Return Item710
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item710 = value
        End Set
    End Property

    Private WithEvents Item711 As System.Windows.Forms.TextBox
    Friend Property Item711_Control As System.Windows.Forms.TextBox
        Get
            Return Item711
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item711 = value
        End Set
    End Property

    Private WithEvents Item712 As System.Windows.Forms.Label
    Friend Property Item712_Control As System.Windows.Forms.Label
        Get
            Return Item712
        End Get
        Set(value As System.Windows.Forms.Label)
            Item712 = value
        End Set
    End Property

    Private WithEvents Item713 As System.Windows.Forms.ProgressBar
    Friend Property Item713_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item713
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item713 = value
        End Set
    End Property

    Private WithEvents Item714 As System.Windows.Forms.TextBox
    Friend Property Item714_Control As System.Windows.Forms.TextBox
        Get
            Return Item714
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item714 = value
        End Set
    End Property

    ''' <summary>
    ''' RichTextBox also derives from TextBoxBase rather than TextBox, so this property and
    ''' Item697_Control or Item711_Control cannot take each other's controls.
    ''' </summary>
    Private WithEvents Item715 As System.Windows.Forms.RichTextBox
    Friend Property Item715_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item715
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item715 = value
        End Set
    End Property

    Private WithEvents Item716 As System.Windows.Forms.ListBox
    Friend Property Item716_Control As System.Windows.Forms.ListBox
        Get
            Return Item716
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item716 = value
        End Set
    End Property

    Private WithEvents Item717 As System.Windows.Forms.ComboBox
    Friend Property Item717_Control As System.Windows.Forms.ComboBox
        Get
            Return Item717
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item717 = value
        End Set
    End Property

    Private WithEvents Item718 As System.Windows.Forms.TreeView
    Friend Property Item718_Control As System.Windows.Forms.TreeView
        Get
            Return Item718
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item718 = value
        End Set
    End Property

    Private WithEvents Item719 As System.Windows.Forms.Button
    Friend Property Item719_Control As System.Windows.Forms.Button
        Get
            Return Item719
        End Get
        Set(value As System.Windows.Forms.Button)
            Item719 = value
        End Set
    End Property

    Private WithEvents Item720 As System.Windows.Forms.Panel
    Friend Property Item720_Control As System.Windows.Forms.Panel
        Get
            Return Item720
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item720 = value
        End Set
    End Property

    ''' <summary>
    ''' Item721 is a separate ProgressBar reference from Item689, Item691, Item692, Item704, Item707
    ''' and Item713. Updating one does not move any of the others.
    ''' </summary>
    Private WithEvents Item721 As System.Windows.Forms.ProgressBar
    Friend Property Item721_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item721
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item721 = value
        End Set
    End Property

    Private WithEvents Item722 As System.Windows.Forms.ComboBox
    Friend Property Item722_Control As System.Windows.Forms.ComboBox
        Get
            Return Item722
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item722 = value
        End Set
    End Property

    Private WithEvents Item723 As System.Windows.Forms.RichTextBox
    Friend Property Item723_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item723
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item723 = value
        End Set
    End Property

    Private WithEvents Item724 As System.Windows.Forms.Label
    Friend Property Item724_Control As System.Windows.Forms.Label
        Get
            Return Item724
        End Get
        Set(value As System.Windows.Forms.Label)
            Item724 = value
        End Set
    End Property

    ''' <summary>
    ''' Items and columns live on the ListView object itself. Reassigning Item725 changes which
    ''' control later reads see, and the new control's contents are not merged with the old one's.
    ''' </summary>
    Private WithEvents Item725 As System.Windows.Forms.ListView
    Friend Property Item725_Control As System.Windows.Forms.ListView
        Get
            Return Item725
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item725 = value
        End Set
    End Property

    Private WithEvents Item726 As System.Windows.Forms.Label
    Friend Property Item726_Control As System.Windows.Forms.Label
        Get
            Return Item726
        End Get
        Set(value As System.Windows.Forms.Label)
            Item726 = value
        End Set
    End Property

    ''' <summary>
    ''' Value read through the getter is a Decimal kept between the control's Minimum and Maximum.
    ''' On a new NumericUpDown these default to 0 and 100.
    ''' </summary>
    Private WithEvents Item727 As System.Windows.Forms.NumericUpDown
    Friend Property Item727_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item727
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item727 = value
        End Set
    End Property

    Private WithEvents Item728 As System.Windows.Forms.MonthCalendar
    Friend Property Item728_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item728
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item728 = value
        End Set
    End Property

    Private WithEvents Item729 As System.Windows.Forms.TreeView
    Friend Property Item729_Control As System.Windows.Forms.TreeView
        Get
            Return Item729
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item729 = value
        End Set
    End Property

    Private WithEvents Item730 As System.Windows.Forms.RadioButton
    Friend Property Item730_Control As System.Windows.Forms.RadioButton
        Get
            Return Item730
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item730 = value
        End Set
    End Property

    Private WithEvents Item731 As System.Windows.Forms.ListBox
    Friend Property Item731_Control As System.Windows.Forms.ListBox
        Get
            Return Item731
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item731 = value
        End Set
    End Property

    Private WithEvents Item732 As System.Windows.Forms.MonthCalendar
    Friend Property Item732_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item732
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item732 = value
        End Set
    End Property

    Private WithEvents Item733 As System.Windows.Forms.MaskedTextBox
    Friend Property Item733_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item733
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item733 = value
        End Set
    End Property

    ''' <summary>
    ''' Item734 follows the same pattern as Item727. Replacing either control through its setter
    ''' resets nothing on the other.
    ''' </summary>
    Private WithEvents Item734 As System.Windows.Forms.NumericUpDown
    Friend Property Item734_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item734
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item734 = value
        End Set
    End Property

    Private WithEvents Item735 As System.Windows.Forms.MaskedTextBox
    Friend Property Item735_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item735
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item735 = value
        End Set
    End Property

    Private WithEvents Item736 As System.Windows.Forms.MonthCalendar
    Friend Property Item736_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item736
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item736 = value
        End Set
    End Property

    Private WithEvents Item737 As System.Windows.Forms.TreeView
    Friend Property Item737_Control As System.Windows.Forms.TreeView
        Get
            Return Item737
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item737 = value
        End Set
    End Property

    Private WithEvents Item738 As System.Windows.Forms.Label
    Friend Property Item738_Control As System.Windows.Forms.Label
        Get
            Return Item738
        End Get
        Set(value As System.Windows.Forms.Label)
            Item738 = value
        End Set
    End Property

    Private WithEvents Item739 As System.Windows.Forms.ListView
    Friend Property Item739_Control As System.Windows.Forms.ListView
        Get
            Return Item739
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item739 = value
        End Set
    End Property

    ''' <summary>
    ''' Item740 is one of four ComboBox fields, with Item706, Item717 and Item722. A single handler
    ''' may list several of them in one Handles clause, and each setter then rewires only its own
    ''' field's share of that handler.
    ''' </summary>
    Private WithEvents Item740 As System.Windows.Forms.ComboBox
    Friend Property Item740_Control As System.Windows.Forms.ComboBox
        Get
            Return Item740
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item740 = value
        End Set
    End Property

    Private WithEvents Item741 As System.Windows.Forms.RichTextBox
    Friend Property Item741_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item741
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item741 = value
        End Set
    End Property

    Private WithEvents Item742 As System.Windows.Forms.PictureBox
    Friend Property Item742_Control As System.Windows.Forms.PictureBox
        Get
            Return Item742
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item742 = value
        End Set
    End Property

    Private WithEvents Item743 As System.Windows.Forms.TreeView
    Friend Property Item743_Control As System.Windows.Forms.TreeView
        Get
            Return Item743
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item743 = value
        End Set
    End Property

    ''' <summary>
    ''' As with the panels, replacing this GroupBox through the setter leaves any child controls in
    ''' the old GroupBox.
    ''' </summary>
    Private WithEvents Item744 As System.Windows.Forms.GroupBox
    Friend Property Item744_Control As System.Windows.Forms.GroupBox
        Get
            Return Item744
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item744 = value
        End Set
    End Property

    Private WithEvents Item745 As System.Windows.Forms.TreeView
    Friend Property Item745_Control As System.Windows.Forms.TreeView
        Get
            Return Item745
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item745 = value
        End Set
    End Property

    Private WithEvents Item746 As System.Windows.Forms.Panel
    Friend Property Item746_Control As System.Windows.Forms.Panel
        Get
            Return Item746
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item746 = value
        End Set
    End Property

    ''' <summary>
    ''' Item747 is the third TabControl field after Item687 and Item700. Each holds its own
    ''' TabPages, and none of the setters copies pages between them.
    ''' </summary>
    Private WithEvents Item747 As System.Windows.Forms.TabControl
    Friend Property Item747_Control As System.Windows.Forms.TabControl
        Get
            Return Item747
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item747 = value
        End Set
    End Property

    ''' <summary>
    ''' Item695 and Item748 are both CheckBox fields. A handler listing both in its Handles clause
    ''' fires for either control, and assigning through one property rewires only that one.
    ''' </summary>
    Private WithEvents Item748 As System.Windows.Forms.CheckBox
    Friend Property Item748_Control As System.Windows.Forms.CheckBox
        Get
            Return Item748
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item748 = value
        End Set
    End Property

    ''' <summary>
    ''' Being Private, Item749 is visible only to code inside Form1, including Handles clauses that
    ''' name it. Assigning it rewires those handlers in the same way the setters above do.
    ''' </summary>
    Private WithEvents Item749 As System.Windows.Forms.LinkLabel
#End Region

End Class
End Namespace
