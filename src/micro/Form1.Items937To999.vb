Namespace micro
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because this field is declared WithEvents, reassigning it moves every Handles Item937
    ''' handler: they are unhooked from the old ListBox and hooked to the new one. That also holds
    ''' when the assignment comes through the Friend property below.
    ''' </summary>
    Private WithEvents Item937 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Code elsewhere in the assembly gets the same ListBox reference the form holds, not a copy.
    ''' Changing Items or SelectedIndex through this property therefore changes the control on
    ''' screen.
    ''' </summary>
    Friend Property Item937_Control As System.Windows.Forms.ListBox
        Get
            ' Returns Nothing until something assigns the field, so callers that may run before
            ' the form's controls exist must check for Nothing.
            Return Item937
        End Get
        Set(value As System.Windows.Forms.ListBox)
            ' Only swaps the reference. The old ListBox is not disposed or removed from any
            ' Controls collection, and the new one is not added to one, so a replacement stays
            ' invisible unless the caller parents it. Assigning Nothing unhooks its Handles
            ' handlers.
            Item937 = value
        End Set
    End Property
    ''' <summary>
    ''' Same field-and-property pair as Item937. Nothing in this pair disposes an Image set on the
    ''' PictureBox, before or after the reference is swapped.
    ''' </summary>
    Private WithEvents Item938 As System.Windows.Forms.PictureBox
    Friend Property Item938_Control As System.Windows.Forms.PictureBox
        Get
            Return Item938
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item938 = value
        End Set
    End Property
    ''' <summary>
    ''' Click handlers declared with Handles Item939.Click fire for whichever Button this field
    ''' holds at the moment of the click. A Button stored through Item939_Control starts raising
    ''' into them as soon as the setter runs.
    ''' </summary>
    Private WithEvents Item939 As System.Windows.Forms.Button
    Friend Property Item939_Control As System.Windows.Forms.Button
        Get
            Return Item939
        End Get
        Set(value As System.Windows.Forms.Button)
            Item939 = value
        End Set
    End Property
    ''' <summary>
    ''' TreeView.SelectedNode is Nothing while no node is selected, so code reading it through
    ''' Item940_Control must test for Nothing before using the node.
    ''' </summary>
    Private WithEvents Item940 As System.Windows.Forms.TreeView
    Friend Property Item940_Control As System.Windows.Forms.TreeView
        Get
            Return Item940
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item940 = value
        End Set
    End Property
    Private WithEvents Item941 As System.Windows.Forms.Button
    Friend Property Item941_Control As System.Windows.Forms.Button
        Get
            Return Item941
        End Get
        Set(value As System.Windows.Forms.Button)
            Item941 = value
        End Set
    End Property
    ''' <summary>
    ''' Each Button property returns the live instance. Setting Enabled to False through it stops
    ''' Click from being raised by user clicks, though PerformClick on a disabled Button also does
    ''' nothing.
    ''' </summary>
    Private WithEvents Item942 As System.Windows.Forms.Button
    Friend Property Item942_Control As System.Windows.Forms.Button
        Get
            Return Item942
        End Get
        Set(value As System.Windows.Forms.Button)
            Item942 = value
        End Set
    End Property
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum. With the defaults 0 and
    ''' 100, setting Value to 150 throws ArgumentOutOfRangeException, so widen the bounds before
    ''' assigning a larger value.
    ''' </summary>
    Private WithEvents Item943 As System.Windows.Forms.NumericUpDown
    Friend Property Item943_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item943
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item943 = value
        End Set
    End Property
    ''' <summary>
    ''' A RichTextBox exposes its content both as plain Text and as Rtf markup. Assigning Text
    ''' replaces any formatting the Rtf carried.
    ''' </summary>
    Private WithEvents Item944 As System.Windows.Forms.RichTextBox
    Friend Property Item944_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item944
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item944 = value
        End Set
    End Property
    ''' <summary>
    ''' ListView.SelectedItems is empty, not Nothing, when nothing is selected. Index 0 of it must
    ''' only be read after checking that Count is above zero.
    ''' </summary>
    Private WithEvents Item945 As System.Windows.Forms.ListView
    Friend Property Item945_Control As System.Windows.Forms.ListView
        Get
            Return Item945
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item945 = value
        End Set
    End Property
    Private WithEvents Item946 As System.Windows.Forms.ListView
    Friend Property Item946_Control As System.Windows.Forms.ListView
        Get
            Return Item946
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item946 = value
        End Set
    End Property
    ''' <summary>
    ''' Same reference-only setter as the other pairs. Another form can hold this PictureBox through
    ''' Item947_Control, but it shows only where it is parented.
    ''' </summary>
    Private WithEvents Item947 As System.Windows.Forms.PictureBox
    Friend Property Item947_Control As System.Windows.Forms.PictureBox
        Get
            Return Item947
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item947 = value
        End Set
    End Property
    Private WithEvents Item948 As System.Windows.Forms.Button
    Friend Property Item948_Control As System.Windows.Forms.Button
        Get
            Return Item948
        End Get
        Set(value As System.Windows.Forms.Button)
            Item948 = value
        End Set
    End Property
    ''' <summary>
    ''' Reading Text through Item949_Control returns an empty string, not Nothing, for an empty
    ''' TextBox.
    ''' </summary>
    Private WithEvents Item949 As System.Windows.Forms.TextBox
    Friend Property Item949_Control As System.Windows.Forms.TextBox
        Get
            Return Item949
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item949 = value
        End Set
    End Property
    ''' <summary>
    ''' LinkClicked is raised by this LinkLabel, so Handles Item950.LinkClicked methods follow
    ''' whichever instance the field holds.
    ''' </summary>
    Private WithEvents Item950 As System.Windows.Forms.LinkLabel
    Friend Property Item950_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item950
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item950 = value
        End Set
    End Property
    Private WithEvents Item951 As System.Windows.Forms.RichTextBox
    Friend Property Item951_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item951
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item951 = value
        End Set
    End Property
    ''' <summary>
    ''' A GroupBox carries its child controls in its own Controls collection. Replacing this
    ''' reference does not move those children to the new GroupBox.
    ''' </summary>
    Private WithEvents Item952 As System.Windows.Forms.GroupBox
    Friend Property Item952_Control As System.Windows.Forms.GroupBox
        Get
            Return Item952
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item952 = value
        End Set
    End Property
    ''' <summary>
    ''' TabControl.SelectedIndex is -1 when the control has no TabPages. An index computed from it
    ''' must be range checked before indexing TabPages.
    ''' </summary>
    Private WithEvents Item953 As System.Windows.Forms.TabControl
    Friend Property Item953_Control As System.Windows.Forms.TabControl
        Get
            Return Item953
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item953 = value
        End Set
    End Property
    Private WithEvents Item954 As System.Windows.Forms.TreeView
    Friend Property Item954_Control As System.Windows.Forms.TreeView
        Get
            Return Item954
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item954 = value
        End Set
    End Property
    ''' <summary>
    ''' A Panel's children are positioned relative to the Panel, so swapping the instance here
    ''' leaves them inside the old Panel.
    ''' </summary>
    Private WithEvents Item955 As System.Windows.Forms.Panel
    Friend Property Item955_Control As System.Windows.Forms.Panel
        Get
            Return Item955
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item955 = value
        End Set
    End Property
    Private WithEvents Item956 As System.Windows.Forms.ListView
    Friend Property Item956_Control As System.Windows.Forms.ListView
        Get
            Return Item956
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item956 = value
        End Set
    End Property
    Private WithEvents Item957 As System.Windows.Forms.ListView
    Friend Property Item957_Control As System.Windows.Forms.ListView
        Get
            Return Item957
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item957 = value
        End Set
    End Property
    ''' <summary>
    ''' ProgressBar.Value must stay within Minimum and Maximum, which default to 0 and 100. Setting
    ''' 101 throws, while PerformStep clamps instead: with Step 10 and Value 95, PerformStep yields
    ''' 100.
    ''' </summary>
    Private WithEvents Item958 As System.Windows.Forms.ProgressBar
    Friend Property Item958_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item958
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item958 = value
        End Set
    End Property
    Private WithEvents Item959 As System.Windows.Forms.TreeView
    Friend Property Item959_Control As System.Windows.Forms.TreeView
        Get
            Return Item959
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item959 = value
        End Set
    End Property
    Private WithEvents Item960 As System.Windows.Forms.ProgressBar
    Friend Property Item960_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item960
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item960 = value
        End Set
    End Property
    ''' <summary>
    ''' RadioButtons with AutoCheck, the default, uncheck each other only among siblings in the same
    ''' parent container. Which siblings those are depends on where this instance is parented, not
    ''' on this property.
    ''' </summary>
    Private WithEvents Item961 As System.Windows.Forms.RadioButton
    Friend Property Item961_Control As System.Windows.Forms.RadioButton
        Get
            Return Item961
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item961 = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning SelectedIndex through Item962_Control outside the range 0 to TabCount minus 1
    ''' throws, apart from -1, which clears the selection.
    ''' </summary>
    Private WithEvents Item962 As System.Windows.Forms.TabControl
    Friend Property Item962_Control As System.Windows.Forms.TabControl
        Get
            Return Item962
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item962 = value
        End Set
    End Property
    ''' <summary>
    ''' Label text set through Item963_Control is display only; a Label does not take input focus.
    ''' </summary>
    Private WithEvents Item963 As System.Windows.Forms.Label
    Friend Property Item963_Control As System.Windows.Forms.Label
        Get
            Return Item963
        End Get
        Set(value As System.Windows.Forms.Label)
            Item963 = value
        End Set
    End Property
    Private WithEvents Item964 As System.Windows.Forms.TextBox
    Friend Property Item964_Control As System.Windows.Forms.TextBox
        Get
            Return Item964
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item964 = value
        End Set
    End Property
    ''' <summary>
    ''' ListBox.SelectedIndex is -1 when nothing is selected, so SelectedItem is then Nothing. Code
    ''' reading Item965_Control must handle both.
    ''' </summary>
    Private WithEvents Item965 As System.Windows.Forms.ListBox
    Friend Property Item965_Control As System.Windows.Forms.ListBox
        Get
            Return Item965
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item965 = value
        End Set
    End Property
    ''' <summary>
    ''' CheckBox.Checked is True for both Checked and Indeterminate when ThreeState is on, so code
    ''' that must tell them apart reads CheckState instead.
    ''' </summary>
    Private WithEvents Item966 As System.Windows.Forms.CheckBox
    Friend Property Item966_Control As System.Windows.Forms.CheckBox
        Get
            Return Item966
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item966 = value
        End Set
    End Property
    ''' <summary>
    ''' With the default DropDown style a ComboBox's Text can hold typed input matching no item,
    ''' while SelectedIndex stays -1.
    ''' </summary>
    Private WithEvents Item967 As System.Windows.Forms.ComboBox
    Friend Property Item967_Control As System.Windows.Forms.ComboBox
        Get
            Return Item967
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item967 = value
        End Set
    End Property
    ''' <summary>
    ''' Same pairing as Item944. Appending with AppendText keeps existing formatting, while
    ''' assigning Text resets it.
    ''' </summary>
    Private WithEvents Item968 As System.Windows.Forms.RichTextBox
    Friend Property Item968_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item968
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item968 = value
        End Set
    End Property
    Private WithEvents Item969 As System.Windows.Forms.ComboBox
    Friend Property Item969_Control As System.Windows.Forms.ComboBox
        Get
            Return Item969
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item969 = value
        End Set
    End Property
    Private WithEvents Item970 As System.Windows.Forms.TreeView
    Friend Property Item970_Control As System.Windows.Forms.TreeView
        Get
            Return Item970
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item970 = value
        End Set
    End Property
    Private WithEvents Item971 As System.Windows.Forms.ProgressBar
    Friend Property Item971_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item971
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item971 = value
        End Set
    End Property
    ''' <summary>
    ''' What MaskedTextBox.Text returns depends on TextMaskFormat. With the default, literals are
    ''' included and prompt characters are not, and MaskCompleted tells whether every required
    ''' position is filled.
    ''' </summary>
    Private WithEvents Item972 As System.Windows.Forms.MaskedTextBox
    Friend Property Item972_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item972
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item972 = value
        End Set
    End Property
    Private WithEvents Item973 As System.Windows.Forms.MaskedTextBox
    Friend Property Item973_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item973
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item973 = value
        End Set
    End Property
    ''' <summary>
    ''' Each MaskedTextBox property returns the live control, so changing Mask through it reformats
    ''' the content already typed.
    ''' </summary>
    Private WithEvents Item974 As System.Windows.Forms.MaskedTextBox
    Friend Property Item974_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item974
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item974 = value
        End Set
    End Property
    ''' <summary>
    ''' Same TabControl pattern as Item953: the property hands out the control itself, so adding
    ''' TabPages through it changes the form.
    ''' </summary>
    Private WithEvents Item975 As System.Windows.Forms.TabControl
    Friend Property Item975_Control As System.Windows.Forms.TabControl
        Get
            Return Item975
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item975 = value
        End Set
    End Property
    Private WithEvents Item976 As System.Windows.Forms.Label
    Friend Property Item976_Control As System.Windows.Forms.Label
        Get
            Return Item976
        End Get
        Set(value As System.Windows.Forms.Label)
            Item976 = value
        End Set
    End Property
    Private WithEvents Item977 As System.Windows.Forms.RadioButton
    Friend Property Item977_Control As System.Windows.Forms.RadioButton
        Get
            Return Item977
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item977 = value
        End Set
    End Property
    ''' <summary>
    ''' Same TextBox pairing as Item949. Setting Text through the property raises TextChanged on
    ''' this instance.
    ''' </summary>
    Private WithEvents Item978 As System.Windows.Forms.TextBox
    Friend Property Item978_Control As System.Windows.Forms.TextBox
        Get
            Return Item978
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item978 = value
        End Set
    End Property
    ''' <summary>
    ''' Same bounds rule as Item958: a value computed elsewhere must be clamped to Minimum and
    ''' Maximum before it is assigned to Value.
    ''' </summary>
    Private WithEvents Item979 As System.Windows.Forms.ProgressBar
    Friend Property Item979_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item979
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item979 = value
        End Set
    End Property
    ''' <summary>
    ''' Same rule as Item943. Minimum must not exceed Maximum, and shrinking the range pulls an
    ''' out-of-range Value back inside it.
    ''' </summary>
    Private WithEvents Item980 As System.Windows.Forms.NumericUpDown
    Friend Property Item980_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item980
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item980 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting SelectedIndex through Item981_Control to anything below -1 or at least Items.Count
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Private WithEvents Item981 As System.Windows.Forms.ComboBox
    Friend Property Item981_Control As System.Windows.Forms.ComboBox
        Get
            Return Item981
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item981 = value
        End Set
    End Property
    Private WithEvents Item982 As System.Windows.Forms.PictureBox
    Friend Property Item982_Control As System.Windows.Forms.PictureBox
        Get
            Return Item982
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item982 = value
        End Set
    End Property
    ''' <summary>
    ''' Same GroupBox pattern as Item952. Disabling the GroupBox through its property also disables
    ''' every child it contains.
    ''' </summary>
    Private WithEvents Item983 As System.Windows.Forms.GroupBox
    Friend Property Item983_Control As System.Windows.Forms.GroupBox
        Get
            Return Item983
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item983 = value
        End Set
    End Property
    Private WithEvents Item984 As System.Windows.Forms.TabControl
    Friend Property Item984_Control As System.Windows.Forms.TabControl
        Get
            Return Item984
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item984 = value
        End Set
    End Property
    Private WithEvents Item985 As System.Windows.Forms.Label
    Friend Property Item985_Control As System.Windows.Forms.Label
        Get
            Return Item985
        End Get
        Set(value As System.Windows.Forms.Label)
            Item985 = value
        End Set
    End Property
    Private WithEvents Item986 As System.Windows.Forms.TextBox
    Friend Property Item986_Control As System.Windows.Forms.TextBox
        Get
            Return Item986
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item986 = value
        End Set
    End Property
    Private WithEvents Item987 As System.Windows.Forms.Label
    Friend Property Item987_Control As System.Windows.Forms.Label
        Get
            Return Item987
        End Get
        Set(value As System.Windows.Forms.Label)
            Item987 = value
        End Set
    End Property
    ''' <summary>
    ''' Same TabControl pattern as Item953 and Item984.
    ''' </summary>
    Private WithEvents Item988 As System.Windows.Forms.TabControl
    Friend Property Item988_Control As System.Windows.Forms.TabControl
        Get
            Return Item988
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item988 = value
        End Set
    End Property
    Private WithEvents Item989 As System.Windows.Forms.PictureBox
    Friend Property Item989_Control As System.Windows.Forms.PictureBox
        Get
            Return Item989
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item989 = value
        End Set
    End Property
    Private WithEvents Item990 As System.Windows.Forms.ComboBox
    Friend Property Item990_Control As System.Windows.Forms.ComboBox
        Get
            Return Item990
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item990 = value
        End Set
    End Property
    ''' <summary>
    ''' Same ProgressBar pattern as Item958. In Marquee style Value is not shown, so setting it
    ''' through the property has no visible effect.
    ''' </summary>
    Private WithEvents Item991 As System.Windows.Forms.ProgressBar
    Friend Property Item991_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item991
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item991 = value
        End Set
    End Property
    Private WithEvents Item992 As System.Windows.Forms.LinkLabel
    Friend Property Item992_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item992
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item992 = value
        End Set
    End Property
    ''' <summary>
    ''' Same GroupBox pattern as Item952.
    ''' </summary>
    Private WithEvents Item993 As System.Windows.Forms.GroupBox
    Friend Property Item993_Control As System.Windows.Forms.GroupBox
        Get
            Return Item993
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item993 = value
        End Set
    End Property
    Private WithEvents Item994 As System.Windows.Forms.GroupBox
    Friend Property Item994_Control As System.Windows.Forms.GroupBox
        Get
            Return Item994
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item994 = value
        End Set
    End Property
    Private WithEvents Item995 As System.Windows.Forms.Panel
    Friend Property Item995_Control As System.Windows.Forms.Panel
        Get
            Return Item995
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item995 = value
        End Set
    End Property
    ''' <summary>
    ''' Same CheckBox pattern as Item966. Setting Checked raises CheckedChanged only when the value
    ''' actually changes.
    ''' </summary>
    Private WithEvents Item996 As System.Windows.Forms.CheckBox
    Friend Property Item996_Control As System.Windows.Forms.CheckBox
        Get
            Return Item996
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item996 = value
        End Set
    End Property
    ''' <summary>
    ''' Same ComboBox pattern as Item967. With DropDownList style, Text always equals the selected
    ''' item's text.
    ''' </summary>
    Private WithEvents Item997 As System.Windows.Forms.ComboBox
    Friend Property Item997_Control As System.Windows.Forms.ComboBox
        Get
            Return Item997
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item997 = value
        End Set
    End Property
    Private WithEvents Item998 As System.Windows.Forms.GroupBox
    Friend Property Item998_Control As System.Windows.Forms.GroupBox
        Get
            Return Item998
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item998 = value
        End Set
    End Property
    ''' <summary>
    ''' Private and WithEvents like the other fields. Only code inside Form1 can assign this
    ''' LinkLabel, and handlers for it follow each reassignment.
    ''' </summary>
    Private WithEvents Item999 As System.Windows.Forms.LinkLabel
End Class
End Namespace
