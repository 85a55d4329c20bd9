Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナー生成コード "

    ''' <summary>
    ''' Each field is declared WithEvents so handler methods in this class can attach to it with a
    ''' Handles clause. Renaming a field means renaming every Handles reference to it as well.
    ''' </summary>
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' ToolStripComboBox wraps a standard ComboBox, so its list is reached through Items and the
    ''' chosen entry through SelectedIndex. SelectedIndex is -1 while nothing is selected, so code
    ''' that reads it must allow for that value.
    ''' </summary>
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A NotifyIcon is a component, not a child control, so it takes no space in the form's layout.
    ''' Its icon stays in the notification area while Visible is True and an Icon is set, until it
    ''' is hidden or disposed.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' Each context menu appears only where it is assigned to a control's ContextMenuStrip property
    ''' or to a NotifyIcon. A ToolStripItem belongs to one owner at a time, so an item cannot sit in
    ''' two of these menus at once.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Identifiers written with Japanese characters are valid Visual Basic names and must be
    ''' referenced exactly as spelled.
    ''' </summary>
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' A separator holds no data; it only draws a divider between the items next to it in whichever
    ''' strip contains it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents すべて選択AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Any ToolStripMenuItem can also hold its own DropDownItems, so the same entry can serve as a
    ''' submenu and as a clickable command.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 印刷ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents カテゴリーKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 登録IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 変更UToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 検索SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 最新の情報に更新SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents クリップボードToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コピーログイン画面のURLLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コピーIDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コピーパスワードPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' MainMenu1 is a MainMenu, not a MenuStrip, so its entries are MenuItem objects. They cannot
    ''' be mixed with the ToolStripMenuItem entries declared above.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' The numbers in these MenuItem names do not set menu order. Display order comes from each
    ''' parent's MenuItems collection, so MenuItem2 may appear after MenuItem8 without any change
    ''' here. A MainMenu draws its menu bar only while it is assigned to the form's Menu property.
    ''' </summary>
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' TabPage2 is declared before TabPage1, but tabs appear in the order of their TabControl's
    ''' TabPages collection, not in field order.
    ''' </summary>
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Friend access lets other classes in the same assembly reach this list and its columns
    ''' directly.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    ''' <summary>
    ''' In Details view, an item's Text fills the column at index 0 of the ListView's Columns
    ''' collection, and SubItems(i) fills the column at index i. With all ten headers added, an item
    ''' needs SubItems up to index 9 to fill every column; cells with no sub-item stay blank.
    ''' </summary>
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Setting a header's Width to -1 sizes the column to its widest item, and -2 sizes it to fit
    ''' the header text. This takes effect only for items already in the list when the width is set.
    ''' </summary>
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader

#End Region

End Class
