' Holds a run of Windows Forms controls for Form1 as private WithEvents fields and exposes each
' one to the rest of the assembly through a Friend property of the same control type, named with a
' _Control suffix. Each getter returns the field as it is, and each setter only stores the
' reference it is given, so callers work on the live control instance and not on a copy. Because
' the fields are WithEvents, replacing a control through a setter moves any Handles-bound handlers
' in Form1 from the old instance to the new one. The setters do not touch the form's Controls
' collection, layout or disposal, so code that swaps a control must add, position and dispose
' instances itself.
Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives code in the same assembly read and write access to the RadioButton held in Item1181,
    ''' and returns whatever is stored there, including Nothing if nothing has been assigned yet.
    ''' </summary>
    Friend Property Item1181_Control As RadioButton
        Get
            Return Item1181
        End Get
        Set(value As RadioButton)
            ' Storing the new reference is all the setter does: the old RadioButton keeps its
            ' parent, its Checked state and its place in its group.
            Item1181 = value
        End Set
    End Property
    ''' <summary>
    ''' WithEvents lets Form1 bind handlers to this RichTextBox with Handles clauses, and every
    ''' assignment to the field rebinds those handlers to the newly assigned instance.
    ''' </summary>
    Private WithEvents Item1182 As RichTextBox
    ''' <summary>
    ''' The _Control wrapper is the only non-private way to reach Item1182, and it returns the same
    ''' instance the form holds, so changes to its text or formatting act on the live control at
    ''' once.
    ''' </summary>
    Friend Property Item1182_Control As RichTextBox
        Get
            Return Item1182
        End Get
        Set(value As RichTextBox)
            ' Assigning Nothing here detaches Item1182's Handles-bound handlers and makes the
            ' getter return Nothing afterwards, so callers of the getter must allow for that.
            Item1182 = value
        End Set
    End Property
    Private WithEvents Item1183 As TextBox
    Friend Property Item1183_Control As TextBox
        Get
            Return Item1183
        End Get
        Set(value As TextBox)
            Item1183 = value
        End Set
    End Property
    ''' <summary>
    ''' Item1184 and Item1186 are both ListBox fields, but each property touches only its own field,
    ''' so swapping one leaves the other, its items and its handlers unchanged.
    ''' </summary>
    Private WithEvents Item1184 As ListBox
    Friend Property Item1184_Control As ListBox
        Get
            Return Item1184
        End Get
        Set(value As ListBox)
            Item1184 = value
        End Set
    End Property
    ''' <summary>
    ''' Only the reference is wrapped here: Value, Minimum and Maximum are read and set through the
    ''' ProgressBar that the getter returns, with no range checks added at this level.
    ''' </summary>
    Private WithEvents Item1185 As ProgressBar
    Friend Property Item1185_Control As ProgressBar
        Get
            Return Item1185
        End Get
        Set(value As ProgressBar)
            Item1185 = value
        End Set
    End Property
    Private WithEvents Item1186 As ListBox
    Friend Property Item1186_Control As ListBox
        Get
            Return Item1186
        End Get
        Set(value As ListBox)
            Item1186 = value
        End Set
    End Property
    Private WithEvents Item1187 As TextBox
    Friend Property Item1187_Control As TextBox
        Get
            Return Item1187
        End Get
        Set(value As TextBox)
            Item1187 = value
        End Set
    End Property
    Private WithEvents Item1188 As ComboBox
    Friend Property Item1188_Control As ComboBox
        Get
            Return Item1188
        End Get
        Set(value As ComboBox)
            Item1188 = value
        End Set
    End Property
    ''' <summary>
    ''' Replacing this GroupBox through its setter does not move child controls, so any controls
    ''' placed inside the old instance stay with it.
    ''' </summary>
    Private WithEvents Item1189 As GroupBox
    Friend Property Item1189_Control As GroupBox
        Get
            Return Item1189
        End Get
        Set(value As GroupBox)
            Item1189 = value
        End Set
    End Property
    Private WithEvents Item1190 As TabControl
    Friend Property Item1190_Control As TabControl
        Get
            Return Item1190
        End Get
        Set(value As TabControl)
            Item1190 = value
        End Set
    End Property
    Private WithEvents Item1191 As RadioButton
    Friend Property Item1191_Control As RadioButton
        Get
            Return Item1191
        End Get
        Set(value As RadioButton)
            Item1191 = value
        End Set
    End Property
    ''' <summary>
    ''' The getter hands back the MonthCalendar itself, so a selected date is read from its
    ''' properties at call time, and nothing in this class caches it.
    ''' </summary>
    Private WithEvents Item1192 As MonthCalendar
    Friend Property Item1192_Control As MonthCalendar
        Get
            Return Item1192
        End Get
        Set(value As MonthCalendar)
            Item1192 = value
        End Set
    End Property
    ''' <summary>
    ''' Item1190 and Item1193 are separate TabControl fields, and their tab pages belong to each
    ''' instance, so a TabControl replaced through its setter takes its pages with it.
    ''' </summary>
    Private WithEvents Item1193 As TabControl
    Friend Property Item1193_Control As TabControl
        Get
            Return Item1193
        End Get
        Set(value As TabControl)
            Item1193 = value
        End Set
    End Property
    ''' <summary>
    ''' As with the GroupBox, any controls inside this Panel belong to the instance, and assigning a
    ''' new Panel leaves them on the old one.
    ''' </summary>
    Private WithEvents Item1194 As Panel
    Friend Property Item1194_Control As Panel
        Get
            Return Item1194
        End Get
        Set(value As Panel)
            Item1194 = value
        End Set
    End Property
    Private WithEvents Item1195 As PictureBox
    Friend Property Item1195_Control As PictureBox
        Get
            Return Item1195
        End Get
        Set(value As PictureBox)
            Item1195 = value
        End Set
    End Property
    ''' <summary>
    ''' The TreeView's nodes live on the instance, so after a swap callers see the tree of the new
    ''' control and no nodes are copied across.
    ''' </summary>
    Private WithEvents Item1196 As TreeView
    Friend Property Item1196_Control As TreeView
        Get
            Return Item1196
        End Get
        Set(value As TreeView)
            Item1196 = value
        End Set
    End Property
    ''' <summary>
    ''' The NumericUpDown keeps its own Minimum, Maximum and Value, and this wrapper passes the
    ''' control through without clamping or validating anything.
    ''' </summary>
    Private WithEvents Item1197 As NumericUpDown
    Friend Property Item1197_Control As NumericUpDown
        Get
            Return Item1197
        End Get
        Set(value As NumericUpDown)
            Item1197 = value
        End Set
    End Property
    ''' <summary>
    ''' A handler declared with Handles Item1198.Click runs only for the Button currently stored
    ''' here; while the field is Nothing, that handler is not hooked to anything.
    ''' </summary>
    Private WithEvents Item1198 As Button
    Friend Property Item1198_Control As Button
        Get
            Return Item1198
        End Get
        Set(value As Button)
            Item1198 = value
        End Set
    End Property
    Private WithEvents Item1199 As LinkLabel
    Friend Property Item1199_Control As LinkLabel
        Get
            Return Item1199
        End Get
        Set(value As LinkLabel)
            Item1199 = value
        End Set
    End Property
    Private WithEvents Item1200 As TextBox
    Friend Property Item1200_Control As TextBox
        Get
            Return Item1200
        End Get
        Set(value As TextBox)
            Item1200 = value
        End Set
    End Property
    ''' <summary>
    ''' The mask and the entered text sit on the MaskedTextBox instance, so a replacement assigned
    ''' through the setter starts with whatever mask it was built with.
    ''' </summary>
    Private WithEvents Item1201 As MaskedTextBox
    Friend Property Item1201_Control As MaskedTextBox
        Get
            Return Item1201
        End Get
        Set(value As MaskedTextBox)
            Item1201 = value
        End Set
    End Property
    Private WithEvents Item1202 As RadioButton
    Friend Property Item1202_Control As RadioButton
        Get
            Return Item1202
        End Get
        Set(value As RadioButton)
            Item1202 = value
        End Set
    End Property
    Private WithEvents Item1203 As LinkLabel
    Friend Property Item1203_Control As LinkLabel
        Get
            Return Item1203
        End Get
        Set(value As LinkLabel)
            Item1203 = value
        End Set
    End Property
    ''' <summary>
    ''' Checked state is read straight from the returned CheckBox, and reassigning the field does
    ''' not carry that state over to the new instance.
    ''' </summary>
    Private WithEvents Item1204 As CheckBox
    Friend Property Item1204_Control As CheckBox
        Get
            Return Item1204
        End Get
        Set(value As CheckBox)
            Item1204 = value
        End Set
    End Property
    Private WithEvents Item1205 As RadioButton
    Friend Property Item1205_Control As RadioButton
        Get
            Return Item1205
        End Get
        Set(value As RadioButton)
            Item1205 = value
        End Set
    End Property
    Private WithEvents Item1206 As LinkLabel
    Friend Property Item1206_Control As LinkLabel
        Get
            Return Item1206
        End Get
        Set(value As LinkLabel)
            Item1206 = value
        End Set
    End Property
    Private WithEvents Item1207 As PictureBox
    Friend Property Item1207_Control As PictureBox
        Get
            Return Item1207
        End Get
        Set(value As PictureBox)
            Item1207 = value
        End Set
    End Property
    Private WithEvents Item1208 As LinkLabel
    Friend Property Item1208_Control As LinkLabel
        Get
            Return Item1208
        End Get
        Set(value As LinkLabel)
            Item1208 = value
        End Set
    End Property
    ''' <summary>
    ''' Item1209 and Item1210 are independent NumericUpDown fields, so reassigning either property
    ''' rebinds only the handlers written against that one field.
    ''' </summary>
    Private WithEvents Item1209 As NumericUpDown
    Friend Property Item1209_Control As NumericUpDown
        Get
            Return Item1209
        End Get
        Set(value As NumericUpDown)
            Item1209 = value
        End Set
    End Property
    Private WithEvents Item1210 As NumericUpDown
    Friend Property Item1210_Control As NumericUpDown
        Get
            Return Item1210
        End Get
        Set(value As NumericUpDown)
            Item1210 = value
        End Set
    End Property
    ''' <summary>
    ''' Label is wrapped the same way as the input controls, so its Text can be changed by any code
    ''' in the assembly through Item1211_Control.
    ''' </summary>
    Private WithEvents Item1211 As Label
    Friend Property Item1211_Control As Label
        Get
            Return Item1211
        End Get
        Set(value As Label)
            Item1211 = value
        End Set
    End Property
    Private WithEvents Item1212 As ComboBox
    Friend Property Item1212_Control As ComboBox
        Get
            Return Item1212
        End Get
        Set(value As ComboBox)
            Item1212 = value
        End Set
    End Property
    ''' <summary>
    ''' Columns and items belong to the ListView instance, so code that reads them through the
    ''' getter sees the control's contents as they are at that moment.
    ''' </summary>
    Private WithEvents Item1213 As ListView
    Friend Property Item1213_Control As ListView
        Get
            Return Item1213
        End Get
        Set(value As ListView)
            Item1213 = value
        End Set
    End Property
    Private WithEvents Item1214 As GroupBox
    Friend Property Item1214_Control As GroupBox
        Get
            Return Item1214
        End Get
        Set(value As GroupBox)
            Item1214 = value
        End Set
    End Property
    Private WithEvents Item1215 As LinkLabel
    Friend Property Item1215_Control As LinkLabel
        Get
            Return Item1215
        End Get
        Set(value As LinkLabel)
            Item1215 = value
        End Set
    End Property
    Private WithEvents Item1216 As Button
    Friend Property Item1216_Control As Button
        Get
            Return Item1216
        End Get
        Set(value As Button)
            Item1216 = value
        End Set
    End Property
    ''' <summary>
    ''' RadioButton grouping depends on the container a button sits in, so assigning a new instance
    ''' here joins a group only once that instance is placed in a container.
    ''' </summary>
    Private WithEvents Item1217 As RadioButton
    Friend Property Item1217_Control As RadioButton
        Get
            Return Item1217
        End Get
        Set(value As RadioButton)
            Item1217 = value
        End Set
    End Property
    Private WithEvents Item1218 As TextBox
    Friend Property Item1218_Control As TextBox
        Get
            Return Item1218
        End Get
        Set(value As TextBox)
            Item1218 = value
        End Set
    End Property
    Private WithEvents Item1219 As CheckBox
    Friend Property Item1219_Control As CheckBox
        Get
            Return Item1219
        End Get
        Set(value As CheckBox)
            Item1219 = value
        End Set
    End Property
    Private WithEvents Item1220 As PictureBox
    Friend Property Item1220_Control As PictureBox
        Get
            Return Item1220
        End Get
        Set(value As PictureBox)
            Item1220 = value
        End Set
    End Property
    Private WithEvents Item1221 As TextBox
    Friend Property Item1221_Control As TextBox
        Get
            Return Item1221
        End Get
        Set(value As TextBox)
            Item1221 = value
        End Set
    End Property
    ''' <summary>
    ''' Item1222 is a second MaskedTextBox with its own field, its own property and its own handler
    ''' bindings, kept apart from Item1201.
    ''' </summary>
    Private WithEvents Item1222 As MaskedTextBox
    Friend Property Item1222_Control As MaskedTextBox
        Get
            Return Item1222
        End Get
        Set(value As MaskedTextBox)
            Item1222 = value
        End Set
    End Property
    Private WithEvents Item1223 As RadioButton
    Friend Property Item1223_Control As RadioButton
        Get
            Return Item1223
        End Get
        Set(value As RadioButton)
            Item1223 = value
        End Set
    End Property
    Private WithEvents Item1224 As ListBox
    Friend Property Item1224_Control As ListBox
        Get
            Return Item1224
        End Get
        Set(value As ListBox)
            Item1224 = value
        End Set
    End Property
    Private WithEvents Item1225 As ListBox
    Friend Property Item1225_Control As ListBox
        Get
            Return Item1225
        End Get
        Set(value As ListBox)
            Item1225 = value
        End Set
    End Property
    Private WithEvents Item1226 As TextBox
    Friend Property Item1226_Control As TextBox
        Get
            Return Item1226
        End Get
        Set(value As TextBox)
            Item1226 = value
        End Set
    End Property
    ''' <summary>
    ''' Item1227 is a separate MonthCalendar from Item1192, and each one keeps its own selection
    ''' range.
    ''' </summary>
    Private WithEvents Item1227 As MonthCalendar
    Friend Property Item1227_Control As MonthCalendar
        Get
            Return Item1227
        End Get
        Set(value As MonthCalendar)
            Item1227 = value
        End Set
    End Property
    Private WithEvents Item1228 As TextBox
    Friend Property Item1228_Control As TextBox
        Get
            Return Item1228
        End Get
        Set(value As TextBox)
            Item1228 = value
        End Set
    End Property
    ''' <summary>
    ''' Item1229 is one of three RichTextBox fields in this class, and each is reached only through
    ''' its own _Control property.
    ''' </summary>
    Private WithEvents Item1229 As RichTextBox
    Friend Property Item1229_Control As RichTextBox
        Get
            Return Item1229
        End Get
        Set(value As RichTextBox)
            Item1229 = value
        End Set
    End Property
    Private WithEvents Item1230 As TextBox
    Friend Property Item1230_Control As TextBox
        Get
            Return Item1230
        End Get
        Set(value As TextBox)
            Item1230 = value
        End Set
    End Property
    Private WithEvents Item1231 As ListView
    Friend Property Item1231_Control As ListView
        Get
            Return Item1231
        End Get
        Set(value As ListView)
            Item1231 = value
        End Set
    End Property
    Private WithEvents Item1232 As RichTextBox
    Friend Property Item1232_Control As RichTextBox
        Get
            Return Item1232
        End Get
        Set(value As RichTextBox)
            Item1232 = value
        End Set
    End Property
    Private WithEvents Item1233 As LinkLabel
    Friend Property Item1233_Control As LinkLabel
        Get
            Return Item1233
        End Get
        Set(value As LinkLabel)
            Item1233 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting Item1234_Control to a new Button moves Item1234's Handles-bound Click handlers to
    ''' that Button, and the old one no longer raises them.
    ''' </summary>
    Private WithEvents Item1234 As Button
    Friend Property Item1234_Control As Button
        Get
            Return Item1234
        End Get
        Set(value As Button)
            Item1234 = value
        End Set
    End Property
    Private WithEvents Item1235 As RadioButton
    Friend Property Item1235_Control As RadioButton
        Get
            Return Item1235
        End Get
        Set(value As RadioButton)
            Item1235 = value
        End Set
    End Property
    Private WithEvents Item1236 As LinkLabel
    Friend Property Item1236_Control As LinkLabel
        Get
            Return Item1236
        End Get
        Set(value As LinkLabel)
            Item1236 = value
        End Set
    End Property
    Private WithEvents Item1237 As MaskedTextBox
    Friend Property Item1237_Control As MaskedTextBox
        Get
            Return Item1237
        End Get
        Set(value As MaskedTextBox)
            Item1237 = value
        End Set
    End Property
    ''' <summary>
    ''' Whether the ComboBox holds items or a data source depends on the instance that is assigned,
    ''' and this property passes it through unchanged.
    ''' </summary>
    Private WithEvents Item1238 As ComboBox
    Friend Property Item1238_Control As ComboBox
        Get
            Return Item1238
        End Get
        Set(value As ComboBox)
            Item1238 = value
        End Set
    End Property
    Private WithEvents Item1239 As TextBox
    Friend Property Item1239_Control As TextBox
        Get
            Return Item1239
        End Get
        Set(value As TextBox)
            Item1239 = value
        End Set
    End Property
    Private WithEvents Item1240 As LinkLabel
    Friend Property Item1240_Control As LinkLabel
        Get
            Return Item1240
        End Get
        Set(value As LinkLabel)
            Item1240 = value
        End Set
    End Property
    ''' <summary>
    ''' Item1241 ends the run, and its property follows the same rule as all the others: it gets and
    ''' sets the field directly, with no checks and no side effects beyond the WithEvents rebinding.
    ''' </summary>
    Private WithEvents Item1241 As NumericUpDown
    Friend Property Item1241_Control As NumericUpDown
        Get
            Return Item1241
        End Get
        Set(value As NumericUpDown)
            Item1241 = value
        End Set
    End Property
End Class
End Namespace
