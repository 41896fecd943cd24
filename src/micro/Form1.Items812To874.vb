Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Each control in this region is held in a Private WithEvents field paired with a Friend
    ''' property named after it with a _Control suffix. Code elsewhere in the same assembly can read
    ''' or replace the control through the property, while the field itself stays private to Form1.
    ''' The same field-and-property pattern repeats for every item from Item812 to Item873.
    ''' </summary>
    Private WithEvents Item812 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The getter returns the field's reference itself, not a copy, so a caller that changes
    ''' Checked or Text on the result changes the control on the form. Until something assigns the
    ''' field, the getter returns Nothing.
    ''' </summary>
    Friend Property Item812_Control As System.Windows.Forms.CheckBox
        Get
            Return Item812
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            ' Because the field is WithEvents, this assignment detaches any Handles-clause
            ' handlers in Form1 from the old CheckBox and attaches them to value. For example, a
            ' handler declared with Handles Item812.CheckedChanged would stop hearing the old box
            ' and start hearing the new one. Assigning Nothing leaves such handlers attached to no
            ' control.
            Item812 = value
        End Set
    End Property
    Private WithEvents Item813 As System.Windows.Forms.Button
    Friend Property Item813_Control As System.Windows.Forms.Button
        Get
            Return Item813
        End Get
        Set(value As System.Windows.Forms.Button)
            ' Only the field changes here. The new Button is not added to any Controls collection
            ' or positioned, so it stays off the form unless it already has a parent or a caller
            ' adds it. The previous button is neither removed nor disposed by this setter.
            Item813 = value
        End Set
    End Property
    Private WithEvents Item814 As System.Windows.Forms.PictureBox
    Friend Property Item814_Control As System.Windows.Forms.PictureBox
        Get
            Return Item814
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            ' Assigning the instance the field already holds does not double any subscription. The
            ' WithEvents setter removes handlers from the current object before adding them to the
            ' new one, so the same PictureBox ends up subscribed once.
            Item814 = value
        End Set
    End Property
    Private WithEvents Item815 As System.Windows.Forms.RichTextBox
    Friend Property Item815_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item815
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            ' No check is made on value, so any RichTextBox is accepted, including Nothing. Code
            ' that reads Item815_Control afterwards must allow for a Nothing result.
            Item815 = value
        End Set
    End Property
    Private WithEvents Item816 As System.Windows.Forms.RadioButton
    Friend Property Item816_Control As System.Windows.Forms.RadioButton
        Get
            Return Item816
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            ' With AutoCheck on, a RadioButton unchecks its siblings only within the same parent
            ' container. Which of the RadioButton fields here exclude each other therefore depends
            ' on where each instance is parented, not on their order in this region.
            Item816 = value
        End Set
    End Property
    Private WithEvents Item817 As System.Windows.Forms.Label
    Friend Property Item817_Control As System.Windows.Forms.Label
        Get
            Return Item817
        End Get
        Set(value As System.Windows.Forms.Label)
            ' Like the other setters, this one takes effect at once. Any layout that depends on
            ' the label's size or text is not recomputed by this setter itself.
            Item817 = value
        End Set
    End Property
    Private WithEvents Item818 As System.Windows.Forms.Button
    Friend Property Item818_Control As System.Windows.Forms.Button
        Get
            Return Item818
        End Get
        Set(value As System.Windows.Forms.Button)
            Item818 = value
        End Set
    End Property
    Private WithEvents Item819 As System.Windows.Forms.MaskedTextBox
    Friend Property Item819_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item819
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            ' The Text of a MaskedTextBox is shaped by its Mask and TextMaskFormat. Callers
            ' reading through Item819_Control or Item820_Control get the form those settings
            ' dictate rather than the raw keystrokes.
            Item819 = value
        End Set
    End Property
    Private WithEvents Item820 As System.Windows.Forms.MaskedTextBox
    Friend Property Item820_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item820
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item820 = value
        End Set
    End Property
    Private WithEvents Item821 As System.Windows.Forms.GroupBox
    Friend Property Item821_Control As System.Windows.Forms.GroupBox
        Get
            Return Item821
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            ' Swapping a GroupBox through this setter does not move its children. Controls
            ' parented inside the old group keep that parent, so replacing Item821 alone leaves
            ' them attached to the old instance.
            Item821 = value
        End Set
    End Property
    Private WithEvents Item822 As System.Windows.Forms.ProgressBar
    Friend Property Item822_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item822
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            ' Setting Value on the returned ProgressBar outside Minimum to Maximum throws
            ' ArgumentOutOfRangeException. With the default range of 0 to 100, Value = 150 fails,
            ' while Value = 100 shows a full bar.
            Item822 = value
        End Set
    End Property
    Private WithEvents Item823 As System.Windows.Forms.MonthCalendar
    Friend Property Item823_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item823
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            ' The MonthCalendar passed in is stored as is, with no change to its MinDate, MaxDate
            ' or selection. Any date limits a caller relies on therefore travel with the instance
            ' supplied.
            Item823 = value
        End Set
    End Property
    Private WithEvents Item824 As System.Windows.Forms.LinkLabel
    Friend Property Item824_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item824
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            ' Only handlers declared with a Handles clause follow the field to a new LinkLabel. A
            ' LinkClicked handler attached with AddHandler stays on the old instance after this
            ' assignment.
            Item824 = value
        End Set
    End Property
    Private WithEvents Item825 As System.Windows.Forms.ListView
    Friend Property Item825_Control As System.Windows.Forms.ListView
        Get
            Return Item825
        End Get
        Set(value As System.Windows.Forms.ListView)
            ' The Items collection belongs to each ListView instance. Replacing the control here
            ' drops access to the old rows rather than carrying them over.
            Item825 = value
        End Set
    End Property
    Private WithEvents Item826 As System.Windows.Forms.CheckBox
    Friend Property Item826_Control As System.Windows.Forms.CheckBox
        Get
            Return Item826
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item826 = value
        End Set
    End Property
    Private WithEvents Item827 As System.Windows.Forms.GroupBox
    Friend Property Item827_Control As System.Windows.Forms.GroupBox
        Get
            Return Item827
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            ' A second GroupBox field follows the same rules as Item821. Its children are tied to
            ' whichever instance they were added to, not to this field.
            Item827 = value
        End Set
    End Property
    Private WithEvents Item828 As System.Windows.Forms.RadioButton
    Friend Property Item828_Control As System.Windows.Forms.RadioButton
        Get
            Return Item828
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            ' Replacing this RadioButton does not copy its Checked state. The new instance starts
            ' with whatever state it was given before being passed in.
            Item828 = value
        End Set
    End Property
    Private WithEvents Item829 As System.Windows.Forms.PictureBox
    Friend Property Item829_Control As System.Windows.Forms.PictureBox
        Get
            Return Item829
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item829 = value
        End Set
    End Property
    Private WithEvents Item830 As System.Windows.Forms.RichTextBox
    Friend Property Item830_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item830
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item830 = value
        End Set
    End Property
    Private WithEvents Item831 As System.Windows.Forms.Panel
    Friend Property Item831_Control As System.Windows.Forms.Panel
        Get
            Return Item831
        End Get
        Set(value As System.Windows.Forms.Panel)
            ' A Panel swapped in here brings its own Controls collection. Children of the previous
            ' panel are not transferred.
            Item831 = value
        End Set
    End Property
    Private WithEvents Item832 As System.Windows.Forms.ListBox
    Friend Property Item832_Control As System.Windows.Forms.ListBox
        Get
            Return Item832
        End Get
        Set(value As System.Windows.Forms.ListBox)
            ' SelectedIndex on the returned ListBox is -1 when nothing is selected, so code using
            ' it to index Items must test for that first.
            Item832 = value
        End Set
    End Property
    Private WithEvents Item833 As System.Windows.Forms.Label
    Friend Property Item833_Control As System.Windows.Forms.Label
        Get
            Return Item833
        End Get
        Set(value As System.Windows.Forms.Label)
            Item833 = value
        End Set
    End Property
    Private WithEvents Item834 As System.Windows.Forms.Label
    Friend Property Item834_Control As System.Windows.Forms.Label
        Get
            Return Item834
        End Get
        Set(value As System.Windows.Forms.Label)
            Item834 = value
        End Set
    End Property
    Private WithEvents Item835 As System.Windows.Forms.ComboBox
    Friend Property Item835_Control As System.Windows.Forms.ComboBox
        Get
            Return Item835
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            ' When no entry is chosen, SelectedItem is Nothing and SelectedIndex is -1. With the
            ' DropDown style, the typed Text need not match any item.
            Item835 = value
        End Set
    End Property
    Private WithEvents Item836 As System.Windows.Forms.LinkLabel
    Friend Property Item836_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item836
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            ' Item836 is held like Item824. A replacement loses AddHandler subscriptions but keeps
            ' those declared with Handles Item836.
            Item836 = value
        End Set
    End Property
    Private WithEvents Item837 As System.Windows.Forms.RadioButton
    Friend Property Item837_Control As System.Windows.Forms.RadioButton
        Get
            Return Item837
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item837 = value
        End Set
    End Property
    Private WithEvents Item838 As System.Windows.Forms.ListBox
    Friend Property Item838_Control As System.Windows.Forms.ListBox
        Get
            Return Item838
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item838 = value
        End Set
    End Property
    Private WithEvents Item839 As System.Windows.Forms.ListView
    Friend Property Item839_Control As System.Windows.Forms.ListView
        Get
            Return Item839
        End Get
        Set(value As System.Windows.Forms.ListView)
            ' Each ListView keeps its own SelectedItems collection. A caller holding a reference
            ' obtained before a replacement keeps reading the old control's selection.
            Item839 = value
        End Set
    End Property
    Private WithEvents Item840 As System.Windows.Forms.RadioButton
    Friend Property Item840_Control As System.Windows.Forms.RadioButton
        Get
            Return Item840
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item840 = value
        End Set
    End Property
    Private WithEvents Item841 As System.Windows.Forms.Label
    Friend Property Item841_Control As System.Windows.Forms.Label
        Get
            Return Item841
        End Get
        Set(value As System.Windows.Forms.Label)
            Item841 = value
        End Set
    End Property
    Private WithEvents Item842 As System.Windows.Forms.TreeView
    Friend Property Item842_Control As System.Windows.Forms.TreeView
        Get
            Return Item842
        End Get
        Set(value As System.Windows.Forms.TreeView)
            ' SelectedNode on the returned TreeView is Nothing until a node is selected, so
            ' callers must check it before use.
            Item842 = value
        End Set
    End Property
    Private WithEvents Item843 As System.Windows.Forms.LinkLabel
    Friend Property Item843_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item843
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item843 = value
        End Set
    End Property
    Private WithEvents Item844 As System.Windows.Forms.Panel
    Friend Property Item844_Control As System.Windows.Forms.Panel
        Get
            Return Item844
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item844 = value
        End Set
    End Property
    Private WithEvents Item845 As System.Windows.Forms.NumericUpDown
    Friend Property Item845_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item845
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            ' Value must lie between Minimum and Maximum, which default to 0 and 100, or the
            ' assignment throws ArgumentOutOfRangeException. For example, Value = 101 on a default
            ' control fails.
            Item845 = value
        End Set
    End Property
    Private WithEvents Item846 As System.Windows.Forms.ComboBox
    Friend Property Item846_Control As System.Windows.Forms.ComboBox
        Get
            Return Item846
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item846 = value
        End Set
    End Property
    Private WithEvents Item847 As System.Windows.Forms.TreeView
    Friend Property Item847_Control As System.Windows.Forms.TreeView
        Get
            Return Item847
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item847 = value
        End Set
    End Property
    Private WithEvents Item848 As System.Windows.Forms.Button
    Friend Property Item848_Control As System.Windows.Forms.Button
        Get
            Return Item848
        End Get
        Set(value As System.Windows.Forms.Button)
            Item848 = value
        End Set
    End Property
    Private WithEvents Item849 As System.Windows.Forms.NumericUpDown
    Friend Property Item849_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item849
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            ' Item849 follows the same range rule as Item845, but each instance keeps its own
            ' Minimum and Maximum. A value valid for one need not be valid for the other.
            Item849 = value
        End Set
    End Property
    Private WithEvents Item850 As System.Windows.Forms.ProgressBar
    Friend Property Item850_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item850
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            ' With Style set to Marquee, the bar animates regardless of Value, so progress written
            ' to Item850 shows only in the Blocks or Continuous styles.
            Item850 = value
        End Set
    End Property
    Private WithEvents Item851 As System.Windows.Forms.MonthCalendar
    Friend Property Item851_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item851
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item851 = value
        End Set
    End Property
    Private WithEvents Item852 As System.Windows.Forms.Panel
    Friend Property Item852_Control As System.Windows.Forms.Panel
        Get
            Return Item852
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item852 = value
        End Set
    End Property
    Private WithEvents Item853 As System.Windows.Forms.TextBox
    Friend Property Item853_Control As System.Windows.Forms.TextBox
        Get
            Return Item853
        End Get
        Set(value As System.Windows.Forms.TextBox)
            ' Text typed beyond MaxLength is refused by the TextBox itself. Values assigned
            ' through code are not checked by this setter.
            Item853 = value
        End Set
    End Property
    Private WithEvents Item854 As System.Windows.Forms.CheckBox
    Friend Property Item854_Control As System.Windows.Forms.CheckBox
        Get
            Return Item854
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item854 = value
        End Set
    End Property
    Private WithEvents Item855 As System.Windows.Forms.Button
    Friend Property Item855_Control As System.Windows.Forms.Button
        Get
            Return Item855
        End Get
        Set(value As System.Windows.Forms.Button)
            Item855 = value
        End Set
    End Property
    Private WithEvents Item856 As System.Windows.Forms.ListBox
    Friend Property Item856_Control As System.Windows.Forms.ListBox
        Get
            Return Item856
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item856 = value
        End Set
    End Property
    Private WithEvents Item857 As System.Windows.Forms.PictureBox
    Friend Property Item857_Control As System.Windows.Forms.PictureBox
        Get
            Return Item857
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item857 = value
        End Set
    End Property
    Private WithEvents Item858 As System.Windows.Forms.NumericUpDown
    Friend Property Item858_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item858
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            ' Item858 is a third NumericUpDown with independent limits. Range checks happen on the
            ' instance returned here, not in this property.
            Item858 = value
        End Set
    End Property
    Private WithEvents Item859 As System.Windows.Forms.MonthCalendar
    Friend Property Item859_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item859
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item859 = value
        End Set
    End Property
    Private WithEvents Item860 As System.Windows.Forms.TextBox
    Friend Property Item860_Control As System.Windows.Forms.TextBox
        Get
            Return Item860
        End Get
        Set(value As System.Windows.Forms.TextBox)
            ' The getter returns the live TextBox, so reading Text always reflects current input
            ' rather than a saved value.
            Item860 = value
        End Set
    End Property
    Private WithEvents Item861 As System.Windows.Forms.ProgressBar
    Friend Property Item861_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item861
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item861 = value
        End Set
    End Property
    Private WithEvents Item862 As System.Windows.Forms.MaskedTextBox
    Friend Property Item862_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item862
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            ' MaskCompleted stays False while required mask positions are unfilled, which callers
            ' can test before using Text.
            Item862 = value
        End Set
    End Property
    Private WithEvents Item863 As System.Windows.Forms.TextBox
    Friend Property Item863_Control As System.Windows.Forms.TextBox
        Get
            Return Item863
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item863 = value
        End Set
    End Property
    Private WithEvents Item864 As System.Windows.Forms.GroupBox
    Friend Property Item864_Control As System.Windows.Forms.GroupBox
        Get
            Return Item864
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            ' As with the other GroupBox fields, this setter stores the reference only. It does
            ' not reparent or dispose anything.
            Item864 = value
        End Set
    End Property
    Private WithEvents Item865 As System.Windows.Forms.Label
    Friend Property Item865_Control As System.Windows.Forms.Label
        Get
            Return Item865
        End Get
        Set(value As System.Windows.Forms.Label)
            Item865 = value
        End Set
    End Property
    Private WithEvents Item866 As System.Windows.Forms.LinkLabel
    Friend Property Item866_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item866
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            ' LinkVisited does not change on a click by itself; a LinkClicked handler has to set
            ' it.
            Item866 = value
        End Set
    End Property
    Private WithEvents Item867 As System.Windows.Forms.CheckBox
    Friend Property Item867_Control As System.Windows.Forms.CheckBox
        Get
            Return Item867
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            ' With ThreeState set to True, CheckState can be Indeterminate while Checked still
            ' reads True, so callers that must tell the two apart should test CheckState.
            Item867 = value
        End Set
    End Property
    Private WithEvents Item868 As System.Windows.Forms.ListView
    Friend Property Item868_Control As System.Windows.Forms.ListView
        Get
            Return Item868
        End Get
        Set(value As System.Windows.Forms.ListView)
            ' An empty SelectedItems collection means no row is selected; indexing it at 0 in that
            ' case throws.
            Item868 = value
        End Set
    End Property
    Private WithEvents Item869 As System.Windows.Forms.MonthCalendar
    Friend Property Item869_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item869
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            ' SelectionRange covers at most MaxSelectionCount days, which defaults to 7.
            Item869 = value
        End Set
    End Property
    Private WithEvents Item870 As System.Windows.Forms.Label
    Friend Property Item870_Control As System.Windows.Forms.Label
        Get
            Return Item870
        End Get
        Set(value As System.Windows.Forms.Label)
            Item870 = value
        End Set
    End Property
    Private WithEvents Item871 As System.Windows.Forms.ListBox
    Friend Property Item871_Control As System.Windows.Forms.ListBox
        Get
            Return Item871
        End Get
        Set(value As System.Windows.Forms.ListBox)
            ' A ListBox with SelectionMode set to MultiExtended reports only one SelectedIndex, so
            ' code needing every choice reads SelectedIndices.
            Item871 = value
        End Set
    End Property
    Private WithEvents Item872 As System.Windows.Forms.ComboBox
    Friend Property Item872_Control As System.Windows.Forms.ComboBox
        Get
            Return Item872
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            ' Whether Text can differ from the listed items depends on DropDownStyle; DropDownList
            ' restricts input to the entries.
            Item872 = value
        End Set
    End Property
    Private WithEvents Item873 As System.Windows.Forms.CheckBox
    Friend Property Item873_Control As System.Windows.Forms.CheckBox
        Get
            Return Item873
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            ' CheckedChanged fires on each change of Checked, including changes made from code, so
            ' assigning the same value does not raise it.
            Item873 = value
        End Set
    End Property
    ''' <summary>
    ''' Item874 has no matching _Control property, so only Form1's own code can reach it, and like
    ''' the other fields it holds Nothing until assigned.
    ''' </summary>
    Private WithEvents Item874 As System.Windows.Forms.RichTextBox
#End Region

End Class
End Namespace
