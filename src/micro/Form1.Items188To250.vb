Namespace micro
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Each ItemNNN_Control property is a second name for the private ItemNNN field. The getter
    ''' returns the field and the setter writes it, so reads and writes through either name always
    ''' see the same control. The setter has no check, so any value of the declared type, Nothing
    ''' included, is stored as given. A later read then returns Nothing, and callers that use a
    ''' member of it fail with a NullReferenceException.
    ''' </summary>
    Friend Property Item188_Control As System.Windows.Forms.RichTextBox
        Get
            ' The getter only reads the field, so it creates nothing and has no side effects. Two
            ' reads with no assignment between them return the same reference. Until the field is
            ' first assigned it holds Nothing, the default for any reference-type field, so a read
            ' at that point returns Nothing as well.
            Return Item188
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            ' Storing the reference is the setter's whole effect. The new control is not added to
            ' the form's Controls collection or to any container. The old control is neither
            ' removed from its parent nor disposed, so it stays where it was until other code
            ' moves or disposes it.
            Item188 = value
        End Set
    End Property
    ''' <summary>
    ''' Because this field is declared WithEvents, assigning it, directly or through
    ''' Item188_Control, moves every handler bound with a Handles clause from the old control to the
    ''' new one. Assigning Nothing leaves those handlers attached to no control. Every other
    ''' WithEvents field in this region behaves the same way.
    ''' </summary>
    Private WithEvents Item188 As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' The property type matches the field type exactly. A replacement must therefore be that
    ''' control class or a subclass of it. Widening the property type would let values reach the
    ''' setter that the field cannot hold.
    ''' </summary>
    Friend Property Item189_Control As System.Windows.Forms.TabControl
        Get
            ' The getter adds no work beyond returning the field, so a read through
            ' Item189_Control costs the same as reading Item189 inside Form1. Code in the same
            ' assembly but outside Form1 can use only the property, because the field is Private.
            Return Item189
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item189 = value
        End Set
    End Property
    ''' <summary>
    ''' TabPages belong to the TabControl object, so a replacement arrives with its own pages and
    ''' SelectedIndex. The old control's pages, and the controls inside them, are not moved across.
    ''' </summary>
    Private WithEvents Item189 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Item190 and Item191 share the ListBox type. If one instance is assigned to both, both names
    ''' refer to the same control, and any event it raises runs the Handles-bound handlers of both
    ''' fields.
    ''' </summary>
    Friend Property Item190_Control As System.Windows.Forms.ListBox
        Get
            Return Item190
        End Get
        Set(value As System.Windows.Forms.ListBox)
            ' The Items collection and the selection live on the ListBox itself. A SelectedIndex
            ' saved from the old control fits the new one only if the new one has enough items.
            ' For example, setting SelectedIndex to 5 on a ListBox with 3 items throws
            ' ArgumentOutOfRangeException.
            Item190 = value
        End Set
    End Property
    Private WithEvents Item190 As System.Windows.Forms.ListBox
    Friend Property Item191_Control As System.Windows.Forms.ListBox
        Get
            Return Item191
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item191 = value
        End Set
    End Property
    Private WithEvents Item191 As System.Windows.Forms.ListBox
    Friend Property Item192_Control As System.Windows.Forms.Panel
        Get
            Return Item192
        End Get
        Set(value As System.Windows.Forms.Panel)
            ' A Panel holds its children in its own Controls collection. Pointing Item192 at
            ' another Panel therefore leaves those children inside the old one, still parented
            ' there.
            Item192 = value
        End Set
    End Property
    Private WithEvents Item192 As System.Windows.Forms.Panel
    Friend Property Item193_Control As System.Windows.Forms.CheckBox
        Get
            Return Item193
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            ' Checked and CheckState are stored on the CheckBox object. After a replacement,
            ' Item193_Control.Checked reports the new control's value, not the one last set on the
            ' old control.
            Item193 = value
        End Set
    End Property
    Private WithEvents Item193 As System.Windows.Forms.CheckBox
    Friend Property Item194_Control As System.Windows.Forms.GroupBox
        Get
            Return Item194
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item194 = value
        End Set
    End Property
    Private WithEvents Item194 As System.Windows.Forms.GroupBox
    Friend Property Item195_Control As System.Windows.Forms.GroupBox
        Get
            Return Item195
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            ' Item194, Item195 and Item211 all hold GroupBox controls, and each field is
            ' independent. Assigning one leaves the other two unchanged unless the same instance
            ' is assigned to several of them.
            Item195 = value
        End Set
    End Property
    Private WithEvents Item195 As System.Windows.Forms.GroupBox
    Friend Property Item196_Control As System.Windows.Forms.RadioButton
        Get
            Return Item196
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            ' When AutoCheck is on, a RadioButton is mutually exclusive only with sibling radio
            ' buttons in the same parent container. The setter does not change the control's
            ' Parent, so assigning a button here does not alter which buttons it clears when it is
            ' checked.
            Item196 = value
        End Set
    End Property
    Private WithEvents Item196 As System.Windows.Forms.RadioButton
    Friend Property Item197_Control As System.Windows.Forms.TreeView
        Get
            Return Item197
        End Get
        Set(value As System.Windows.Forms.TreeView)
            ' Nodes, SelectedNode and expansion state are held by the TreeView instance. A
            ' TreeNode that already belongs to the old TreeView cannot simply be added to the new
            ' one. Windows Forms throws ArgumentException for a node that is already in a tree, so
            ' the node must be removed or cloned first.
            Item197 = value
        End Set
    End Property
    Private WithEvents Item197 As System.Windows.Forms.TreeView
    Friend Property Item198_Control As System.Windows.Forms.ListBox
        Get
            Return Item198
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item198 = value
        End Set
    End Property
    Private WithEvents Item198 As System.Windows.Forms.ListBox
    Friend Property Item199_Control As System.Windows.Forms.Button
        Get
            Return Item199
        End Get
        Set(value As System.Windows.Forms.Button)
            ' Only handlers bound with a Handles clause follow the field to the new Button. A
            ' handler attached with AddHandler stays on the object it was added to. After a
            ' replacement it keeps firing for the old button and never for the new one.
            Item199 = value
        End Set
    End Property
    Private WithEvents Item199 As System.Windows.Forms.Button
    Friend Property Item200_Control As System.Windows.Forms.CheckBox
        Get
            Return Item200
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            ' CheckBox fields Item193, Item200, Item233 and Item239 are separate. A handler bound
            ' through one of them does not run for the others unless the same instance was
            ' assigned to both.
            Item200 = value
        End Set
    End Property
    Private WithEvents Item200 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' MaskedTextBox replacements carry their own Mask and other settings. Swapping the control
    ''' through the setter copies none of the old control's settings or text.
    ''' </summary>
    Friend Property Item201_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item201
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item201 = value
        End Set
    End Property
    Private WithEvents Item201 As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' The same holds for MonthCalendar: any selected date or range on the old control is not
    ''' carried over to the replacement.
    ''' </summary>
    Friend Property Item202_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item202
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item202 = value
        End Set
    End Property
    Private WithEvents Item202 As System.Windows.Forms.MonthCalendar
    Friend Property Item203_Control As System.Windows.Forms.TabControl
        Get
            Return Item203
        End Get
        Set(value As System.Windows.Forms.TabControl)
            ' Item189, Item203, Item206 and Item214 are all TabControl fields. Replacing one
            ' through its property changes only that field, so code that reads the others sees no
            ' change.
            Item203 = value
        End Set
    End Property
    Private WithEvents Item203 As System.Windows.Forms.TabControl
    Friend Property Item204_Control As System.Windows.Forms.Button
        Get
            Return Item204
        End Get
        Set(value As System.Windows.Forms.Button)
            ' With two Button fields, the order of assignments matters. After Item204_Control =
            ' Item205_Control, both names refer to one button. If a new Button is then assigned to
            ' Item205_Control, only Item205's Handles-bound handlers move, and Item204 still
            ' refers to the first button.
            Item204 = value
        End Set
    End Property
    Private WithEvents Item204 As System.Windows.Forms.Button
    Friend Property Item205_Control As System.Windows.Forms.Button
        Get
            Return Item205
        End Get
        Set(value As System.Windows.Forms.Button)
            Item205 = value
        End Set
    End Property
    Private WithEvents Item205 As System.Windows.Forms.Button
    Friend Property Item206_Control As System.Windows.Forms.TabControl
        Get
            Return Item206
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item206 = value
        End Set
    End Property
    Private WithEvents Item206 As System.Windows.Forms.TabControl
    Friend Property Item207_Control As System.Windows.Forms.Label
        Get
            Return Item207
        End Get
        Set(value As System.Windows.Forms.Label)
            ' A Label's Text and AutoSize settings stay with the old control. The new Label shows
            ' whatever text it already carries.
            Item207 = value
        End Set
    End Property
    Private WithEvents Item207 As System.Windows.Forms.Label
    Friend Property Item208_Control As System.Windows.Forms.TreeView
        Get
            Return Item208
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item208 = value
        End Set
    End Property
    Private WithEvents Item208 As System.Windows.Forms.TreeView
    Friend Property Item209_Control As System.Windows.Forms.PictureBox
        Get
            Return Item209
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            ' The Image shown by a PictureBox is a property of that control. Replacing the control
            ' neither disposes that Image nor moves it to the new PictureBox, and the old control
            ' keeps referencing it.
            Item209 = value
        End Set
    End Property
    Private WithEvents Item209 As System.Windows.Forms.PictureBox
    Friend Property Item210_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item210
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            ' A LinkLabel keeps its Links collection and each link's Visited flag on the object. A
            ' replacement starts with its own links and none of the old control's visited states.
            Item210 = value
        End Set
    End Property
    Private WithEvents Item210 As System.Windows.Forms.LinkLabel
    Friend Property Item211_Control As System.Windows.Forms.GroupBox
        Get
            Return Item211
        End Get
        Set(value As System.Windows.Forms.GroupBox)
            Item211 = value
        End Set
    End Property
    Private WithEvents Item211 As System.Windows.Forms.GroupBox
    Friend Property Item212_Control As System.Windows.Forms.ComboBox
        Get
            Return Item212
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            ' Items, DataSource and SelectedIndex belong to the ComboBox instance. Data bound to
            ' the old ComboBox is not bound to the new one, because the assignment copies nothing
            ' across.
            Item212 = value
        End Set
    End Property
    Private WithEvents Item212 As System.Windows.Forms.ComboBox
    Friend Property Item213_Control As System.Windows.Forms.TextBox
        Get
            Return Item213
        End Get
        Set(value As System.Windows.Forms.TextBox)
            ' Text typed into the old TextBox stays on that object. After a replacement,
            ' Item213_Control.Text returns the new control's text.
            Item213 = value
        End Set
    End Property
    Private WithEvents Item213 As System.Windows.Forms.TextBox
    Friend Property Item214_Control As System.Windows.Forms.TabControl
        Get
            Return Item214
        End Get
        Set(value As System.Windows.Forms.TabControl)
            Item214 = value
        End Set
    End Property
    Private WithEvents Item214 As System.Windows.Forms.TabControl
    Friend Property Item215_Control As System.Windows.Forms.RadioButton
        Get
            Return Item215
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item215 = value
        End Set
    End Property
    Private WithEvents Item215 As System.Windows.Forms.RadioButton
    Friend Property Item216_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item216
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item216 = value
        End Set
    End Property
    Private WithEvents Item216 As System.Windows.Forms.LinkLabel
    Friend Property Item217_Control As System.Windows.Forms.RadioButton
        Get
            Return Item217
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item217 = value
        End Set
    End Property
    Private WithEvents Item217 As System.Windows.Forms.RadioButton
    Friend Property Item218_Control As System.Windows.Forms.ComboBox
        Get
            Return Item218
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item218 = value
        End Set
    End Property
    Private WithEvents Item218 As System.Windows.Forms.ComboBox
    Friend Property Item219_Control As System.Windows.Forms.ComboBox
        Get
            Return Item219
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item219 = value
        End Set
    End Property
    Private WithEvents Item219 As System.Windows.Forms.ComboBox
    Friend Property Item220_Control As System.Windows.Forms.ListView
        Get
            Return Item220
        End Get
        Set(value As System.Windows.Forms.ListView)
            ' Items, Columns and View live on the ListView instance, so a replacement shows only
            ' its own. In Details view, sub-items appear only for columns that the new control
            ' defines.
            Item220 = value
        End Set
    End Property
    Private WithEvents Item220 As System.Windows.Forms.ListView
    Friend Property Item221_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item221
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            ' Both the plain Text and the formatted Rtf content are held by the RichTextBox
            ' object. Neither is carried over to a replacement assigned here.
            Item221 = value
        End Set
    End Property
    Private WithEvents Item221 As System.Windows.Forms.RichTextBox
    Friend Property Item222_Control As System.Windows.Forms.TreeView
        Get
            Return Item222
        End Get
        Set(value As System.Windows.Forms.TreeView)
            Item222 = value
        End Set
    End Property
    Private WithEvents Item222 As System.Windows.Forms.TreeView
    Friend Property Item223_Control As System.Windows.Forms.Label
        Get
            Return Item223
        End Get
        Set(value As System.Windows.Forms.Label)
            Item223 = value
        End Set
    End Property
    Private WithEvents Item223 As System.Windows.Forms.Label
    Friend Property Item224_Control As System.Windows.Forms.ListBox
        Get
            Return Item224
        End Get
        Set(value As System.Windows.Forms.ListBox)
            Item224 = value
        End Set
    End Property
    Private WithEvents Item224 As System.Windows.Forms.ListBox
    Friend Property Item225_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item225
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            Item225 = value
        End Set
    End Property
    Private WithEvents Item225 As System.Windows.Forms.RichTextBox
    Friend Property Item226_Control As System.Windows.Forms.PictureBox
        Get
            Return Item226
        End Get
        Set(value As System.Windows.Forms.PictureBox)
            Item226 = value
        End Set
    End Property
    Private WithEvents Item226 As System.Windows.Forms.PictureBox
    Friend Property Item227_Control As System.Windows.Forms.ProgressBar
        Get
            Return Item227
        End Get
        Set(value As System.Windows.Forms.ProgressBar)
            ' A ProgressBar keeps Value between Minimum and Maximum, which default to 0 and 100.
            ' Setting Value to 150 on a fresh replacement throws ArgumentOutOfRangeException
            ' unless Maximum was first raised to at least 150. The range must therefore be set
            ' before the value.
            Item227 = value
        End Set
    End Property
    Private WithEvents Item227 As System.Windows.Forms.ProgressBar
    Friend Property Item228_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item228
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item228 = value
        End Set
    End Property
    Private WithEvents Item228 As System.Windows.Forms.LinkLabel
    Friend Property Item229_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item229
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            Item229 = value
        End Set
    End Property
    Private WithEvents Item229 As System.Windows.Forms.MaskedTextBox
    Friend Property Item230_Control As System.Windows.Forms.ComboBox
        Get
            Return Item230
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item230 = value
        End Set
    End Property
    Private WithEvents Item230 As System.Windows.Forms.ComboBox
    Friend Property Item231_Control As System.Windows.Forms.RadioButton
        Get
            Return Item231
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            ' Item196, Item215, Item217, Item231, Item238 and Item248 hold RadioButtons. Whether
            ' two of them exclude each other depends only on whether they share a parent
            ' container, not on their field names.
            Item231 = value
        End Set
    End Property
    Private WithEvents Item231 As System.Windows.Forms.RadioButton
    Friend Property Item232_Control As System.Windows.Forms.LinkLabel
        Get
            Return Item232
        End Get
        Set(value As System.Windows.Forms.LinkLabel)
            Item232 = value
        End Set
    End Property
    Private WithEvents Item232 As System.Windows.Forms.LinkLabel
    Friend Property Item233_Control As System.Windows.Forms.CheckBox
        Get
            Return Item233
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            ' With ThreeState on, CheckState can be Indeterminate while Checked still reads True.
            ' Copying state between CheckBoxes therefore needs CheckState rather than Checked to
            ' keep all three values.
            Item233 = value
        End Set
    End Property
    Private WithEvents Item233 As System.Windows.Forms.CheckBox
    Friend Property Item234_Control As System.Windows.Forms.Button
        Get
            Return Item234
        End Get
        Set(value As System.Windows.Forms.Button)
            Item234 = value
        End Set
    End Property
    Private WithEvents Item234 As System.Windows.Forms.Button
    Friend Property Item235_Control As System.Windows.Forms.ComboBox
        Get
            Return Item235
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item235 = value
        End Set
    End Property
    Private WithEvents Item235 As System.Windows.Forms.ComboBox
    Friend Property Item236_Control As System.Windows.Forms.TreeView
        Get
            Return Item236
        End Get
        Set(value As System.Windows.Forms.TreeView)
            ' TreeView fields Item197, Item208, Item222 and Item236 are independent, and a single
            ' node can belong to only one of their trees at a time.
            Item236 = value
        End Set
    End Property
    Private WithEvents Item236 As System.Windows.Forms.TreeView
    Friend Property Item237_Control As System.Windows.Forms.ComboBox
        Get
            Return Item237
        End Get
        Set(value As System.Windows.Forms.ComboBox)
            Item237 = value
        End Set
    End Property
    Private WithEvents Item237 As System.Windows.Forms.ComboBox
    Friend Property Item238_Control As System.Windows.Forms.RadioButton
        Get
            Return Item238
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item238 = value
        End Set
    End Property
    Private WithEvents Item238 As System.Windows.Forms.RadioButton
    Friend Property Item239_Control As System.Windows.Forms.CheckBox
        Get
            Return Item239
        End Get
        Set(value As System.Windows.Forms.CheckBox)
            Item239 = value
        End Set
    End Property
    Private WithEvents Item239 As System.Windows.Forms.CheckBox
    Friend Property Item240_Control As System.Windows.Forms.RichTextBox
        Get
            Return Item240
        End Get
        Set(value As System.Windows.Forms.RichTextBox)
            ' Item188, Item221, Item225 and Item240 are the RichTextBox fields. Assigning one of
            ' them does not affect what the others hold.
            Item240 = value
        End Set
    End Property
    Private WithEvents Item240 As System.Windows.Forms.RichTextBox
    Friend Property Item241_Control As System.Windows.Forms.Button
        Get
            Return Item241
        End Get
        Set(value As System.Windows.Forms.Button)
            Item241 = value
        End Set
    End Property
    Private WithEvents Item241 As System.Windows.Forms.Button
    Friend Property Item242_Control As System.Windows.Forms.Label
        Get
            Return Item242
        End Get
        Set(value As System.Windows.Forms.Label)
            Item242 = value
        End Set
    End Property
    Private WithEvents Item242 As System.Windows.Forms.Label
    Friend Property Item243_Control As System.Windows.Forms.TextBox
        Get
            Return Item243
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Item243 = value
        End Set
    End Property
    Private WithEvents Item243 As System.Windows.Forms.TextBox
    Friend Property Item244_Control As System.Windows.Forms.Label
        Get
            Return Item244
        End Get
        Set(value As System.Windows.Forms.Label)
            Item244 = value
        End Set
    End Property
    Private WithEvents Item244 As System.Windows.Forms.Label
    Friend Property Item245_Control As System.Windows.Forms.TextBox
        Get
            Return Item245
        End Get
        Set(value As System.Windows.Forms.TextBox)
            ' TextBox fields Item213, Item243 and Item245 each store their own reference. A read
            ' through one property returns another field's control only if the same instance was
            ' assigned to both.
            Item245 = value
        End Set
    End Property
    Private WithEvents Item245 As System.Windows.Forms.TextBox
    Friend Property Item246_Control As System.Windows.Forms.MonthCalendar
        Get
            Return Item246
        End Get
        Set(value As System.Windows.Forms.MonthCalendar)
            Item246 = value
        End Set
    End Property
    Private WithEvents Item246 As System.Windows.Forms.MonthCalendar
    Friend Property Item247_Control As System.Windows.Forms.ListView
        Get
            Return Item247
        End Get
        Set(value As System.Windows.Forms.ListView)
            Item247 = value
        End Set
    End Property
    Private WithEvents Item247 As System.Windows.Forms.ListView
    Friend Property Item248_Control As System.Windows.Forms.RadioButton
        Get
            Return Item248
        End Get
        Set(value As System.Windows.Forms.RadioButton)
            Item248 = value
        End Set
    End Property
    Private WithEvents Item248 As System.Windows.Forms.RadioButton
    Friend Property Item249_Control As System.Windows.Forms.MaskedTextBox
        Get
            Return Item249
        End Get
        Set(value As System.Windows.Forms.MaskedTextBox)
            ' MaskedTextBox fields Item201, Item229 and Item249 are independent of each other.
            ' Item249 is the last field in this region that has a Friend accessor.
            Item249 = value
        End Set
    End Property
    Private WithEvents Item249 As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' Item250 has no Friend accessor, so only code inside Form1 can read or replace it. Its
    ''' WithEvents handlers move only when the field itself is assigned.
    ''' </summary>
    Private WithEvents Item250 As System.Windows.Forms.PictureBox

#End Region

End Class
End Namespace
