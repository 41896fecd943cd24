Namespace micro
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exposes a run of WinForms controls to code elsewhere in the assembly through Friend
    ''' properties, each named after its backing field with a _Control suffix. Each getter returns
    ''' the field's object reference as it stands, and each setter stores the incoming value with no
    ''' check and no side effect of its own. Because the fields declared here are WithEvents, an
    ''' assignment through a setter moves any handlers whose Handles clause names that field from
    ''' the old control to the new one. Nothing here creates, parents, lays out or disposes a
    ''' control, so a setter changes only which object the field refers to, not what the form shows.
    ''' </summary>
    Friend Property Item749_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item749
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item749 = value
        End Set
    End Property

    ''' <summary>
    ''' Until an assignment runs, this field holds Nothing, so the getter below returns Nothing and
    ''' any caller that dereferences it would throw a NullReferenceException.
    ''' </summary>
    Private WithEvents Item750 As System.Windows.Forms.GroupBox
    Friend Property Item750_Control As System.Windows.Forms.GroupBox
        Get
            Return Item750
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            ' Storing a different GroupBox leaves the controls inside the old box where they are;
            ' they are not moved into the new one, and the old box stays in its parent's Controls
            ' collection.
            Item750 = value
        End Set
    End Property

    ''' <summary>
    ''' Item751 and Item768 and Item772 are three separate TreeView fields, so a handler whose
    ''' Handles clause names one of them does not respond to events raised by the other two.
    ''' </summary>
    Private WithEvents Item751 As System.Windows.Forms.TreeView
    Friend Property Item751_Control As System.Windows.Forms.TreeView
        Get
            Return Item751
        End Get
        Set(value As System.Windows.Forms.TreeView)
            ' The old TreeView keeps its own nodes after being replaced here; the new instance
            ' shows only the nodes it already holds, since the setter copies nothing across.
            Item751 = value
        End Set
    End Property

    ''' <summary>
    ''' Item752 is the first of five MonthCalendar fields in this class (752, 765, 771, 778, 793);
    ''' each keeps its own selected range, and no code in these members keeps them in step.
    ''' </summary>
    Private WithEvents Item752 As System.Windows.Forms.MonthCalendar
    Friend Property Item752_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item752
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item752 = value
        End Set
    End Property

    ''' <summary>
    ''' Item753 and Item754 are adjacent ComboBox fields but fully independent: items, selection and
    ''' handler bindings belong to each instance, and nothing here copies one into the other.
    ''' </summary>
    Private WithEvents Item753 As System.Windows.Forms.ComboBox
    Friend Property Item753_Control As System.Windows.Forms.ComboBox
        Get
            Return Item753
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item753 = value
        End Set
    End Property

    Private WithEvents Item754 As System.Windows.Forms.ComboBox
    Friend Property Item754_Control As System.Windows.Forms.ComboBox
        Get
            Return Item754
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            ' The setter passes its value straight through, so storing the same ComboBox that
            ' Item753 holds makes both properties return one object, and handlers bound through
            ' either field name then fire for that single control.
            Item754 = value
        End Set
    End Property

    ''' <summary>
    ''' Item755, Item756 and Item790 are Panel fields; as containers, their child controls belong to
    ''' whichever Panel object was populated, not to the field that happens to reference it.
    ''' </summary>
    Private WithEvents Item755 As System.Windows.Forms.Panel
    Friend Property Item755_Control As System.Windows.Forms.Panel
        Get
            Return Item755
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item755 = value
        End Set
    End Property

    Private WithEvents Item756 As System.Windows.Forms.Panel
    Friend Property Item756_Control As System.Windows.Forms.Panel
        Get
            Return Item756
        End Get
        Set(value As System.Windows.Forms.Panel)
            ' Assigning Nothing here detaches the Handles-clause handlers tied to Item756 from the
            ' previous panel, and the getter returns Nothing until another panel is stored.
            Item756 = value
        End Set
    End Property

    Private WithEvents Item757 As System.Windows.Forms.Label
    Friend Property Item757_Control As System.Windows.Forms.Label
        Get
            Return Item757
        End Get
        Set(value As System.Windows.Forms.Label)
            Item757 = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing this TabControl does not carry the tab pages or the selected tab across; the new
    ''' control's SelectedIndex and TabPages are whatever that instance already has.
    ''' </summary>
    Private WithEvents Item758 As System.Windows.Forms.TabControl
    Friend Property Item758_Control As System.Windows.Forms.TabControl
        Get
            Return Item758
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item758 = value
        End Set
    End Property

    ''' <summary>
    ''' Item759 and Item761 are Button fields; because they are WithEvents, a Click handler declared
    ''' with a Handles clause on either name follows whichever Button object the field currently
    ''' references.
    ''' </summary>
    Private WithEvents Item759 As System.Windows.Forms.Button
    Friend Property Item759_Control As System.Windows.Forms.Button
        Get
            Return Item759
        End Get
        Set(value As System.Windows.Forms.Button)
            Item759 = value
        End Set
    End Property

    Private WithEvents Item760 As System.Windows.Forms.ComboBox
    Friend Property Item760_Control As System.Windows.Forms.ComboBox
        Get
            Return Item760
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item760 = value
        End Set
    End Property

    Private WithEvents Item761 As System.Windows.Forms.Button
    Friend Property Item761_Control As System.Windows.Forms.Button
        Get
            Return Item761
        End Get
        Set(value As System.Windows.Forms.Button)
            Item761 = value
        End Set
    End Property

    ''' <summary>
    ''' Item762 and Item763 are consecutive TextBox fields; their Text values are independent, so
    ''' reading one through its property says nothing about the other.
    ''' </summary>
    Private WithEvents Item762 As System.Windows.Forms.TextBox
    Friend Property Item762_Control As System.Windows.Forms.TextBox
        Get
            Return Item762
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item762 = value
        End Set
    End Property

    Private WithEvents Item763 As System.Windows.Forms.TextBox
    Friend Property Item763_Control As System.Windows.Forms.TextBox
        Get
            Return Item763
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item763 = value
        End Set
    End Property

    ''' <summary>
    ''' Item764 is one of five MaskedTextBox fields here (764, 767, 769, 777, 802); each carries its
    ''' own Mask, and the setter neither copies a mask nor validates the incoming control's text
    ''' against one.
    ''' </summary>
    Private WithEvents Item764 As System.Windows.Forms.MaskedTextBox
    Friend Property Item764_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item764
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item764 = value
        End Set
    End Property

    Private WithEvents Item765 As System.Windows.Forms.MonthCalendar
    Friend Property Item765_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item765
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item765 = value
        End Set
    End Property

    Private WithEvents Item766 As System.Windows.Forms.TextBox
    Friend Property Item766_Control As System.Windows.Forms.TextBox
        Get
            Return Item766
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item766 = value
        End Set
    End Property

    Private WithEvents Item767 As System.Windows.Forms.MaskedTextBox
    Friend Property Item767_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item767
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item767 = value
        End Set
    End Property

    Private WithEvents Item768 As System.Windows.Forms.TreeView
    Friend Property Item768_Control As System.Windows.Forms.TreeView
        Get
            Return Item768
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item768 = value
        End Set
    End Property

    Private WithEvents Item769 As System.Windows.Forms.MaskedTextBox
    Friend Property Item769_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item769
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item769 = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the ProgressBar itself, not its Value; callers read or set Value on the
    ''' returned object, and the control rejects values outside its Minimum to Maximum range.
    ''' </summary>
    Private WithEvents Item770 As System.Windows.Forms.ProgressBar
    Friend Property Item770_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item770
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item770 = value
        End Set
    End Property

    Private WithEvents Item771 As System.Windows.Forms.MonthCalendar
    Friend Property Item771_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item771
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item771 = value
        End Set
    End Property

    ''' <summary>
    ''' Item772 is a TreeView distinct from Item751 and Item768, even though all three share a type
    ''' and a property shape.
    ''' </summary>
    Private WithEvents Item772 As System.Windows.Forms.TreeView
    Friend Property Item772_Control As System.Windows.Forms.TreeView
        Get
            Return Item772
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item772 = value
        End Set
    End Property

    Private WithEvents Item773 As System.Windows.Forms.TextBox
    Friend Property Item773_Control As System.Windows.Forms.TextBox
        Get
            Return Item773
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item773 = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing a PictureBox through this setter leaves the old box's Image attached to that old
    ''' object; the image is neither moved to the new box nor disposed here.
    ''' </summary>
    Private WithEvents Item774 As System.Windows.Forms.PictureBox
    Friend Property Item774_Control As System.Windows.Forms.PictureBox
        Get
            Return Item774
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item774 = value
        End Set
    End Property

    Private WithEvents Item775 As System.Windows.Forms.ComboBox
    Friend Property Item775_Control As System.Windows.Forms.ComboBox
        Get
            Return Item775
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item775 = value
        End Set
    End Property

    ''' <summary>
    ''' Item776 is one of four RadioButton fields (776, 789, 797, 801); whether two of them uncheck
    ''' each other depends on sharing a parent container, not on how these fields are named or
    ''' ordered.
    ''' </summary>
    Private WithEvents Item776 As System.Windows.Forms.RadioButton
    Friend Property Item776_Control As System.Windows.Forms.RadioButton
        Get
            Return Item776
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item776 = value
        End Set
    End Property

    Private WithEvents Item777 As System.Windows.Forms.MaskedTextBox
    Friend Property Item777_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item777
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item777 = value
        End Set
    End Property

    Private WithEvents Item778 As System.Windows.Forms.MonthCalendar
    Friend Property Item778_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item778
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item778 = value
        End Set
    End Property

    ''' <summary>
    ''' Item779 is a second TabControl field besides Item758, with its own pages and selection;
    ''' nothing in these members links the two.
    ''' </summary>
    Private WithEvents Item779 As System.Windows.Forms.TabControl
    Friend Property Item779_Control As System.Windows.Forms.TabControl
        Get
            Return Item779
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item779 = value
        End Set
    End Property

    Private WithEvents Item780 As System.Windows.Forms.GroupBox
    Friend Property Item780_Control As System.Windows.Forms.GroupBox
        Get
            Return Item780
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item780 = value
        End Set
    End Property

    Private WithEvents Item781 As System.Windows.Forms.PictureBox
    Friend Property Item781_Control As System.Windows.Forms.PictureBox
        Get
            Return Item781
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item781 = value
        End Set
    End Property

    ''' <summary>
    ''' Item782 and Item798 are CheckBox fields whose Checked state lives on each instance, so
    ''' swapping the referenced control changes the state callers see through the getter.
    ''' </summary>
    Private WithEvents Item782 As System.Windows.Forms.CheckBox
    Friend Property Item782_Control As System.Windows.Forms.CheckBox
        Get
            Return Item782
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item782 = value
        End Set
    End Property

    Private WithEvents Item783 As System.Windows.Forms.ProgressBar
    Friend Property Item783_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item783
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item783 = value
        End Set
    End Property

    ''' <summary>
    ''' Item784 and Item785 are adjacent LinkLabel fields that, like Item749 and Item810, share a
    ''' type but hold separate links and separate handler bindings.
    ''' </summary>
    Private WithEvents Item784 As System.Windows.Forms.LinkLabel
    Friend Property Item784_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item784
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item784 = value
        End Set
    End Property

    Private WithEvents Item785 As System.Windows.Forms.LinkLabel
    Friend Property Item785_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item785
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item785 = value
        End Set
    End Property

    ''' <summary>
    ''' Item786 and Item787 are RichTextBox fields; formatted content stays on each instance, so
    ''' replacing one through its setter does not carry rich text across.
    ''' </summary>
    Private WithEvents Item786 As System.Windows.Forms.RichTextBox
    Friend Property Item786_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item786
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item786 = value
        End Set
    End Property

    Private WithEvents Item787 As System.Windows.Forms.RichTextBox
    Friend Property Item787_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item787
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item787 = value
        End Set
    End Property

    Private WithEvents Item788 As System.Windows.Forms.Label
    Friend Property Item788_Control As System.Windows.Forms.Label
        Get
            Return Item788
        End Get
        Set(value As System.Windows.Forms.Label)
            Item788 = value
        End Set
    End Property

    Private WithEvents Item789 As System.Windows.Forms.RadioButton
    Friend Property Item789_Control As System.Windows.Forms.RadioButton
        Get
            Return Item789
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item789 = value
        End Set
    End Property

    Private WithEvents Item790 As System.Windows.Forms.Panel
    Friend Property Item790_Control As System.Windows.Forms.Panel
        Get
            Return Item790
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item790 = value
        End Set
    End Property

    ''' <summary>
    ''' Item791 and Item803 are ListView fields; items, columns and selection belong to each
    ''' instance, and the setter copies none of them.
    ''' </summary>
    Private WithEvents Item791 As System.Windows.Forms.ListView
    Friend Property Item791_Control As System.Windows.Forms.ListView
        Get
            Return Item791
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item791 = value
        End Set
    End Property

    Private WithEvents Item792 As System.Windows.Forms.PictureBox
    Friend Property Item792_Control As System.Windows.Forms.PictureBox
        Get
            Return Item792
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item792 = value
        End Set
    End Property

    Private WithEvents Item793 As System.Windows.Forms.MonthCalendar
    Friend Property Item793_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item793
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item793 = value
        End Set
    End Property

    Private WithEvents Item794 As System.Windows.Forms.TextBox
    Friend Property Item794_Control As System.Windows.Forms.TextBox
        Get
            Return Item794
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item794 = value
        End Set
    End Property

    ''' <summary>
    ''' The property hands back the NumericUpDown control, not a number; callers must read its Value
    ''' themselves, and the control rejects a Value set outside Minimum to Maximum.
    ''' </summary>
    Private WithEvents Item795 As System.Windows.Forms.NumericUpDown
    Friend Property Item795_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item795
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item795 = value
        End Set
    End Property

    ''' <summary>
    ''' Item796 and Item807 are ListBox fields whose item lists are separate, so a selection-change
    ''' handler bound to one does not react to changes in the other.
    ''' </summary>
    Private WithEvents Item796 As System.Windows.Forms.ListBox
    Friend Property Item796_Control As System.Windows.Forms.ListBox
        Get
            Return Item796
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item796 = value
        End Set
    End Property

    Private WithEvents Item797 As System.Windows.Forms.RadioButton
    Friend Property Item797_Control As System.Windows.Forms.RadioButton
        Get
            Return Item797
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item797 = value
        End Set
    End Property

    Private WithEvents Item798 As System.Windows.Forms.CheckBox
    Friend Property Item798_Control As System.Windows.Forms.CheckBox
        Get
            Return Item798
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item798 = value
        End Set
    End Property

    Private WithEvents Item799 As System.Windows.Forms.PictureBox
    Friend Property Item799_Control As System.Windows.Forms.PictureBox
        Get
            Return Item799
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item799 = value
        End Set
    End Property

    Private WithEvents Item800 As System.Windows.Forms.ComboBox
    Friend Property Item800_Control As System.Windows.Forms.ComboBox
        Get
            Return Item800
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item800 = value
        End Set
    End Property

    Private WithEvents Item801 As System.Windows.Forms.RadioButton
    Friend Property Item801_Control As System.Windows.Forms.RadioButton
        Get
            Return Item801
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item801 = value
        End Set
    End Property

    Private WithEvents Item802 As System.Windows.Forms.MaskedTextBox
    Friend Property Item802_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item802
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item802 = value
        End Set
    End Property

    Private WithEvents Item803 As System.Windows.Forms.ListView
    Friend Property Item803_Control As System.Windows.Forms.ListView
        Get
            Return Item803
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item803 = value
        End Set
    End Property

    ''' <summary>
    ''' Item804 is one of seven TextBox fields here (762, 763, 766, 773, 794, 804, 806, 809 minus
    ''' none); each property exposes a distinct instance unless the same object is assigned to more
    ''' than one field.
    ''' </summary>
    Private WithEvents Item804 As System.Windows.Forms.TextBox
    Friend Property Item804_Control As System.Windows.Forms.TextBox
        Get
            Return Item804
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item804 = value
        End Set
    End Property

    Private WithEvents Item805 As System.Windows.Forms.ComboBox
    Friend Property Item805_Control As System.Windows.Forms.ComboBox
        Get
            Return Item805
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item805 = value
        End Set
    End Property

    Private WithEvents Item806 As System.Windows.Forms.TextBox
    Friend Property Item806_Control As System.Windows.Forms.TextBox
        Get
            Return Item806
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item806 = value
        End Set
    End Property

    Private WithEvents Item807 As System.Windows.Forms.ListBox
    Friend Property Item807_Control As System.Windows.Forms.ListBox
        Get
            Return Item807
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item807 = value
        End Set
    End Property

    ''' <summary>
    ''' Item808, like Item757 and Item788, is a Label held WithEvents, so even its Click handlers
    ''' follow the instance stored here when the property is reassigned.
    ''' </summary>
    Private WithEvents Item808 As System.Windows.Forms.Label
    Friend Property Item808_Control As System.Windows.Forms.Label
        Get
            Return Item808
        End Get
        Set(value As System.Windows.Forms.Label)
            Item808 = value
        End Set
    End Property

    Private WithEvents Item809 As System.Windows.Forms.TextBox
    Friend Property Item809_Control As System.Windows.Forms.TextBox
        Get
            Return Item809
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item809 = value
        End Set
    End Property

    ''' <summary>
    ''' Item810 is a LinkLabel; a LinkClicked handler named through this field detaches from the
    ''' previous label and attaches to the new one on assignment.
    ''' </summary>
    Private WithEvents Item810 As System.Windows.Forms.LinkLabel
    Friend Property Item810_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item810
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item810 = value
        End Set
    End Property

    ''' <summary>
    ''' Item811 is the last GroupBox in this run, after Item750 and Item780, and follows the same
    ''' rule: its setter swaps the reference without moving the old box's children.
    ''' </summary>
    Private WithEvents Item811 As System.Windows.Forms.GroupBox
    Friend Property Item811_Control As System.Windows.Forms.GroupBox
        Get
            Return Item811
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item811 = value
        End Set
    End Property
End Class
End Namespace
