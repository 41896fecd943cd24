Namespace micro
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private WithEvents Item625 As System.Windows.Forms.LinkLabel
    Friend Property Item625_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item625
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item625 = value
        End Set
    End Property
    Private WithEvents Item626 As System.Windows.Forms.LinkLabel
    Friend Property Item626_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item626
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item626 = value
        End Set
    End Property
    Private WithEvents Item627 As System.Windows.Forms.CheckBox
    Friend Property Item627_Control As System.Windows.Forms.CheckBox
        Get
            Return Item627
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item627 = value
        End Set
    End Property
    Private WithEvents Item628 As System.Windows.Forms.RadioButton
    Friend Property Item628_Control As System.Windows.Forms.RadioButton
        Get
            Return Item628
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item628 = value
        End Set
    End Property
    Private WithEvents Item629 As System.Windows.Forms.TabControl
    Friend Property Item629_Control As System.Windows.Forms.TabControl
        Get
            Return Item629
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item629 = value
        End Set
    End Property
    Private WithEvents Item630 As System.Windows.Forms.TabControl
    Friend Property Item630_Control As System.Windows.Forms.TabControl
        Get
            Return Item630
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item630 = value
        End Set
    End Property
    Private WithEvents Item631 As System.Windows.Forms.Button
    Friend Property Item631_Control As System.Windows.Forms.Button
        Get
            Return Item631
        End Get
        Set(value As System.Windows.Forms.Button)
            Item631 = value
        End Set
    End Property
    Private WithEvents Item632 As System.Windows.Forms.RichTextBox
    Friend Property Item632_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item632
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item632 = value
        End Set
    End Property
    Private WithEvents Item633 As System.Windows.Forms.LinkLabel
    Friend Property Item633_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item633
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item633 = value
        End Set
    End Property
    Private WithEvents Item634 As System.Windows.Forms.ComboBox
    Friend Property Item634_Control As System.Windows.Forms.ComboBox
        Get
            Return Item634
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item634 = value
        End Set
    End Property
    Private WithEvents Item635 As System.Windows.Forms.MaskedTextBox
    Friend Property Item635_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item635
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item635 = value
        End Set
    End Property
    Private WithEvents Item636 As System.Windows.Forms.MonthCalendar
    Friend Property Item636_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item636
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item636 = value
        End Set
    End Property
    Private WithEvents Item637 As System.Windows.Forms.CheckBox
    Friend Property Item637_Control As System.Windows.Forms.CheckBox
        Get
            Return Item637
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item637 = value
        End Set
    End Property
    Private WithEvents Item638 As System.Windows.Forms.TextBox
    Friend Property Item638_Control As System.Windows.Forms.TextBox
        Get
            Return Item638
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item638 = value
        End Set
    End Property
    Private WithEvents Item639 As System.Windows.Forms.NumericUpDown
    Friend Property Item639_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item639
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item639 = value
        End Set
    End Property
    Private WithEvents Item640 As System.Windows.Forms.GroupBox
    Friend Property Item640_Control As System.Windows.Forms.GroupBox
        Get
            Return Item640
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item640 = value
        End Set
    End Property
    Private WithEvents Item641 As System.Windows.Forms.ListView
    Friend Property Item641_Control As System.Windows.Forms.ListView
        Get
            Return Item641
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item641 = value
        End Set
    End Property
    Private WithEvents Item642 As System.Windows.Forms.RichTextBox
    Friend Property Item642_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item642
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item642 = value
        End Set
    End Property
    Private WithEvents Item643 As System.Windows.Forms.Label
    Friend Property Item643_Control As System.Windows.Forms.Label
        Get
            Return Item643
        End Get
        Set(value As System.Windows.Forms.Label)
            Item643 = value
        End Set
    End Property
    Private WithEvents Item644 As System.Windows.Forms.ProgressBar
    Friend Property Item644_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item644
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item644 = value
        End Set
    End Property
    Private WithEvents Item645 As System.Windows.Forms.Button
    Friend Property Item645_Control As System.Windows.Forms.Button
        Get
            Return Item645
        End Get
        Set(value As System.Windows.Forms.Button)
            Item645 = value
        End Set
    End Property
    Private WithEvents Item646 As System.Windows.Forms.TreeView
    Friend Property Item646_Control As System.Windows.Forms.TreeView
        Get
            Return Item646
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item646 = value
        End Set
    End Property
    Private WithEvents Item647 As System.Windows.Forms.RichTextBox
    Friend Property Item647_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item647
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item647 = value
        End Set
    End Property
    Private WithEvents Item648 As System.Windows.Forms.ProgressBar
    Friend Property Item648_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item648
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item648 = value
        End Set
    End Property
    Private WithEvents Item649 As System.Windows.Forms.ComboBox
    Friend Property Item649_Control As System.Windows.Forms.ComboBox
        Get
            Return Item649
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item649 = value
        End Set
    End Property
    Private WithEvents Item650 As System.Windows.Forms.Label
    Friend Property Item650_Control As System.Windows.Forms.Label
        Get
            Return Item650
        End Get
        Set(value As System.Windows.Forms.Label)
            Item650 = value
        End Set
    End Property
    Private WithEvents Item651 As System.Windows.Forms.TabControl
    Friend Property Item651_Control As System.Windows.Forms.TabControl
        Get
            Return Item651
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item651 = value
        End Set
    End Property
    Private WithEvents Item652 As System.Windows.Forms.LinkLabel
    Friend Property Item652_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item652
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item652 = value
        End Set
    End Property
    Private WithEvents Item653 As System.Windows.Forms.CheckBox
    Friend Property Item653_Control As System.Windows.Forms.CheckBox
        Get
            Return Item653
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item653 = value
        End Set
    End Property
    Private WithEvents Item654 As System.Windows.Forms.ComboBox
    Friend Property Item654_Control As System.Windows.Forms.ComboBox
        Get
            Return Item654
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item654 = value
        End Set
    End Property
    Private WithEvents Item655 As System.Windows.Forms.MaskedTextBox
    Friend Property Item655_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item655
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item655 = value
        End Set
    End Property
    Private WithEvents Item656 As System.Windows.Forms.MaskedTextBox
    Friend Property Item656_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item656
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item656 = value
        End Set
    End Property
    Private WithEvents Item657 As System.Windows.Forms.PictureBox
    Friend Property Item657_Control As System.Windows.Forms.PictureBox
        Get
            Return Item657
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item657 = value
        End Set
    End Property
    Private WithEvents Item658 As System.Windows.Forms.RadioButton
    Friend Property Item658_Control As System.Windows.Forms.RadioButton
        Get
            Return Item658
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item658 = value
        End Set
    End Property
    Private WithEvents Item659 As System.Windows.Forms.TextBox
    Friend Property Item659_Control As System.Windows.Forms.TextBox
        Get
            Return Item659
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item659 = value
        End Set
    End Property
    Private WithEvents Item660 As System.Windows.Forms.NumericUpDown
    Friend Property Item660_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item660
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item660 = value
        End Set
    End Property
    Private WithEvents Item661 As System.Windows.Forms.ProgressBar
    Friend Property Item661_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item661
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item661 = value
        End Set
    End Property
    Private WithEvents Item662 As System.Windows.Forms.Label
    Friend Property Item662_Control As System.Windows.Forms.Label
        Get
            Return Item662
        End Get
        Set(value As System.Windows.Forms.Label)
            Item662 = value
        End Set
    End Property
    Private WithEvents Item663 As System.Windows.Forms.NumericUpDown
    Friend Property Item663_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item663
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item663 = value
        End Set
    End Property
    Private WithEvents Item664 As System.Windows.Forms.MaskedTextBox
    Friend Property Item664_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item664
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item664 = value
        End Set
    End Property
    Private WithEvents Item665 As System.Windows.Forms.Label
    Friend Property Item665_Control As System.Windows.Forms.Label
        Get
            Return Item665
        End Get
        Set(value As System.Windows.Forms.Label)
            Item665 = value
        End Set
    End Property
    Private WithEvents Item666 As System.Windows.Forms.LinkLabel
    Friend Property Item666_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item666
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item666 = value
        End Set
    End Property
    Private WithEvents Item667 As System.Windows.Forms.MaskedTextBox
    Friend Property Item667_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item667
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item667 = value
        End Set
    End Property
    Private WithEvents Item668 As System.Windows.Forms.RadioButton
    Friend Property Item668_Control As System.Windows.Forms.RadioButton
        Get
            Return Item668
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item668 = value
        End Set
    End Property
    Private WithEvents Item669 As System.Windows.Forms.ListBox
    Friend Property Item669_Control As System.Windows.Forms.ListBox
        Get
            Return Item669
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item669 = value
        End Set
    End Property
    Private WithEvents Item670 As System.Windows.Forms.LinkLabel
    Friend Property Item670_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item670
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item670 = value
        End Set
    End Property
    Private WithEvents Item671 As System.Windows.Forms.ListView
    Friend Property Item671_Control As System.Windows.Forms.ListView
        Get
            Return Item671
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item671 = value
        End Set
    End Property
    Private WithEvents Item672 As System.Windows.Forms.TreeView
    Friend Property Item672_Control As System.Windows.Forms.TreeView
        Get
            Return Item672
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item672 = value
        End Set
    End Property
    Private WithEvents Item673 As System.Windows.Forms.ListView
    Friend Property Item673_Control As System.Windows.Forms.ListView
        Get
            Return Item673
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item673 = value
        End Set
    End Property
    Private WithEvents Item674 As System.Windows.Forms.Button
    Friend Property Item674_Control As System.Windows.Forms.Button
        Get
            Return Item674
        End Get
        Set(value As System.Windows.Forms.Button)
            Item674 = value
        End Set
    End Property
    Private WithEvents Item675 As System.Windows.Forms.Button
    Friend Property Item675_Control As System.Windows.Forms.Button
        Get
            Return Item675
        End Get
        Set(value As System.Windows.Forms.Button)
            Item675 = value
        End Set
    End Property
    Private WithEvents Item676 As System.Windows.Forms.CheckBox
    Friend Property Item676_Control As System.Windows.Forms.CheckBox
        Get
            Return Item676
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item676 = value
        End Set
    End Property
    Private WithEvents Item677 As System.Windows.Forms.TreeView
    Friend Property Item677_Control As System.Windows.Forms.TreeView
        Get
            Return Item677
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item677 = value
        End Set
    End Property
    Private WithEvents Item678 As System.Windows.Forms.RichTextBox
    Friend Property Item678_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item678
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item678 = value
        End Set
    End Property
    Private WithEvents Item679 As System.Windows.Forms.MaskedTextBox
    Friend Property Item679_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item679
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item679 = value
        End Set
    End Property
    Private WithEvents Item680 As System.Windows.Forms.LinkLabel
    Friend Property Item680_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item680
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item680 = value
        End Set
    End Property
    Private WithEvents Item681 As System.Windows.Forms.MonthCalendar
    Friend Property Item681_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item681
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item681 = value
        End Set
    End Property
    Private WithEvents Item682 As System.Windows.Forms.CheckBox
    Friend Property Item682_Control As System.Windows.Forms.CheckBox
        Get
            Return Item682
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item682 = value
        End Set
    End Property
    Private WithEvents Item683 As System.Windows.Forms.ListBox
    Friend Property Item683_Control As System.Windows.Forms.ListBox
        Get
            Return Item683
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item683 = value
        End Set
    End Property
    Private WithEvents Item684 As System.Windows.Forms.Button
    Friend Property Item684_Control As System.Windows.Forms.Button
        Get
            Return Item684
        End Get
        Set(value As System.Windows.Forms.Button)
            Item684 = value
        End Set
    End Property
    Private WithEvents Item685 As System.Windows.Forms.PictureBox
    Friend Property Item685_Control As System.Windows.Forms.PictureBox
        Get
            Return Item685
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item685 = value
        End Set
    End Property
    Private WithEvents Item686 As System.Windows.Forms.CheckBox
    Friend Property Item686_Control As System.Windows.Forms.CheckBox
        Get
            Return Item686
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item686 = value
        End Set
    End Property
End Class
End Namespace
