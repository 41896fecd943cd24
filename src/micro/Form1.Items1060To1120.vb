' Holds references to a run of Windows Forms controls on Form1 and exposes each through a Friend
' property, so code elsewhere in the assembly can read or replace a control. Each control sits in
' a Private WithEvents field. The matching property's getter returns that field and its setter
' writes straight into it, so the property and the field always refer to the same object. Because
' the fields are WithEvents, Visual Basic rewires any Handles clause naming one of them whenever
' that field is reassigned, so each setter is where event wiring moves from one control to
' another. The last field has no property and is reachable only from inside Form1.
Namespace micro
Partial Public Class Form1
    Inherits Form

#Region " DEFINE "

    ''' <summary>
    ''' The field stays Nothing until something assigns it, either directly inside Form1 or through
    ''' the property below. Code that reads it before then gets Nothing rather than a control.
    ''' </summary>
    Private WithEvents Item1060 As MonthCalendar
    ''' <summary>
    ''' Friend limits the property to code in the same assembly, so other assemblies cannot reach
    ''' this control through it.
    ''' </summary>
    Friend Property Item1060_Control As MonthCalendar
        Get
            ' The getter hands back the live field, a reference to the control object itself.
            ' Settings changed through the returned reference therefore show on the same control
            ' Form1 uses.
            Return Item1060
        End Get
        Set(value As MonthCalendar)
            ' Assigning a WithEvents field makes Visual Basic detach every Handles-clause handler
            ' from the old object and attach it to the new one. After this line, events from the
            ' replaced calendar no longer reach the class's handlers.
            Item1060 = value
        End Set
    End Property

    Private WithEvents Item1061 As TextBox
    Friend Property Item1061_Control As TextBox
        Get
            Return Item1061
        End Get
        Set(value As TextBox)
            ' No check is made on the value, so Nothing is accepted. The field then holds Nothing,
            ' and any Handles-clause handlers for it stay detached until a control is assigned
            ' again.
            Item1061 = value
        End Set
    End Property

    Private WithEvents Item1062 As Label
    Friend Property Item1062_Control As Label
        Get
            Return Item1062
        End Get
        Set(value As Label)
            ' Only the field reference changes here. The setter neither adds the new Label to the
            ' form's Controls nor removes the old one, so the old Label stays wherever it was
            ' parented and the new one appears only if the caller parents it.
            Item1062 = value
        End Set
    End Property

    Private WithEvents Item1063 As RadioButton
    Friend Property Item1063_Control As RadioButton
        Get
            Return Item1063
        End Get
        Set(value As RadioButton)
            ' Storing the instance that is already held still runs the WithEvents
            ' detach-then-attach step. Handles-clause handlers therefore end up attached once, not
            ' twice.
            Item1063 = value
        End Set
    End Property

    Private WithEvents Item1064 As TextBox
    Friend Property Item1064_Control As TextBox
        Get
            Return Item1064
        End Get
        Set(value As TextBox)
            Item1064 = value
        End Set
    End Property

    ''' <summary>
    ''' Reading Item1065_Control returns the same object as reading Item1065. Any state a caller
    ''' sets on the ListView through the property, such as its items, is the state Form1's own code
    ''' sees.
    ''' </summary>
    Private WithEvents Item1065 As ListView
    Friend Property Item1065_Control As ListView
        Get
            Return Item1065
        End Get
        Set(value As ListView)
            Item1065 = value
        End Set
    End Property

    Private WithEvents Item1066 As ComboBox
    Friend Property Item1066_Control As ComboBox
        Get
            Return Item1066
        End Get
        Set(value As ComboBox)
            Item1066 = value
        End Set
    End Property

    Private WithEvents Item1067 As MonthCalendar
    Friend Property Item1067_Control As MonthCalendar
        Get
            Return Item1067
        End Get
        Set(value As MonthCalendar)
            Item1067 = value
        End Set
    End Property

    ''' <summary>
    ''' Each accessor pair is independent: replacing this control leaves every other field in the
    ''' class untouched, with no ordering rule between the setters.
    ''' </summary>
    Private WithEvents Item1068 As ProgressBar
    Friend Property Item1068_Control As ProgressBar
        Get
            Return Item1068
        End Get
        Set(value As ProgressBar)
            Item1068 = value
        End Set
    End Property

    Private WithEvents Item1069 As RichTextBox
    Friend Property Item1069_Control As RichTextBox
        Get
            Return Item1069
        End Get
        Set(value As RichTextBox)
            Item1069 = value
        End Set
    End Property

    Private WithEvents Item1070 As MaskedTextBox
    Friend Property Item1070_Control As MaskedTextBox
        Get
            Return Item1070
        End Get
        Set(value As MaskedTextBox)
            Item1070 = value
        End Set
    End Property

    Private WithEvents Item1071 As ListView
    Friend Property Item1071_Control As ListView
        Get
            Return Item1071
        End Get
        Set(value As ListView)
            Item1071 = value
        End Set
    End Property

    Private WithEvents Item1072 As Label
    Friend Property Item1072_Control As Label
        Get
            Return Item1072
        End Get
        Set(value As Label)
            Item1072 = value
        End Set
    End Property

    Private WithEvents Item1073 As RichTextBox
    Friend Property Item1073_Control As RichTextBox
        Get
            Return Item1073
        End Get
        Set(value As RichTextBox)
            Item1073 = value
        End Set
    End Property

    ''' <summary>
    ''' A GroupBox is a container, but replacing this reference does not move the child controls the
    ''' old GroupBox holds, since the setter touches only the field.
    ''' </summary>
    Private WithEvents Item1074 As GroupBox
    Friend Property Item1074_Control As GroupBox
        Get
            Return Item1074
        End Get
        Set(value As GroupBox)
            Item1074 = value
        End Set
    End Property

    Private WithEvents Item1075 As CheckBox
    Friend Property Item1075_Control As CheckBox
        Get
            Return Item1075
        End Get
        Set(value As CheckBox)
            Item1075 = value
        End Set
    End Property

    Private WithEvents Item1076 As MaskedTextBox
    Friend Property Item1076_Control As MaskedTextBox
        Get
            Return Item1076
        End Get
        Set(value As MaskedTextBox)
            Item1076 = value
        End Set
    End Property

    Private WithEvents Item1077 As CheckBox
    Friend Property Item1077_Control As CheckBox
        Get
            Return Item1077
        End Get
        Set(value As CheckBox)
            Item1077 = value
        End Set
    End Property

    Private WithEvents Item1078 As RichTextBox
    Friend Property Item1078_Control As RichTextBox
        Get
            Return Item1078
        End Get
        Set(value As RichTextBox)
            Item1078 = value
        End Set
    End Property

    ''' <summary>
    ''' Handlers attached in code with AddHandler are tied to the instance they were added to.
    ''' Unlike Handles-clause handlers, they are not moved when this field is reassigned and keep
    ''' firing on the old control.
    ''' </summary>
    Private WithEvents Item1079 As NumericUpDown
    Friend Property Item1079_Control As NumericUpDown
        Get
            Return Item1079
        End Get
        Set(value As NumericUpDown)
            Item1079 = value
        End Set
    End Property

    Private WithEvents Item1080 As TextBox
    Friend Property Item1080_Control As TextBox
        Get
            Return Item1080
        End Get
        Set(value As TextBox)
            Item1080 = value
        End Set
    End Property

    ''' <summary>
    ''' Both accessors run on whatever thread calls them and do no Invoke. Using the returned
    ''' control from another thread falls under the usual Windows Forms rule that controls are
    ''' touched on the thread that created them.
    ''' </summary>
    Private WithEvents Item1081 As TabControl
    Friend Property Item1081_Control As TabControl
        Get
            Return Item1081
        End Get
        Set(value As TabControl)
            Item1081 = value
        End Set
    End Property

    Private WithEvents Item1082 As TextBox
    Friend Property Item1082_Control As TextBox
        Get
            Return Item1082
        End Get
        Set(value As TextBox)
            Item1082 = value
        End Set
    End Property

    Private WithEvents Item1083 As ComboBox
    Friend Property Item1083_Control As ComboBox
        Get
            Return Item1083
        End Get
        Set(value As ComboBox)
            Item1083 = value
        End Set
    End Property

    Private WithEvents Item1084 As TextBox
    Friend Property Item1084_Control As TextBox
        Get
            Return Item1084
        End Get
        Set(value As TextBox)
            Item1084 = value
        End Set
    End Property

    Private WithEvents Item1085 As NumericUpDown
    Friend Property Item1085_Control As NumericUpDown
        Get
            Return Item1085
        End Get
        Set(value As NumericUpDown)
            Item1085 = value
        End Set
    End Property

    Private WithEvents Item1086 As CheckBox
    Friend Property Item1086_Control As CheckBox
        Get
            Return Item1086
        End Get
        Set(value As CheckBox)
            Item1086 = value
        End Set
    End Property

    ''' <summary>
    ''' These are instance members, so each Form1 object has its own set of fields. Replacing a
    ''' control on one form leaves other Form1 instances untouched.
    ''' </summary>
    Private WithEvents Item1087 As Panel
    Friend Property Item1087_Control As Panel
        Get
            Return Item1087
        End Get
        Set(value As Panel)
            Item1087 = value
        End Set
    End Property

    Private WithEvents Item1088 As ListBox
    Friend Property Item1088_Control As ListBox
        Get
            Return Item1088
        End Get
        Set(value As ListBox)
            Item1088 = value
        End Set
    End Property

    Private WithEvents Item1089 As TabControl
    Friend Property Item1089_Control As TabControl
        Get
            Return Item1089
        End Get
        Set(value As TabControl)
            Item1089 = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the PictureBox through the setter does not dispose the old one or its image. The
    ''' old object lives on as long as something else, such as a parent's Controls collection, still
    ''' refers to it.
    ''' </summary>
    Private WithEvents Item1090 As PictureBox
    Friend Property Item1090_Control As PictureBox
        Get
            Return Item1090
        End Get
        Set(value As PictureBox)
            Item1090 = value
        End Set
    End Property

    Private WithEvents Item1091 As MonthCalendar
    Friend Property Item1091_Control As MonthCalendar
        Get
            Return Item1091
        End Get
        Set(value As MonthCalendar)
            Item1091 = value
        End Set
    End Property

    Private WithEvents Item1092 As ListView
    Friend Property Item1092_Control As ListView
        Get
            Return Item1092
        End Get
        Set(value As ListView)
            Item1092 = value
        End Set
    End Property

    Private WithEvents Item1093 As MaskedTextBox
    Friend Property Item1093_Control As MaskedTextBox
        Get
            Return Item1093
        End Get
        Set(value As MaskedTextBox)
            Item1093 = value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes the exact type ListBox or a subclass of it. Assigning a derived list
    ''' control still works, and Handles clauses written against ListBox events keep applying to it.
    ''' </summary>
    Private WithEvents Item1094 As ListBox
    Friend Property Item1094_Control As ListBox
        Get
            Return Item1094
        End Get
        Set(value As ListBox)
            Item1094 = value
        End Set
    End Property

    Private WithEvents Item1095 As CheckBox
    Friend Property Item1095_Control As CheckBox
        Get
            Return Item1095
        End Get
        Set(value As CheckBox)
            Item1095 = value
        End Set
    End Property

    Private WithEvents Item1096 As PictureBox
    Friend Property Item1096_Control As PictureBox
        Get
            Return Item1096
        End Get
        Set(value As PictureBox)
            Item1096 = value
        End Set
    End Property

    Private WithEvents Item1097 As Panel
    Friend Property Item1097_Control As Panel
        Get
            Return Item1097
        End Get
        Set(value As Panel)
            Item1097 = value
        End Set
    End Property

    Private WithEvents Item1098 As Label
    Friend Property Item1098_Control As Label
        Get
            Return Item1098
        End Get
        Set(value As Label)
            Item1098 = value
        End Set
    End Property

    Private WithEvents Item1099 As MaskedTextBox
    Friend Property Item1099_Control As MaskedTextBox
        Get
            Return Item1099
        End Get
        Set(value As MaskedTextBox)
            Item1099 = value
        End Set
    End Property

    Private WithEvents Item1100 As LinkLabel
    Friend Property Item1100_Control As LinkLabel
        Get
            Return Item1100
        End Get
        Set(value As LinkLabel)
            Item1100 = value
        End Set
    End Property

    ''' <summary>
    ''' The setter raises no event of its own, so other code is not told that the TreeView was
    ''' swapped. Only handlers wired by Handles follow the new instance.
    ''' </summary>
    Private WithEvents Item1101 As TreeView
    Friend Property Item1101_Control As TreeView
        Get
            Return Item1101
        End Get
        Set(value As TreeView)
            Item1101 = value
        End Set
    End Property

    Private WithEvents Item1102 As NumericUpDown
    Friend Property Item1102_Control As NumericUpDown
        Get
            Return Item1102
        End Get
        Set(value As NumericUpDown)
            Item1102 = value
        End Set
    End Property

    Private WithEvents Item1103 As CheckBox
    Friend Property Item1103_Control As CheckBox
        Get
            Return Item1103
        End Get
        Set(value As CheckBox)
            Item1103 = value
        End Set
    End Property

    Private WithEvents Item1104 As PictureBox
    Friend Property Item1104_Control As PictureBox
        Get
            Return Item1104
        End Get
        Set(value As PictureBox)
            Item1104 = value
        End Set
    End Property

    ''' <summary>
    ''' Reassigning mid-use is immediate: a caller holding a reference from an earlier read keeps
    ''' the old TextBox, while later reads through the property return the new one.
    ''' </summary>
    Private WithEvents Item1105 As TextBox
    Friend Property Item1105_Control As TextBox
        Get
            Return Item1105
        End Get
        Set(value As TextBox)
            Item1105 = value
        End Set
    End Property

    Private WithEvents Item1106 As ListView
    Friend Property Item1106_Control As ListView
        Get
            Return Item1106
        End Get
        Set(value As ListView)
            Item1106 = value
        End Set
    End Property

    Private WithEvents Item1107 As ListBox
    Friend Property Item1107_Control As ListBox
        Get
            Return Item1107
        End Get
        Set(value As ListBox)
            Item1107 = value
        End Set
    End Property

    Private WithEvents Item1108 As RadioButton
    Friend Property Item1108_Control As RadioButton
        Get
            Return Item1108
        End Get
        Set(value As RadioButton)
            Item1108 = value
        End Set
    End Property

    Private WithEvents Item1109 As RichTextBox
    Friend Property Item1109_Control As RichTextBox
        Get
            Return Item1109
        End Get
        Set(value As RichTextBox)
            Item1109 = value
        End Set
    End Property

    Private WithEvents Item1110 As CheckBox
    Friend Property Item1110_Control As CheckBox
        Get
            Return Item1110
        End Get
        Set(value As CheckBox)
            Item1110 = value
        End Set
    End Property

    Private WithEvents Item1111 As PictureBox
    Friend Property Item1111_Control As PictureBox
        Get
            Return Item1111
        End Get
        Set(value As PictureBox)
            Item1111 = value
        End Set
    End Property

    Private WithEvents Item1112 As CheckBox
    Friend Property Item1112_Control As CheckBox
        Get
            Return Item1112
        End Get
        Set(value As CheckBox)
            Item1112 = value
        End Set
    End Property

    ''' <summary>
    ''' For a TabControl, the pages belong to the control object. Swapping the field therefore
    ''' brings the new control's own TabPages, and the old pages are not carried across.
    ''' </summary>
    Private WithEvents Item1113 As TabControl
    Friend Property Item1113_Control As TabControl
        Get
            Return Item1113
        End Get
        Set(value As TabControl)
            Item1113 = value
        End Set
    End Property

    Private WithEvents Item1114 As RichTextBox
    Friend Property Item1114_Control As RichTextBox
        Get
            Return Item1114
        End Get
        Set(value As RichTextBox)
            Item1114 = value
        End Set
    End Property

    Private WithEvents Item1115 As RadioButton
    Friend Property Item1115_Control As RadioButton
        Get
            Return Item1115
        End Get
        Set(value As RadioButton)
            Item1115 = value
        End Set
    End Property

    Private WithEvents Item1116 As LinkLabel
    Friend Property Item1116_Control As LinkLabel
        Get
            Return Item1116
        End Get
        Set(value As LinkLabel)
            Item1116 = value
        End Set
    End Property

    ''' <summary>
    ''' A ProgressBar's Value is kept within its Minimum and Maximum by the control itself. The
    ''' setter here copies nothing from the old bar, so a replacement starts from its own range and
    ''' value.
    ''' </summary>
    Private WithEvents Item1117 As ProgressBar
    Friend Property Item1117_Control As ProgressBar
        Get
            Return Item1117
        End Get
        Set(value As ProgressBar)
            Item1117 = value
        End Set
    End Property

    Private WithEvents Item1118 As PictureBox
    Friend Property Item1118_Control As PictureBox
        Get
            Return Item1118
        End Get
        Set(value As PictureBox)
            Item1118 = value
        End Set
    End Property

    Private WithEvents Item1119 As TreeView
    Friend Property Item1119_Control As TreeView
        Get
            Return Item1119
        End Get
        Set(value As TreeView)
            Item1119 = value
        End Set
    End Property

    ''' <summary>
    ''' Without a wrapping property, this field can be read or replaced only by code inside Form1.
    ''' Assignments made there still trigger the WithEvents rewiring of any Handles clauses that
    ''' name it.
    ''' </summary>
    Private WithEvents Item1120 As Label

#End Region

End Class
End Namespace
