' Holds form-level references to a set of Windows Forms controls (list boxes, masked and rich text
' boxes, numeric spinners, tree and list views, check and radio buttons, group boxes, panels, tab
' controls, pictures, labels, link labels and a month calendar), each in a private WithEvents
' field. Every field except the final Label is paired with a Friend property whose getter returns
' the stored instance and whose setter replaces it. Because the fields are WithEvents, each
' assignment through a setter moves any Handles-clause event handlers for that field from the old
' control to the new one. Nothing here creates, lays out or disposes a control, and every field
' stays Nothing until something assigns it.
Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A ListBox reports SelectedIndex -1 while nothing is selected, so code that reads the
    ''' selection through Item63_Control must check for -1 before indexing Items with it.
    ''' </summary>
    Private WithEvents Item63 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Friend scope lets any code in the same assembly reach the control; the getter hands back the
    ''' control object itself rather than a copy, so changes made through it act on that same
    ''' control.
    ''' </summary>
    Friend Property Item63_Control As System.Windows.Forms.ListBox
        Get
            ' Returns Nothing until the setter or the class itself has assigned Item63, so callers
            ' that run before initialization must test for Nothing.
            Return Item63
        End Get
        Set(value As System.Windows.Forms.ListBox)
            ' Assigning here only rebinds the WithEvents field. The new control is not added to
            ' the form's Controls collection, and the old one is neither removed nor disposed, so
            ' a caller swapping a visible control must handle both itself. Assigning Nothing
            ' detaches any Handles-clause handlers from the old control.
            Item63 = value
        End Set
    End Property
    ''' <summary>
    ''' For a MaskedTextBox, MaskCompleted becomes True only once every required mask position is
    ''' filled, and whether Text includes the literal characters depends on TextMaskFormat. Check
    ''' both before treating Text as finished input.
    ''' </summary>
    Private WithEvents Item64 As System.Windows.Forms.MaskedTextBox
    Friend Property Item64_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item64
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item64 = value
        End Set
    End Property
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal that must stay within Minimum..Maximum. With the library
    ''' defaults of 0 and 100, assigning 150 in code throws ArgumentOutOfRangeException instead of
    ''' clamping, so clamp or adjust the range first.
    ''' </summary>
    Private WithEvents Item65 As System.Windows.Forms.NumericUpDown
    Friend Property Item65_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item65
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item65 = value
        End Set
    End Property
    ''' <summary>
    ''' A RichTextBox keeps formatted content in Rtf and plain characters in Text. Setting Text
    ''' replaces all existing formatting, while setting Rtf requires a well-formed RTF string.
    ''' </summary>
    Private WithEvents Item66 As System.Windows.Forms.RichTextBox
    Friend Property Item66_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item66
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item66 = value
        End Set
    End Property
    ''' <summary>
    ''' ProgressBar.Value must lie within Minimum..Maximum. With the defaults of 0 and 100, a Value
    ''' of 25 fills a quarter of the bar, while 101 throws ArgumentOutOfRangeException.
    ''' </summary>
    Private WithEvents Item67 As System.Windows.Forms.ProgressBar
    Friend Property Item67_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item67
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item67 = value
        End Set
    End Property
    ''' <summary>
    ''' TreeView.SelectedNode is Nothing until a node is selected, and nodes live in a nested Nodes
    ''' hierarchy. Code reading the selection through this field must allow for Nothing at any
    ''' level.
    ''' </summary>
    Private WithEvents Item68 As System.Windows.Forms.TreeView
    Friend Property Item68_Control As System.Windows.Forms.TreeView
        Get
            Return Item68
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item68 = value
        End Set
    End Property
    ''' <summary>
    ''' CheckBox.Checked is True both for CheckState.Checked and for CheckState.Indeterminate. When
    ''' ThreeState is enabled, read CheckState to tell the two apart.
    ''' </summary>
    Private WithEvents Item69 As System.Windows.Forms.CheckBox
    Friend Property Item69_Control As System.Windows.Forms.CheckBox
        Get
            Return Item69
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item69 = value
        End Set
    End Property
    ''' <summary>
    ''' Child controls placed in a GroupBox are positioned relative to it and are hidden or disabled
    ''' along with it. Replacing the box through the setter does not carry its children over to the
    ''' new instance.
    ''' </summary>
    Private WithEvents Item70 As System.Windows.Forms.GroupBox
    Friend Property Item70_Control As System.Windows.Forms.GroupBox
        Get
            Return Item70
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item70 = value
        End Set
    End Property
    ''' <summary>
    ''' Item71, Item72 and Item73 are separate CheckBox fields, each with its own accessor, so any
    ''' Handles clause on one is not shared with the others.
    ''' </summary>
    Private WithEvents Item71 As System.Windows.Forms.CheckBox
    Friend Property Item71_Control As System.Windows.Forms.CheckBox
        Get
            Return Item71
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item71 = value
        End Set
    End Property
    Private WithEvents Item72 As System.Windows.Forms.CheckBox
    Friend Property Item72_Control As System.Windows.Forms.CheckBox
        Get
            Return Item72
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item72 = value
        End Set
    End Property
    Private WithEvents Item73 As System.Windows.Forms.CheckBox
    Friend Property Item73_Control As System.Windows.Forms.CheckBox
        Get
            Return Item73
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item73 = value
        End Set
    End Property
    ''' <summary>
    ''' A second MaskedTextBox, independent of Item64. Each keeps its own Mask, so the same typed
    ''' characters can produce different Text in the two.
    ''' </summary>
    Private WithEvents Item74 As System.Windows.Forms.MaskedTextBox
    Friend Property Item74_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item74
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item74 = value
        End Set
    End Property
    ''' <summary>
    ''' In a ComboBox with the editable DropDown style, Text can hold typed input that matches no
    ''' item while SelectedIndex stays -1. Only DropDownList limits the value to existing items.
    ''' </summary>
    Private WithEvents Item75 As System.Windows.Forms.ComboBox
    Friend Property Item75_Control As System.Windows.Forms.ComboBox
        Get
            Return Item75
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item75 = value
        End Set
    End Property
    ''' <summary>
    ''' A Button raises Click both for mouse presses and for keyboard activation. Any Handles
    ''' Item76.Click handler runs in either case.
    ''' </summary>
    Private WithEvents Item76 As System.Windows.Forms.Button
    Friend Property Item76_Control As System.Windows.Forms.Button
        Get
            Return Item76
        End Get
        Set(value As System.Windows.Forms.Button)
            Item76 = value
        End Set
    End Property
    ''' <summary>
    ''' Item77 and Item79 are further ComboBox fields. The same SelectedIndex -1 and editable-text
    ''' rules described for Item75 apply to each.
    ''' </summary>
    Private WithEvents Item77 As System.Windows.Forms.ComboBox
    Friend Property Item77_Control As System.Windows.Forms.ComboBox
        Get
            Return Item77
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item77 = value
        End Set
    End Property
    Private WithEvents Item78 As System.Windows.Forms.Button
    Friend Property Item78_Control As System.Windows.Forms.Button
        Get
            Return Item78
        End Get
        Set(value As System.Windows.Forms.Button)
            Item78 = value
        End Set
    End Property
    Private WithEvents Item79 As System.Windows.Forms.ComboBox
    Friend Property Item79_Control As System.Windows.Forms.ComboBox
        Get
            Return Item79
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item79 = value
        End Set
    End Property
    Private WithEvents Item80 As System.Windows.Forms.GroupBox
    Friend Property Item80_Control As System.Windows.Forms.GroupBox
        Get
            Return Item80
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item80 = value
        End Set
    End Property
    ''' <summary>
    ''' A second TreeView, kept in its own field. Selecting a node in one tree has no effect on the
    ''' selection in Item68 or Item107.
    ''' </summary>
    Private WithEvents Item81 As System.Windows.Forms.TreeView
    Friend Property Item81_Control As System.Windows.Forms.TreeView
        Get
            Return Item81
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item81 = value
        End Set
    End Property
    Private WithEvents Item82 As System.Windows.Forms.Button
    Friend Property Item82_Control As System.Windows.Forms.Button
        Get
            Return Item82
        End Get
        Set(value As System.Windows.Forms.Button)
            Item82 = value
        End Set
    End Property
    ''' <summary>
    ''' TextBox.Text is limited by MaxLength only for typed input. Text assigned in code is not
    ''' truncated, so length checks on programmatic writes belong to the caller.
    ''' </summary>
    Private WithEvents Item83 As System.Windows.Forms.TextBox
    Friend Property Item83_Control As System.Windows.Forms.TextBox
        Get
            Return Item83
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item83 = value
        End Set
    End Property
    ''' <summary>
    ''' A Panel is a plain container. Its AutoScroll setting decides whether children placed beyond
    ''' its bounds can be scrolled into view.
    ''' </summary>
    Private WithEvents Item84 As System.Windows.Forms.Panel
    Friend Property Item84_Control As System.Windows.Forms.Panel
        Get
            Return Item84
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item84 = value
        End Set
    End Property
    Private WithEvents Item85 As System.Windows.Forms.NumericUpDown
    Friend Property Item85_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item85
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item85 = value
        End Set
    End Property
    ''' <summary>
    ''' TabControl.SelectedIndex is -1 when the control has no TabPages. Switching tabs through code
    ''' raises the same selection events as a click.
    ''' </summary>
    Private WithEvents Item86 As System.Windows.Forms.TabControl
    Friend Property Item86_Control As System.Windows.Forms.TabControl
        Get
            Return Item86
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item86 = value
        End Set
    End Property
    Private WithEvents Item87 As System.Windows.Forms.Panel
    Friend Property Item87_Control As System.Windows.Forms.Panel
        Get
            Return Item87
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item87 = value
        End Set
    End Property
    ''' <summary>
    ''' A ListView exposes the current selection through SelectedItems and SelectedIndices, which
    ''' are empty when nothing is selected. Which columns and sub-items are visible depends on its
    ''' View setting.
    ''' </summary>
    Private WithEvents Item88 As System.Windows.Forms.ListView
    Friend Property Item88_Control As System.Windows.Forms.ListView
        Get
            Return Item88
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item88 = value
        End Set
    End Property
    Private WithEvents Item89 As System.Windows.Forms.GroupBox
    Friend Property Item89_Control As System.Windows.Forms.GroupBox
        Get
            Return Item89
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item89 = value
        End Set
    End Property
    ''' <summary>
    ''' A LinkLabel only raises LinkClicked when a link area is activated. It opens nothing by
    ''' itself, so any navigation has to happen in a handler.
    ''' </summary>
    Private WithEvents Item90 As System.Windows.Forms.LinkLabel
    Friend Property Item90_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item90
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item90 = value
        End Set
    End Property
    Private WithEvents Item91 As System.Windows.Forms.GroupBox
    Friend Property Item91_Control As System.Windows.Forms.GroupBox
        Get
            Return Item91
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item91 = value
        End Set
    End Property
    ''' <summary>
    ''' Item92 follows the same Minimum..Maximum rule as Item65: a value outside the range throws
    ''' when assigned in code, whereas typed entry is held to the range by the control.
    ''' </summary>
    Private WithEvents Item92 As System.Windows.Forms.NumericUpDown
    Friend Property Item92_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item92
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item92 = value
        End Set
    End Property
    Private WithEvents Item93 As System.Windows.Forms.Button
    Friend Property Item93_Control As System.Windows.Forms.Button
        Get
            Return Item93
        End Get
        Set(value As System.Windows.Forms.Button)
            Item93 = value
        End Set
    End Property
    ''' <summary>
    ''' PictureBox layout of its Image is governed by SizeMode. With Normal, a larger image is
    ''' clipped at the top-left corner rather than scaled.
    ''' </summary>
    Private WithEvents Item94 As System.Windows.Forms.PictureBox
    Friend Property Item94_Control As System.Windows.Forms.PictureBox
        Get
            Return Item94
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item94 = value
        End Set
    End Property
    Private WithEvents Item95 As System.Windows.Forms.Label
    Friend Property Item95_Control As System.Windows.Forms.Label
        Get
            Return Item95
        End Get
        Set(value As System.Windows.Forms.Label)
            Item95 = value
        End Set
    End Property
    Private WithEvents Item96 As System.Windows.Forms.CheckBox
    Friend Property Item96_Control As System.Windows.Forms.CheckBox
        Get
            Return Item96
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item96 = value
        End Set
    End Property
    Private WithEvents Item97 As System.Windows.Forms.LinkLabel
    Friend Property Item97_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item97
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item97 = value
        End Set
    End Property
    Private WithEvents Item98 As System.Windows.Forms.PictureBox
    Friend Property Item98_Control As System.Windows.Forms.PictureBox
        Get
            Return Item98
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item98 = value
        End Set
    End Property
    ''' <summary>
    ''' A Label does not take focus, so a key handler bound here never fires from typing. It usually
    ''' only displays text set by other code.
    ''' </summary>
    Private WithEvents Item99 As System.Windows.Forms.Label
    Friend Property Item99_Control As System.Windows.Forms.Label
        Get
            Return Item99
        End Get
        Set(value As System.Windows.Forms.Label)
            Item99 = value
        End Set
    End Property
    ''' <summary>
    ''' Item100 and Item109 are further NumericUpDown fields. Each has its own Minimum, Maximum and
    ''' Increment, so ranges that hold for one do not carry over to the others.
    ''' </summary>
    Private WithEvents Item100 As System.Windows.Forms.NumericUpDown
    Friend Property Item100_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item100
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item100 = value
        End Set
    End Property
    Private WithEvents Item101 As System.Windows.Forms.LinkLabel
    Friend Property Item101_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item101
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item101 = value
        End Set
    End Property
    Private WithEvents Item102 As System.Windows.Forms.TextBox
    Friend Property Item102_Control As System.Windows.Forms.TextBox
        Get
            Return Item102
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item102 = value
        End Set
    End Property
    Private WithEvents Item103 As System.Windows.Forms.ComboBox
    Friend Property Item103_Control As System.Windows.Forms.ComboBox
        Get
            Return Item103
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item103 = value
        End Set
    End Property
    Private WithEvents Item104 As System.Windows.Forms.Label
    Friend Property Item104_Control As System.Windows.Forms.Label
        Get
            Return Item104
        End Get
        Set(value As System.Windows.Forms.Label)
            Item104 = value
        End Set
    End Property
    Private WithEvents Item105 As System.Windows.Forms.Label
    Friend Property Item105_Control As System.Windows.Forms.Label
        Get
            Return Item105
        End Get
        Set(value As System.Windows.Forms.Label)
            Item105 = value
        End Set
    End Property
    Private WithEvents Item106 As System.Windows.Forms.Label
    Friend Property Item106_Control As System.Windows.Forms.Label
        Get
            Return Item106
        End Get
        Set(value As System.Windows.Forms.Label)
            Item106 = value
        End Set
    End Property
    ''' <summary>
    ''' Item107 is the third TreeView field. As with Item68 and Item81, SelectedNode may be Nothing,
    ''' and node collections are not shared between the trees.
    ''' </summary>
    Private WithEvents Item107 As System.Windows.Forms.TreeView
    Friend Property Item107_Control As System.Windows.Forms.TreeView
        Get
            Return Item107
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item107 = value
        End Set
    End Property
    Private WithEvents Item108 As System.Windows.Forms.RichTextBox
    Friend Property Item108_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item108
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item108 = value
        End Set
    End Property
    Private WithEvents Item109 As System.Windows.Forms.NumericUpDown
    Friend Property Item109_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item109
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item109 = value
        End Set
    End Property
    ''' <summary>
    ''' Item110 is a second TabControl. Its TabPages are distinct from those of Item86, and a page
    ''' belongs to only one TabControl at a time.
    ''' </summary>
    Private WithEvents Item110 As System.Windows.Forms.TabControl
    Friend Property Item110_Control As System.Windows.Forms.TabControl
        Get
            Return Item110
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item110 = value
        End Set
    End Property
    ''' <summary>
    ''' Item111 follows the same range rule as Item67. Stepping past Maximum with PerformStep stops
    ''' at Maximum, while assigning Value directly out of range throws.
    ''' </summary>
    Private WithEvents Item111 As System.Windows.Forms.ProgressBar
    Friend Property Item111_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item111
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item111 = value
        End Set
    End Property
    Private WithEvents Item112 As System.Windows.Forms.MaskedTextBox
    Friend Property Item112_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item112
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item112 = value
        End Set
    End Property
    Private WithEvents Item113 As System.Windows.Forms.RichTextBox
    Friend Property Item113_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item113
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item113 = value
        End Set
    End Property
    ''' <summary>
    ''' Item114 is a second ListView. Its Items and Columns belong to it alone, and a ListViewItem
    ''' already in one ListView must be removed or cloned before it can be added to another.
    ''' </summary>
    Private WithEvents Item114 As System.Windows.Forms.ListView
    Friend Property Item114_Control As System.Windows.Forms.ListView
        Get
            Return Item114
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item114 = value
        End Set
    End Property
    Private WithEvents Item115 As System.Windows.Forms.TextBox
    Friend Property Item115_Control As System.Windows.Forms.TextBox
        Get
            Return Item115
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item115 = value
        End Set
    End Property
    Private WithEvents Item116 As System.Windows.Forms.LinkLabel
    Friend Property Item116_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item116
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item116 = value
        End Set
    End Property
    ''' <summary>
    ''' Radio buttons with AutoCheck enabled uncheck their siblings in the same container when one
    ''' is checked. Item117, Item118, Item119 and Item123 behave as one group only if they share a
    ''' parent.
    ''' </summary>
    Private WithEvents Item117 As System.Windows.Forms.RadioButton
    Friend Property Item117_Control As System.Windows.Forms.RadioButton
        Get
            Return Item117
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item117 = value
        End Set
    End Property
    Private WithEvents Item118 As System.Windows.Forms.RadioButton
    Friend Property Item118_Control As System.Windows.Forms.RadioButton
        Get
            Return Item118
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item118 = value
        End Set
    End Property
    Private WithEvents Item119 As System.Windows.Forms.RadioButton
    Friend Property Item119_Control As System.Windows.Forms.RadioButton
        Get
            Return Item119
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item119 = value
        End Set
    End Property
    Private WithEvents Item120 As System.Windows.Forms.Label
    Friend Property Item120_Control As System.Windows.Forms.Label
        Get
            Return Item120
        End Get
        Set(value As System.Windows.Forms.Label)
            Item120 = value
        End Set
    End Property
    ''' <summary>
    ''' Item121 is a second ListBox. Its SelectionMode decides whether SelectedIndex alone describes
    ''' the selection or whether SelectedIndices must be read.
    ''' </summary>
    Private WithEvents Item121 As System.Windows.Forms.ListBox
    Friend Property Item121_Control As System.Windows.Forms.ListBox
        Get
            Return Item121
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item121 = value
        End Set
    End Property
    Private WithEvents Item122 As System.Windows.Forms.MaskedTextBox
    Friend Property Item122_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item122
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item122 = value
        End Set
    End Property
    ''' <summary>
    ''' Item123 is declared apart from Item117 through Item119, but the grouping rule depends only
    ''' on the parent container it is placed in, not on declaration order.
    ''' </summary>
    Private WithEvents Item123 As System.Windows.Forms.RadioButton
    Friend Property Item123_Control As System.Windows.Forms.RadioButton
        Get
            Return Item123
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item123 = value
        End Set
    End Property
    ''' <summary>
    ''' MonthCalendar reports the chosen days through SelectionStart and SelectionEnd. Their span is
    ''' capped by MaxSelectionCount, which defaults to 7, so dragging across ten days keeps only
    ''' seven.
    ''' </summary>
    Private WithEvents Item124 As System.Windows.Forms.MonthCalendar
    Friend Property Item124_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item124
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item124 = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike every other field here, Item125 has no Friend accessor, so only code inside Form1 can
    ''' read or assign it. It is still WithEvents, so assigning it rebinds any Handles-clause
    ''' handlers in the same way.
    ''' </summary>
    Private WithEvents Item125 As System.Windows.Forms.Label

End Class
End Namespace
