' Holds a run of Windows Forms controls for Form1 as Private WithEvents fields. Most of them are
' paired with a Friend property named after the field plus _Control, so other code in the same
' assembly can read or replace the control while the field stays private to the form. Because the
' fields are WithEvents, any assignment, through a setter or directly, goes through Visual Basic's
' event wiring. Handles-clause handlers are taken off the old control and put on the new one. The
' setters do nothing beyond the assignment: they do not add the control to a Controls collection,
' position it, or dispose the control they replace.
Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The getter hands out the live control reference, not a copy, so changes a caller makes
    ''' through it show on the form at once. The setter only stores the reference, so a label
    ''' assigned here stays invisible until it is added to some container's Controls collection.
    ''' </summary>
    Friend Property Item1120_Control As System.Windows.Forms.Label
        Get
            Return Item1120
        End Get
        Set(value As System.Windows.Forms.Label)
            Item1120 = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning this field, or setting Item1121_Control, removes Handles-clause handlers from the
    ''' old ProgressBar and adds them to the new one. Assigning Nothing only detaches them. Handlers
    ''' added with AddHandler are not moved and stay on the old instance.
    ''' </summary>
    Private WithEvents Item1121 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' ProgressBar.Value throws ArgumentOutOfRangeException outside Minimum to Maximum. With the
    ''' defaults of 0 and 100, setting Value to 150 through this property fails unless Maximum is
    ''' raised first. Set the range before the value.
    ''' </summary>
    Friend Property Item1121_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1121
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            ' A replacement bar does not inherit Minimum, Maximum or Value from the one it
            ' replaces; it keeps whatever settings it was created with.
            Item1121 = value
        End Set
    End Property
    ''' <summary>
    ''' ComboBox.SelectedIndex accepts -1, which clears the selection, or 0 through Items.Count
    ''' minus 1. With three items, setting 3 throws ArgumentOutOfRangeException. Reading it returns
    ''' -1 when nothing is chosen, so callers must check for that before indexing Items.
    ''' </summary>
    Private WithEvents Item1122 As System.Windows.Forms.ComboBox
    Friend Property Item1122_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1122
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1122 = value
        End Set
    End Property
    ''' <summary>
    ''' With AutoCheck on, RadioButtons that share a parent container act as one group. Checking
    ''' this one through the property unchecks its siblings in that same parent and raises their
    ''' CheckedChanged events, not just its own.
    ''' </summary>
    Private WithEvents Item1123 As System.Windows.Forms.RadioButton
    Friend Property Item1123_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1123
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1123 = value
        End Set
    End Property
    ''' <summary>
    ''' A GroupBox is a container. RadioButtons placed inside it form a group separate from those
    ''' directly on the form, so moving a button into or out of it changes which others it turns
    ''' off.
    ''' </summary>
    Private WithEvents Item1124 As System.Windows.Forms.GroupBox
    Friend Property Item1124_Control As System.Windows.Forms.GroupBox
        Get
            Return Item1124
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item1124 = value
        End Set
    End Property
    ''' <summary>
    ''' CheckBox.Checked is True for both the Checked and Indeterminate states when ThreeState is
    ''' on. Code that must tell the two apart has to read CheckState instead.
    ''' </summary>
    Private WithEvents Item1125 As System.Windows.Forms.CheckBox
    Friend Property Item1125_Control As System.Windows.Forms.CheckBox
        Get
            Return Item1125
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item1125 = value
        End Set
    End Property
    Private WithEvents Item1126 As System.Windows.Forms.CheckBox
    Friend Property Item1126_Control As System.Windows.Forms.CheckBox
        Get
            Return Item1126
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item1126 = value
        End Set
    End Property
    Private WithEvents Item1127 As System.Windows.Forms.ComboBox
    Friend Property Item1127_Control As System.Windows.Forms.ComboBox
        Get
            Return Item1127
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item1127 = value
        End Set
    End Property
    ''' <summary>
    ''' When adding many nodes through this property, wrap the changes in BeginUpdate and EndUpdate
    ''' so the TreeView repaints once rather than after each node. SelectedNode is Nothing when no
    ''' node is selected.
    ''' </summary>
    Private WithEvents Item1128 As System.Windows.Forms.TreeView
    Friend Property Item1128_Control As System.Windows.Forms.TreeView
        Get
            Return Item1128
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item1128 = value
        End Set
    End Property
    Private WithEvents Item1129 As System.Windows.Forms.RadioButton
    Friend Property Item1129_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1129
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1129 = value
        End Set
    End Property
    ''' <summary>
    ''' ListBox.SelectedIndex is -1 when nothing is selected. In a multi-select mode it reports only
    ''' one of the chosen items, so use SelectedIndices when several may be picked.
    ''' </summary>
    Private WithEvents Item1130 As System.Windows.Forms.ListBox
    Friend Property Item1130_Control As System.Windows.Forms.ListBox
        Get
            Return Item1130
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item1130 = value
        End Set
    End Property
    ''' <summary>
    ''' In Details view, a ListView shows sub-items only for the columns present in Columns; with no
    ''' columns defined, items do not appear there at all. SelectedIndices is empty, not Nothing,
    ''' when no row is selected.
    ''' </summary>
    Private WithEvents Item1131 As System.Windows.Forms.ListView
    Friend Property Item1131_Control As System.Windows.Forms.ListView
        Get
            Return Item1131
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item1131 = value
        End Set
    End Property
    Private WithEvents Item1132 As System.Windows.Forms.Label
    Friend Property Item1132_Control As System.Windows.Forms.Label
        Get
            Return Item1132
        End Get
        Set(value As System.Windows.Forms.Label)
            Item1132 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting Text on a RichTextBox replaces the content as plain text and drops its formatting;
    ''' to keep formatting, read and write the Rtf property instead.
    ''' </summary>
    Private WithEvents Item1133 As System.Windows.Forms.RichTextBox
    Friend Property Item1133_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item1133
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item1133 = value
        End Set
    End Property
    Private WithEvents Item1134 As System.Windows.Forms.RadioButton
    Friend Property Item1134_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1134
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1134 = value
        End Set
    End Property
    ''' <summary>
    ''' TextChanged fires for changes made from code through this property as well as for typing, so
    ''' a handler that itself sets Text can re-enter.
    ''' </summary>
    Private WithEvents Item1135 As System.Windows.Forms.TextBox
    Friend Property Item1135_Control As System.Windows.Forms.TextBox
        Get
            Return Item1135
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1135 = value
        End Set
    End Property
    Private WithEvents Item1136 As System.Windows.Forms.TreeView
    Friend Property Item1136_Control As System.Windows.Forms.TreeView
        Get
            Return Item1136
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item1136 = value
        End Set
    End Property
    ''' <summary>
    ''' Whether MaskedTextBox.Text includes literals and prompt characters depends on
    ''' TextMaskFormat. MaskCompleted tells whether every required position has been filled.
    ''' </summary>
    Private WithEvents Item1137 As System.Windows.Forms.MaskedTextBox
    Friend Property Item1137_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item1137
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item1137 = value
        End Set
    End Property
    Private WithEvents Item1138 As System.Windows.Forms.GroupBox
    Friend Property Item1138_Control As System.Windows.Forms.GroupBox
        Get
            Return Item1138
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item1138 = value
        End Set
    End Property
    Private WithEvents Item1139 As System.Windows.Forms.ListView
    Friend Property Item1139_Control As System.Windows.Forms.ListView
        Get
            Return Item1139
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item1139 = value
        End Set
    End Property
    Private WithEvents Item1140 As System.Windows.Forms.RichTextBox
    Friend Property Item1140_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item1140
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item1140 = value
        End Set
    End Property
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must lie within Minimum to Maximum. With the defaults
    ''' of 0 and 100, assigning 101 throws ArgumentOutOfRangeException, so widen the range before
    ''' assigning a larger value.
    ''' </summary>
    Private WithEvents Item1141 As System.Windows.Forms.NumericUpDown
    Friend Property Item1141_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1141
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item1141 = value
        End Set
    End Property
    ''' <summary>
    ''' TabControl.SelectedIndex is -1 when there are no tab pages. Setting it changes which TabPage
    ''' is shown and raises the selection events.
    ''' </summary>
    Private WithEvents Item1142 As System.Windows.Forms.TabControl
    Friend Property Item1142_Control As System.Windows.Forms.TabControl
        Get
            Return Item1142
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1142 = value
        End Set
    End Property
    Private WithEvents Item1143 As System.Windows.Forms.RadioButton
    Friend Property Item1143_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1143
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1143 = value
        End Set
    End Property
    Private WithEvents Item1144 As System.Windows.Forms.TextBox
    Friend Property Item1144_Control As System.Windows.Forms.TextBox
        Get
            Return Item1144
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1144 = value
        End Set
    End Property
    Private WithEvents Item1145 As System.Windows.Forms.TabControl
    Friend Property Item1145_Control As System.Windows.Forms.TabControl
        Get
            Return Item1145
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1145 = value
        End Set
    End Property
    Private WithEvents Item1146 As System.Windows.Forms.ProgressBar
    Friend Property Item1146_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1146
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item1146 = value
        End Set
    End Property
    Private WithEvents Item1147 As System.Windows.Forms.TextBox
    Friend Property Item1147_Control As System.Windows.Forms.TextBox
        Get
            Return Item1147
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1147 = value
        End Set
    End Property
    Private WithEvents Item1148 As System.Windows.Forms.ListView
    Friend Property Item1148_Control As System.Windows.Forms.ListView
        Get
            Return Item1148
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item1148 = value
        End Set
    End Property
    Private WithEvents Item1149 As System.Windows.Forms.GroupBox
    Friend Property Item1149_Control As System.Windows.Forms.GroupBox
        Get
            Return Item1149
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item1149 = value
        End Set
    End Property
    Private WithEvents Item1150 As System.Windows.Forms.NumericUpDown
    Friend Property Item1150_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1150
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item1150 = value
        End Set
    End Property
    Private WithEvents Item1151 As System.Windows.Forms.RadioButton
    Friend Property Item1151_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1151
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1151 = value
        End Set
    End Property
    ''' <summary>
    ''' Button.PerformClick raises Click as a user click would, so Handles-clause handlers on this
    ''' field run when code triggers the button.
    ''' </summary>
    Private WithEvents Item1152 As System.Windows.Forms.Button
    Friend Property Item1152_Control As System.Windows.Forms.Button
        Get
            Return Item1152
        End Get
        Set(value As System.Windows.Forms.Button)
            Item1152 = value
        End Set
    End Property
    Private WithEvents Item1153 As System.Windows.Forms.NumericUpDown
    Friend Property Item1153_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1153
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item1153 = value
        End Set
    End Property
    Private WithEvents Item1154 As System.Windows.Forms.TabControl
    Friend Property Item1154_Control As System.Windows.Forms.TabControl
        Get
            Return Item1154
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1154 = value
        End Set
    End Property
    Private WithEvents Item1155 As System.Windows.Forms.ListView
    Friend Property Item1155_Control As System.Windows.Forms.ListView
        Get
            Return Item1155
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item1155 = value
        End Set
    End Property
    Private WithEvents Item1156 As System.Windows.Forms.TabControl
    Friend Property Item1156_Control As System.Windows.Forms.TabControl
        Get
            Return Item1156
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1156 = value
        End Set
    End Property
    Private WithEvents Item1157 As System.Windows.Forms.TreeView
    Friend Property Item1157_Control As System.Windows.Forms.TreeView
        Get
            Return Item1157
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item1157 = value
        End Set
    End Property
    Private WithEvents Item1158 As System.Windows.Forms.RadioButton
    Friend Property Item1158_Control As System.Windows.Forms.RadioButton
        Get
            Return Item1158
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item1158 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting PictureBox.Image does not dispose the image it replaces, so whoever assigns a new
    ''' image through this control also owns disposing the old one.
    ''' </summary>
    Private WithEvents Item1159 As System.Windows.Forms.PictureBox
    Friend Property Item1159_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1159
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1159 = value
        End Set
    End Property
    ''' <summary>
    ''' These controls belong to the thread that created their handles. Reading or setting their
    ''' properties from another thread needs Invoke or BeginInvoke on the form.
    ''' </summary>
    Private WithEvents Item1160 As System.Windows.Forms.ProgressBar
    Friend Property Item1160_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1160
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item1160 = value
        End Set
    End Property
    Private WithEvents Item1161 As System.Windows.Forms.NumericUpDown
    Friend Property Item1161_Control As System.Windows.Forms.NumericUpDown
        Get
            Return Item1161
        End Get
        Set(value As System.Windows.Forms.NumericUpDown)
            Item1161 = value
        End Set
    End Property
    Private WithEvents Item1162 As System.Windows.Forms.ProgressBar
    Friend Property Item1162_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item1162
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            Item1162 = value
        End Set
    End Property
    Private WithEvents Item1163 As System.Windows.Forms.RichTextBox
    Friend Property Item1163_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item1163
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item1163 = value
        End Set
    End Property
    Private WithEvents Item1164 As System.Windows.Forms.RichTextBox
    Friend Property Item1164_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item1164
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item1164 = value
        End Set
    End Property
    ''' <summary>
    ''' MonthCalendar limits a selection to MaxSelectionCount days, 7 by default. A SelectionRange
    ''' longer than that is cut down to the limit.
    ''' </summary>
    Private WithEvents Item1165 As System.Windows.Forms.MonthCalendar
    Friend Property Item1165_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item1165
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item1165 = value
        End Set
    End Property
    Private WithEvents Item1166 As System.Windows.Forms.TextBox
    Friend Property Item1166_Control As System.Windows.Forms.TextBox
        Get
            Return Item1166
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1166 = value
        End Set
    End Property
    Private WithEvents Item1167 As System.Windows.Forms.Label
    Friend Property Item1167_Control As System.Windows.Forms.Label
        Get
            Return Item1167
        End Get
        Set(value As System.Windows.Forms.Label)
            Item1167 = value
        End Set
    End Property
    ''' <summary>
    ''' A Panel is a container, so controls placed inside it are positioned relative to the panel
    ''' and are hidden or disabled along with it.
    ''' </summary>
    Private WithEvents Item1168 As System.Windows.Forms.Panel
    Friend Property Item1168_Control As System.Windows.Forms.Panel
        Get
            Return Item1168
        End Get
        Set(value As System.Windows.Forms.Panel)
            Item1168 = value
        End Set
    End Property
    Private WithEvents Item1169 As System.Windows.Forms.CheckBox
    Friend Property Item1169_Control As System.Windows.Forms.CheckBox
        Get
            Return Item1169
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item1169 = value
        End Set
    End Property
    Private WithEvents Item1170 As System.Windows.Forms.TreeView
    Friend Property Item1170_Control As System.Windows.Forms.TreeView
        Get
            Return Item1170
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item1170 = value
        End Set
    End Property
    Private WithEvents Item1171 As System.Windows.Forms.PictureBox
    Friend Property Item1171_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1171
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1171 = value
        End Set
    End Property
    Private WithEvents Item1172 As System.Windows.Forms.TreeView
    Friend Property Item1172_Control As System.Windows.Forms.TreeView
        Get
            Return Item1172
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item1172 = value
        End Set
    End Property
    Private WithEvents Item1173 As System.Windows.Forms.CheckBox
    Friend Property Item1173_Control As System.Windows.Forms.CheckBox
        Get
            Return Item1173
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item1173 = value
        End Set
    End Property
    Private WithEvents Item1174 As System.Windows.Forms.TabControl
    Friend Property Item1174_Control As System.Windows.Forms.TabControl
        Get
            Return Item1174
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item1174 = value
        End Set
    End Property
    Private WithEvents Item1175 As System.Windows.Forms.Label
    Friend Property Item1175_Control As System.Windows.Forms.Label
        Get
            Return Item1175
        End Get
        Set(value As System.Windows.Forms.Label)
            Item1175 = value
        End Set
    End Property
    Private WithEvents Item1176 As System.Windows.Forms.TextBox
    Friend Property Item1176_Control As System.Windows.Forms.TextBox
        Get
            Return Item1176
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1176 = value
        End Set
    End Property
    Private WithEvents Item1177 As System.Windows.Forms.PictureBox
    Friend Property Item1177_Control As System.Windows.Forms.PictureBox
        Get
            Return Item1177
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item1177 = value
        End Set
    End Property
    Private WithEvents Item1178 As System.Windows.Forms.TreeView
    Friend Property Item1178_Control As System.Windows.Forms.TreeView
        Get
            Return Item1178
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item1178 = value
        End Set
    End Property
    Private WithEvents Item1179 As System.Windows.Forms.TextBox
    Friend Property Item1179_Control As System.Windows.Forms.TextBox
        Get
            Return Item1179
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item1179 = value
        End Set
    End Property
    ''' <summary>
    ''' As with the other setters, replacing this Button moves only Handles-clause wiring;
    ''' properties such as Text, DialogResult or its AcceptButton role on the form are not carried
    ''' over.
    ''' </summary>
    Private WithEvents Item1180 As System.Windows.Forms.Button
    Friend Property Item1180_Control As System.Windows.Forms.Button
        Get
            Return Item1180
        End Get
        Set(value As System.Windows.Forms.Button)
            Item1180 = value
        End Set
    End Property
    ''' <summary>
    ''' Declared WithEvents like the fields above, so Handles clauses can bind to it. As a Private
    ''' field, it is visible only inside Form1.
    ''' </summary>
    Private WithEvents Item1181 As System.Windows.Forms.RadioButton

End Class
End Namespace
