Option Compare Text

Partial Class frmFighter
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblStatTotal As System.Windows.Forms.Label
    Friend WithEvents nudCoachLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOtherCost As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalCost As System.Windows.Forms.TextBox
    Friend WithEvents lvFightHistory As System.Windows.Forms.ListView
    Friend WithEvents colResult As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOpp As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMethod As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEvent As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPurse As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNotes As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlHistory As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lblTypeHistory As System.Windows.Forms.Label
    Friend WithEvents cmnuFightHistory As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuHistoryAddNote As System.Windows.Forms.MenuItem
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkFocus As System.Windows.Forms.CheckBox
End Class
