' The designer's own control classes: each is its System.Windows.Forms namesake.
Namespace Global.com.sap.bi.et.wad.ui.Forms

    ''' <summary>
    ''' Each class below only inherits its standard control and adds nothing, so code written
    ''' against this namespace behaves exactly like the standard controls.
    ''' </summary>
    Public Class Form
        Inherits System.Windows.Forms.Form
    End Class

    Public Class UserControl
        Inherits System.Windows.Forms.UserControl
    End Class

    Public Class Button
        Inherits System.Windows.Forms.Button
    End Class

    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox
    End Class

    Public Class DataGrid
        Inherits System.Windows.Forms.DataGrid
    End Class

    Public Class DataGridBoolColumn
        Inherits System.Windows.Forms.DataGridBoolColumn
    End Class

    Public Class DataGridTableStyle
        Inherits System.Windows.Forms.DataGridTableStyle
    End Class

    Public Class DataGridTextBoxColumn
        Inherits System.Windows.Forms.DataGridTextBoxColumn
    End Class

    Public Class GroupBox
        Inherits System.Windows.Forms.GroupBox
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label
    End Class

    Public Class NumericUpDown
        Inherits System.Windows.Forms.NumericUpDown
    End Class

    Public Class TextBox
        Inherits System.Windows.Forms.TextBox
    End Class

End Namespace
