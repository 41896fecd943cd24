' Holds a run of Windows Forms control references on the form. Each is a WithEvents field paired
' with a Friend property whose getter returns the field and whose setter replaces it. The fields
' have no access modifier, so they are Private, and code elsewhere in the assembly reaches the
' controls only through these properties. Because the fields are WithEvents, each assignment
' through a setter moves any Handles-clause handlers in the class from the old control to the new
' one. Nothing here creates, sizes or adds a control to the form's Controls collection, so a
' property returns Nothing until something assigns it.
Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item874_Control reads and replaces the Item874 field directly, with no check or side effect,
    ''' so every later read returns whatever RichTextBox the last caller stored, including Nothing.
    ''' </summary>
    Friend Property Item874_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item874
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item874 = value
        End Set
    End Property
    ''' <summary>
    ''' The WithEvents keyword lets a method subscribe to this LinkLabel's events with a Handles
    ''' clause naming Item875; without it, any such clause would fail to compile.
    ''' </summary>
    WithEvents Item875 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The getter hands back the live control, not a copy, so a caller that edits its Text or Links
    ''' collection changes the same object the form holds in Item875.
    ''' </summary>
    Friend Property Item875_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item875
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            ' Storing a value triggers the WithEvents rewiring. Handlers come off the previous
            ' LinkLabel before the new one is stored and go onto it afterward, so the old control
            ' no longer reaches the Handles-clause methods. Assigning Nothing leaves no LinkLabel
            ' wired at all.
            Item875 = value
        End Set
    End Property
    ''' <summary>
    ''' As with every field in this class, a Button declared WithEvents but never assigned raises
    ''' nothing, so a Click handler tied to Item876 runs only after a Button instance is stored
    ''' here.
    ''' </summary>
    WithEvents Item876 As System.Windows.Forms.Button
    Friend Property Item876_Control As System.Windows.Forms.Button
        Get
            Return Item876
        End Get
        Set(value As System.Windows.Forms.Button)
            ' Assigning the Button that is already stored is harmless. Its handlers are removed
            ' and added back once, so the result is a single subscription, not a doubled one.
            Item876 = value
        End Set
    End Property
    ''' <summary>
    ''' Items, selection and DataSource belong to the ListBox instance itself. Swapping in a new
    ''' ListBox through Item877_Control means later reads see the new list, not the old one's
    ''' entries.
    ''' </summary>
    WithEvents Item877 As System.Windows.Forms.ListBox
    Friend Property Item877_Control As System.Windows.Forms.ListBox
        Get
            Return Item877
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item877 = value
        End Set
    End Property
    ''' <summary>
    ''' The Checked state lives on the CheckBox instance. Replacing the field neither carries it
    ''' over nor fires CheckedChanged on the new control by itself.
    ''' </summary>
    WithEvents Item878 As System.Windows.Forms.CheckBox
    Friend Property Item878_Control As System.Windows.Forms.CheckBox
        Get
            Return Item878
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item878 = value
        End Set
    End Property
    WithEvents Item879 As System.Windows.Forms.PictureBox
    Friend Property Item879_Control As System.Windows.Forms.PictureBox
        Get
            Return Item879
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item879 = value
        End Set
    End Property
    ''' <summary>
    ''' ComboBox handlers such as SelectedIndexChanged follow the field, so after a reassignment
    ''' they fire for the new combo's selections only.
    ''' </summary>
    WithEvents Item880 As System.Windows.Forms.ComboBox
    Friend Property Item880_Control As System.Windows.Forms.ComboBox
        Get
            Return Item880
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item880 = value
        End Set
    End Property
    WithEvents Item881 As System.Windows.Forms.ListBox
    Friend Property Item881_Control As System.Windows.Forms.ListBox
        Get
            Return Item881
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item881 = value
        End Set
    End Property
    WithEvents Item882 As System.Windows.Forms.ListBox
    Friend Property Item882_Control As System.Windows.Forms.ListBox
        Get
            Return Item882
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item882 = value
        End Set
    End Property
    ''' <summary>
    ''' Replacing the TabControl here does not move its TabPages or reparent anything. A new
    ''' instance must already hold its pages before callers read it through Item883_Control.
    ''' </summary>
    WithEvents Item883 As System.Windows.Forms.TabControl
    Friend Property Item883_Control As System.Windows.Forms.TabControl
        Get
            Return Item883
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item883 = value
        End Set
    End Property
    ''' <summary>
    ''' Minimum, Maximum and Value stay with each NumericUpDown instance. The setter transfers none
    ''' of them, so a replacement starts from its own settings.
    ''' </summary>
    WithEvents Item884 As System.Windows.Forms.NumericUpDown
    Friend Property Item884_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item884
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item884 = value
        End Set
    End Property
    ''' <summary>
    ''' RadioButton grouping depends on the parent container. Assigning the field alone places the
    ''' button in no group, so exclusivity with other radio buttons comes only from where the
    ''' instance sits.
    ''' </summary>
    WithEvents Item885 As System.Windows.Forms.RadioButton
    Friend Property Item885_Control As System.Windows.Forms.RadioButton
        Get
            Return Item885
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item885 = value
        End Set
    End Property
    WithEvents Item886 As System.Windows.Forms.ComboBox
    Friend Property Item886_Control As System.Windows.Forms.ComboBox
        Get
            Return Item886
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item886 = value
        End Set
    End Property
    WithEvents Item887 As System.Windows.Forms.TextBox
    Friend Property Item887_Control As System.Windows.Forms.TextBox
        Get
            Return Item887
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item887 = value
        End Set
    End Property
    WithEvents Item888 As System.Windows.Forms.ListBox
    Friend Property Item888_Control As System.Windows.Forms.ListBox
        Get
            Return Item888
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item888 = value
        End Set
    End Property
    WithEvents Item889 As System.Windows.Forms.Button
    Friend Property Item889_Control As System.Windows.Forms.Button
        Get
            Return Item889
        End Get
        Set(value As System.Windows.Forms.Button)
            Item889 = value
        End Set
    End Property
    ''' <summary>
    ''' A Panel stored here keeps its own child controls. Reassigning the field does not move those
    ''' children to the new Panel or remove them from the old one.
    ''' </summary>
    WithEvents Item890 As System.Windows.Forms.Panel
    Friend Property Item890_Control As System.Windows.Forms.Panel
        Get
            Return Item890
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item890 = value
        End Set
    End Property
    ''' <summary>
    ''' The ProgressBar setter copies no progress. Readers of Item891_Control see the Value of
    ''' whichever bar was assigned last, so progress written to an earlier instance is no longer
    ''' visible through it.
    ''' </summary>
    WithEvents Item891 As System.Windows.Forms.ProgressBar
    Friend Property Item891_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item891
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item891 = value
        End Set
    End Property
    WithEvents Item892 As System.Windows.Forms.CheckBox
    Friend Property Item892_Control As System.Windows.Forms.CheckBox
        Get
            Return Item892
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item892 = value
        End Set
    End Property
    WithEvents Item893 As System.Windows.Forms.RadioButton
    Friend Property Item893_Control As System.Windows.Forms.RadioButton
        Get
            Return Item893
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item893 = value
        End Set
    End Property
    WithEvents Item894 As System.Windows.Forms.ProgressBar
    Friend Property Item894_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item894
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item894 = value
        End Set
    End Property
    ''' <summary>
    ''' A GroupBox is reached by reference like the other containers, and its Controls collection is
    ''' untouched by the setter, so controls grouped inside it stay with that instance.
    ''' </summary>
    WithEvents Item895 As System.Windows.Forms.GroupBox
    Friend Property Item895_Control As System.Windows.Forms.GroupBox
        Get
            Return Item895
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item895 = value
        End Set
    End Property
    ''' <summary>
    ''' The Mask and the text typed against it belong to the MaskedTextBox instance, so a
    ''' replacement brings its own mask and starts with its own input.
    ''' </summary>
    WithEvents Item896 As System.Windows.Forms.MaskedTextBox
    Friend Property Item896_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item896
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item896 = value
        End Set
    End Property
    ''' <summary>
    ''' Nodes, expansion and selection state live on the TreeView. After a swap, handlers bound
    ''' through Handles Item897 respond only to the new tree's node events.
    ''' </summary>
    WithEvents Item897 As System.Windows.Forms.TreeView
    Friend Property Item897_Control As System.Windows.Forms.TreeView
        Get
            Return Item897
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item897 = value
        End Set
    End Property
    WithEvents Item898 As System.Windows.Forms.PictureBox
    Friend Property Item898_Control As System.Windows.Forms.PictureBox
        Get
            Return Item898
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item898 = value
        End Set
    End Property
    WithEvents Item899 As System.Windows.Forms.ListBox
    Friend Property Item899_Control As System.Windows.Forms.ListBox
        Get
            Return Item899
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item899 = value
        End Set
    End Property
    WithEvents Item900 As System.Windows.Forms.ProgressBar
    Friend Property Item900_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item900
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item900 = value
        End Set
    End Property
    WithEvents Item901 As System.Windows.Forms.ListBox
    Friend Property Item901_Control As System.Windows.Forms.ListBox
        Get
            Return Item901
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item901 = value
        End Set
    End Property
    WithEvents Item902 As System.Windows.Forms.TextBox
    Friend Property Item902_Control As System.Windows.Forms.TextBox
        Get
            Return Item902
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item902 = value
        End Set
    End Property
    WithEvents Item903 As System.Windows.Forms.Button
    Friend Property Item903_Control As System.Windows.Forms.Button
        Get
            Return Item903
        End Get
        Set(value As System.Windows.Forms.Button)
            Item903 = value
        End Set
    End Property
    WithEvents Item904 As System.Windows.Forms.PictureBox
    Friend Property Item904_Control As System.Windows.Forms.PictureBox
        Get
            Return Item904
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item904 = value
        End Set
    End Property
    WithEvents Item905 As System.Windows.Forms.Panel
    Friend Property Item905_Control As System.Windows.Forms.Panel
        Get
            Return Item905
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item905 = value
        End Set
    End Property
    WithEvents Item906 As System.Windows.Forms.TabControl
    Friend Property Item906_Control As System.Windows.Forms.TabControl
        Get
            Return Item906
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item906 = value
        End Set
    End Property
    WithEvents Item907 As System.Windows.Forms.ProgressBar
    Friend Property Item907_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item907
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item907 = value
        End Set
    End Property
    WithEvents Item908 As System.Windows.Forms.LinkLabel
    Friend Property Item908_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item908
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item908 = value
        End Set
    End Property
    WithEvents Item909 As System.Windows.Forms.GroupBox
    Friend Property Item909_Control As System.Windows.Forms.GroupBox
        Get
            Return Item909
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item909 = value
        End Set
    End Property
    ''' <summary>
    ''' Item910_Control returns the RichTextBox itself, so formatted content edited through it
    ''' changes the stored control, not a detached snapshot.
    ''' </summary>
    WithEvents Item910 As System.Windows.Forms.RichTextBox
    Friend Property Item910_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item910
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item910 = value
        End Set
    End Property
    WithEvents Item911 As System.Windows.Forms.TextBox
    Friend Property Item911_Control As System.Windows.Forms.TextBox
        Get
            Return Item911
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item911 = value
        End Set
    End Property
    WithEvents Item912 As System.Windows.Forms.ComboBox
    Friend Property Item912_Control As System.Windows.Forms.ComboBox
        Get
            Return Item912
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item912 = value
        End Set
    End Property
    WithEvents Item913 As System.Windows.Forms.LinkLabel
    Friend Property Item913_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item913
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item913 = value
        End Set
    End Property
    ''' <summary>
    ''' The selected range belongs to each MonthCalendar. Code that reads the selection through
    ''' Item914_Control gets it from the instance assigned most recently.
    ''' </summary>
    WithEvents Item914 As System.Windows.Forms.MonthCalendar
    Friend Property Item914_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item914
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item914 = value
        End Set
    End Property
    WithEvents Item915 As System.Windows.Forms.ProgressBar
    Friend Property Item915_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item915
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item915 = value
        End Set
    End Property
    WithEvents Item916 As System.Windows.Forms.RadioButton
    Friend Property Item916_Control As System.Windows.Forms.RadioButton
        Get
            Return Item916
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item916 = value
        End Set
    End Property
    ''' <summary>
    ''' Columns, items and View mode are properties of the ListView instance. Reassigning Item917
    ''' swaps all of them together, along with which control raises the Handles-clause events.
    ''' </summary>
    WithEvents Item917 As System.Windows.Forms.ListView
    Friend Property Item917_Control As System.Windows.Forms.ListView
        Get
            Return Item917
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item917 = value
        End Set
    End Property
    WithEvents Item918 As System.Windows.Forms.RadioButton
    Friend Property Item918_Control As System.Windows.Forms.RadioButton
        Get
            Return Item918
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item918 = value
        End Set
    End Property
    WithEvents Item919 As System.Windows.Forms.Panel
    Friend Property Item919_Control As System.Windows.Forms.Panel
        Get
            Return Item919
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item919 = value
        End Set
    End Property
    WithEvents Item920 As System.Windows.Forms.CheckBox
    Friend Property Item920_Control As System.Windows.Forms.CheckBox
        Get
            Return Item920
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item920 = value
        End Set
    End Property
    WithEvents Item921 As System.Windows.Forms.GroupBox
    Friend Property Item921_Control As System.Windows.Forms.GroupBox
        Get
            Return Item921
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item921 = value
        End Set
    End Property
    ''' <summary>
    ''' Item922 follows the same rule as the other TreeView field: replacing it rebinds
    ''' Handles-clause handlers, and the old tree's nodes stay reachable only through references
    ''' held elsewhere.
    ''' </summary>
    WithEvents Item922 As System.Windows.Forms.TreeView
    Friend Property Item922_Control As System.Windows.Forms.TreeView
        Get
            Return Item922
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item922 = value
        End Set
    End Property
    WithEvents Item923 As System.Windows.Forms.Button
    Friend Property Item923_Control As System.Windows.Forms.Button
        Get
            Return Item923
        End Get
        Set(value As System.Windows.Forms.Button)
            Item923 = value
        End Set
    End Property
    WithEvents Item924 As System.Windows.Forms.TextBox
    Friend Property Item924_Control As System.Windows.Forms.TextBox
        Get
            Return Item924
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item924 = value
        End Set
    End Property
    WithEvents Item925 As System.Windows.Forms.TabControl
    Friend Property Item925_Control As System.Windows.Forms.TabControl
        Get
            Return Item925
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item925 = value
        End Set
    End Property
    WithEvents Item926 As System.Windows.Forms.Panel
    Friend Property Item926_Control As System.Windows.Forms.Panel
        Get
            Return Item926
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item926 = value
        End Set
    End Property
    WithEvents Item927 As System.Windows.Forms.MaskedTextBox
    Friend Property Item927_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item927
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item927 = value
        End Set
    End Property
    ''' <summary>
    ''' Item928 is the only Label here. It is still declared WithEvents, so a Handles clause can
    ''' bind its Click or TextChanged events like those of the interactive controls.
    ''' </summary>
    WithEvents Item928 As System.Windows.Forms.Label
    Friend Property Item928_Control As System.Windows.Forms.Label
        Get
            Return Item928
        End Get
        Set(value As System.Windows.Forms.Label)
            Item928 = value
        End Set
    End Property
    WithEvents Item929 As System.Windows.Forms.LinkLabel
    Friend Property Item929_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item929
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item929 = value
        End Set
    End Property
    WithEvents Item930 As System.Windows.Forms.CheckBox
    Friend Property Item930_Control As System.Windows.Forms.CheckBox
        Get
            Return Item930
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item930 = value
        End Set
    End Property
    WithEvents Item931 As System.Windows.Forms.GroupBox
    Friend Property Item931_Control As System.Windows.Forms.GroupBox
        Get
            Return Item931
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item931 = value
        End Set
    End Property
    WithEvents Item932 As System.Windows.Forms.ProgressBar
    Friend Property Item932_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item932
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item932 = value
        End Set
    End Property
    WithEvents Item933 As System.Windows.Forms.ListBox
    Friend Property Item933_Control As System.Windows.Forms.ListBox
        Get
            Return Item933
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item933 = value
        End Set
    End Property
    ''' <summary>
    ''' Item934 is the second NumericUpDown. Its setter works independently of Item884_Control, so
    ''' the two fields can hold different instances, the same instance, or Nothing.
    ''' </summary>
    WithEvents Item934 As System.Windows.Forms.NumericUpDown
    Friend Property Item934_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item934
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item934 = value
        End Set
    End Property
    WithEvents Item935 As System.Windows.Forms.GroupBox
    Friend Property Item935_Control As System.Windows.Forms.GroupBox
        Get
            Return Item935
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item935 = value
        End Set
    End Property
    ''' <summary>
    ''' Item936 closes the run as another GroupBox. Like every property here, its getter and setter
    ''' add no validation, so a caller may store Nothing and later readers must check for it.
    ''' </summary>
    WithEvents Item936 As System.Windows.Forms.GroupBox
    Friend Property Item936_Control As System.Windows.Forms.GroupBox
        Get
            Return Item936
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            ' After this assignment, Handles-clause methods naming Item936 are attached to the new
            ' GroupBox, or to nothing if the value was Nothing.
            Item936 = value
        End Set
    End Property

End Class
End Namespace
